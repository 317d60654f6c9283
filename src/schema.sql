-- Tables of the report generator (ZalveLin) for MariaDB, plus a small sample dictionary.
-- Table names keep the case the program uses (MariaDB on Linux compares them case-sensitively).
-- Safe to run again: CREATE TABLE IF NOT EXISTS and INSERT IGNORE.

CREATE TABLE IF NOT EXISTS PARAMETRO_INSTALACAO (
  parInsNroSequencial SMALLINT NOT NULL PRIMARY KEY,
  parInsNomeParametro VARCHAR(255),
  parInsConteudoParam VARCHAR(255)
);

-- Information targets (ready-made views); clause texts are kept without their keyword.
CREATE TABLE IF NOT EXISTS GRL_INFOR_ALVO_N (
  griCodInfAlvo VARCHAR(20) NOT NULL,
  griTipoBanco SMALLINT NOT NULL,
  griDenominacao VARCHAR(100),
  griFROM TEXT,
  griWHERE TEXT,
  griORDER TEXT,
  griComentario TEXT,
  griRelTabelas TEXT,
  griPropSentenca SMALLINT,
  PRIMARY KEY (griCodInfAlvo, griTipoBanco)
);

CREATE TABLE IF NOT EXISTS GRL_ESTR_HEADER_N (
  grhCodRelat VARCHAR(20) NOT NULL PRIMARY KEY,
  grhDenominacao VARCHAR(100),
  grhTituloRelat VARCHAR(255),
  grhTipoRelat SMALLINT,
  grhEscopo SMALLINT NULL,
  grhNroModulo INT NULL,
  grhNivelAcesso INT NULL,
  grhIdDono VARCHAR(30)
);

-- The program inserts here without a column list: keep this column order.
CREATE TABLE IF NOT EXISTS GRL_HEADER_CLAUSULA (
  grhCodRelat VARCHAR(20) NOT NULL,
  grhCodClausula VARCHAR(10) NOT NULL,
  grhNroSegmento INT NOT NULL,
  grhTextoSegmento VARCHAR(255),
  PRIMARY KEY (grhCodRelat, grhCodClausula, grhNroSegmento)
);

CREATE TABLE IF NOT EXISTS GRL_ESTR_DETALHE (
  grdCodRelat VARCHAR(20) NOT NULL,
  grdNroSecao INT NOT NULL,
  grdNroCampoSecao INT,
  grdNroCampo INT NOT NULL,
  grdControleQuebra INT,
  grdTabOrigem VARCHAR(100),
  grdDenomCampo VARCHAR(255),
  grdDenomCampoExpr VARCHAR(255),
  grdTituloCampo VARCHAR(100),
  grdTamanhoCampo INT,
  grdTpCampo INT,
  grdNatCampo INT,
  grdNroFuncao INT,
  grdTotaliza INT,
  grdMascara VARCHAR(100),
  grdMascFormat VARCHAR(255),
  grdPagNova INT,
  PRIMARY KEY (grdCodRelat, grdNroSecao, grdNroCampo)
);

-- Report image: one printed line per row.
CREATE TABLE IF NOT EXISTS GRL_RELATORIO (
  grrCodEmpresa VARCHAR(20) NOT NULL,
  grrCodRelat VARCHAR(20) NOT NULL,
  grrNroPagina INT NOT NULL,
  grrNroLinha INT NOT NULL,
  grrTxLinha VARCHAR(255),
  grrTxLinha1 VARCHAR(255),
  grrTxLinha2 VARCHAR(255),
  grrTxLinha3 VARCHAR(255),
  grrTxLinha4 VARCHAR(255),
  grrTxLinha5 VARCHAR(255),
  grrTxLinha6 VARCHAR(255),
  PRIMARY KEY (grrCodEmpresa, grrCodRelat, grrNroPagina, grrNroLinha)
);

-- Data dictionary: tables, and their fields with cmpTipo 1-4 integer, 5-7 decimal, 8 date, 10 text.
CREATE TABLE IF NOT EXISTS DCN_TABELA (
  tabNome VARCHAR(64) NOT NULL PRIMARY KEY,
  tabDescricao VARCHAR(100)
);

CREATE TABLE IF NOT EXISTS DCN_CAMPO (
  cmpTabNome VARCHAR(64) NOT NULL,
  cmpNroCampo INT NOT NULL,
  cmpNome VARCHAR(64) NOT NULL,
  cmpdescricao VARCHAR(100) NULL,
  cmpTipo INT NOT NULL,
  cmpTamanho INT,
  PRIMARY KEY (cmpTabNome, cmpNroCampo)
);

CREATE TABLE IF NOT EXISTS RUBRICA (
  rubCodigoRubrica VARCHAR(10) NOT NULL PRIMARY KEY,
  rubDescricao VARCHAR(100)
);

-- Sample business table for the dictionary.
CREATE TABLE IF NOT EXISTS FUNCIONARIO (
  funMatricula INT NOT NULL PRIMARY KEY,
  funNome VARCHAR(60),
  funSexo INT,
  funSalario DECIMAL(12,2),
  funDtAdmissao DATE,
  funCodLotacao VARCHAR(10)
);

-- Sample tables holding the branch and lotação columns that the report run's access restriction
-- names (mteNroFilial, pfuCodLotacao), keyed by the employee's matrícula.
CREATE TABLE IF NOT EXISTS MATRICULA_EXTERNA (
  mteMatricula INT NOT NULL PRIMARY KEY,
  mteNroFilial INT
);

CREATE TABLE IF NOT EXISTS PESSOA_FUNC (
  pfuMatricula INT NOT NULL PRIMARY KEY,
  pfuCodLotacao VARCHAR(10)
);

INSERT IGNORE INTO RUBRICA (rubCodigoRubrica, rubDescricao) VALUES
  ('0001', 'Salário base'),
  ('0002', 'Horas extras'),
  ('0100', 'INSS'),
  ('0200', 'Vale transporte');

INSERT IGNORE INTO FUNCIONARIO (funMatricula, funNome, funSexo, funSalario, funDtAdmissao, funCodLotacao) VALUES
  (101, 'Ana Souza', 0, 4200.00, '2015-03-02', 'ADM'),
  (102, 'Bruno Lima', 1, 3150.50, '2018-07-16', 'ADM'),
  (103, 'Carla Mendes', 0, 5800.00, '2012-01-10', 'FIN'),
  (104, 'Diego Rocha', 1, 2900.75, '2020-11-03', 'FIN'),
  (105, 'Elisa Prado', 0, 6100.00, '2010-05-24', 'TI'),
  (106, 'Fábio Nunes', 1, 3700.00, '2019-09-09', 'TI');

INSERT IGNORE INTO MATRICULA_EXTERNA (mteMatricula, mteNroFilial) VALUES
  (101, 1), (102, 1), (103, 1), (104, 1), (105, 2), (106, 2);

INSERT IGNORE INTO PESSOA_FUNC (pfuMatricula, pfuCodLotacao) VALUES
  (101, 'ADM'), (102, 'ADM'), (103, 'FIN'), (104, 'FIN'), (105, 'ADM'), (106, 'TI');

INSERT IGNORE INTO DCN_TABELA (tabNome, tabDescricao) VALUES
  ('FUNCIONARIO', 'Funcionários'),
  ('RUBRICA', 'Rubricas');

INSERT IGNORE INTO DCN_CAMPO (cmpTabNome, cmpNroCampo, cmpNome, cmpdescricao, cmpTipo, cmpTamanho) VALUES
  ('FUNCIONARIO', 1, 'funMatricula', 'Matrícula', 4, 10),
  ('FUNCIONARIO', 2, 'funNome', 'Nome', 10, 40),
  ('FUNCIONARIO', 3, 'funSexo', 'Sexo', 3, 5),
  ('FUNCIONARIO', 4, 'funSalario', 'Salário', 7, 13),
  ('FUNCIONARIO', 5, 'funDtAdmissao', 'Data de admissão', 8, 10),
  ('FUNCIONARIO', 6, 'funCodLotacao', NULL, 10, 10),
  ('RUBRICA', 1, 'rubCodigoRubrica', 'Código da rubrica', 10, 10),
  ('RUBRICA', 2, 'rubDescricao', 'Descrição', 10, 40);

INSERT IGNORE INTO GRL_INFOR_ALVO_N (griCodInfAlvo, griTipoBanco, griDenominacao, griFROM, griWHERE, griORDER, griComentario, griRelTabelas, griPropSentenca) VALUES
  ('FUNC', 9, 'Funcionários', 'FUNCIONARIO', '', 'FUNCIONARIO.funNome', 'Exemplo', 'FUNCIONARIO,', 2);
