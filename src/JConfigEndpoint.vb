Imports InovarServices.Consulta

Partial Public Class JConfigEndpoint
   Inherits InovarMais.Core.Web.FormBase

   ''' <summary>
   ''' Shows the stored address of the endpoint from which the portal's failed logins are read.
   ''' </summary>
   Public Sub Populate()
      txtEndereco.Text = New ConsultaLogger().DaEnderecoLoginsFalhados()
   End Sub

   Private Sub btnGuardar_Click(sender As Object, e As EventArgs) Handles btnGuardar.Click
      Call New ConsultaLogger().GuardaEnderecoLoginsFalhados(txtEndereco.Text.Trim())
   End Sub

End Class
