-- Schema of the Consulta database (SQLite). Dates are text 'yyyy-MM-dd HH:mm:ss'.
CREATE TABLE aluno (
    id INTEGER PRIMARY KEY,
    numero INTEGER NOT NULL,
    nome TEXT NOT NULL
);

-- app: the class's offer (AppItem): 0 Regular, 1 Profissional, 2 EFA, 3 Recorrente.
CREATE TABLE turma (
    id INTEGER PRIMARY KEY,
    ano_lectivo INTEGER NOT NULL,
    id_ano INTEGER NOT NULL,
    nome TEXT NOT NULL,
    app INTEGER NOT NULL DEFAULT 0
);

-- A student's enrolment in a class; data_fim is empty while it lasts.
CREATE TABLE matricula (
    id INTEGER PRIMARY KEY,
    id_aluno INTEGER NOT NULL REFERENCES aluno(id),
    id_turma INTEGER NOT NULL REFERENCES turma(id),
    data_inicio DATETIME NOT NULL,
    data_fim DATETIME
);

-- The portal's access log: who viewed the student's data (tipo_utilizador: NATIVO, EE, MAE,
-- PAI, ALUNO, OUTRO), how (tipo), with which login and from which address.
CREATE TABLE acesso_consulta (
    id INTEGER PRIMARY KEY,
    id_aluno INTEGER NOT NULL REFERENCES aluno(id),
    data DATETIME NOT NULL,
    tipo_utilizador TEXT NOT NULL,
    tipo TEXT NOT NULL DEFAULT 'Web',
    login TEXT,
    ip TEXT
);
CREATE INDEX ix_acesso_consulta_data ON acesso_consulta (data, id_aluno);

-- Who saw which personal data of whom (RGPD).
CREATE TABLE rgpd_log (
    id INTEGER PRIMARY KEY,
    data DATETIME NOT NULL,
    ip TEXT,
    origem TEXT,
    id_entidade INTEGER,
    entidade TEXT,
    dados_extra TEXT,
    utilizador TEXT,
    campos TEXT
);

CREATE TABLE configuracao (
    chave TEXT PRIMARY KEY,
    valor TEXT
);
