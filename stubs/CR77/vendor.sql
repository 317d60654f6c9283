-- Tables read by the vendor-library stand-ins (stubs/CR77): access levels, users, profiles,
-- resource privileges, companies, modules and module options, the message catalogue, the audit
-- trail and the users' row restrictions. Safe to load again: CREATE TABLE IF NOT EXISTS and
-- INSERT IGNORE.

-- Access levels; 0 is the supervisor. nvlPrivilegio is the level's privilege mask: one digit per
-- privilege, 1 = include/edit, 2 = delete, 3 = print, 4 = access/execute ("1" granted).
CREATE TABLE IF NOT EXISTS SEG_NIVEL_ACESSO (
  nvlNroNivel SMALLINT NOT NULL PRIMARY KEY,
  nvlDenominacao VARCHAR(40) NOT NULL,
  nvlPrivilegio VARCHAR(10) NOT NULL
);

-- Users (sign-in has no password). usrTempoInatividade: idle minutes before the module locks
-- (0 = never); usrRestricaoHorario = 1 locks outside usrHoraInicio..usrHoraFim.
CREATE TABLE IF NOT EXISTS SEG_USUARIO (
  usrCodigo VARCHAR(20) NOT NULL PRIMARY KEY,
  usrNome VARCHAR(60),
  usrNivel SMALLINT NOT NULL,
  usrTempoInatividade SMALLINT NOT NULL DEFAULT 0,
  usrRestricaoHorario SMALLINT NOT NULL DEFAULT 0,
  usrHoraInicio TIME NULL,
  usrHoraFim TIME NULL
);

CREATE TABLE IF NOT EXISTS SEG_PERFIL (
  prfCodigo VARCHAR(20) NOT NULL PRIMARY KEY,
  prfDescricao VARCHAR(60)
);

CREATE TABLE IF NOT EXISTS SEG_USUARIO_PERFIL (
  usrCodigo VARCHAR(20) NOT NULL,
  prfCodigo VARCHAR(20) NOT NULL,
  PRIMARY KEY (usrCodigo, prfCodigo)
);

CREATE TABLE IF NOT EXISTS SEG_MODULO (
  modNroModulo SMALLINT NOT NULL PRIMARY KEY,
  modNome VARCHAR(60) NOT NULL
);

-- Modules a user may use; a user not linked to a module is denied all its resources.
CREATE TABLE IF NOT EXISTS SEG_USUARIO_MODULO (
  usrCodigo VARCHAR(20) NOT NULL,
  modNroModulo SMALLINT NOT NULL,
  PRIMARY KEY (usrCodigo, modNroModulo)
);

-- Module options, e.g. (9, 26) = '1' hides the screen-recorder button.
CREATE TABLE IF NOT EXISTS SEG_MODULO_OPCAO (
  modNroModulo SMALLINT NOT NULL,
  opcNroOpcao SMALLINT NOT NULL,
  opcValor VARCHAR(60),
  PRIMARY KEY (modNroModulo, opcNroOpcao)
);

-- Privilege mask of a resource (CADASTRO, INFALVO, DESENV, RELAT, EXECUTE) of a module, for a
-- user (rcpTipoDono 'U') or a profile ('P'); a user's own row wins over his profiles' rows.
CREATE TABLE IF NOT EXISTS SEG_RECURSO_PRIVILEGIO (
  rcpNroModulo SMALLINT NOT NULL,
  rcpCodRecurso VARCHAR(20) NOT NULL,
  rcpTipoDono CHAR(1) NOT NULL,
  rcpCodDono VARCHAR(20) NOT NULL,
  rcpPrivilegio VARCHAR(10) NOT NULL,
  PRIMARY KEY (rcpNroModulo, rcpCodRecurso, rcpTipoDono, rcpCodDono)
);

-- Companies; empTipoRestricao 2 restricts rows by branch/lotação, 3 by branch/cost centre.
CREATE TABLE IF NOT EXISTS SEG_EMPRESA (
  empCodigo VARCHAR(10) NOT NULL PRIMARY KEY,
  empNome VARCHAR(60) NOT NULL,
  empTipoRestricao SMALLINT NOT NULL DEFAULT 0
);

CREATE TABLE IF NOT EXISTS SEG_USUARIO_EMPRESA (
  usrCodigo VARCHAR(20) NOT NULL,
  empCodigo VARCHAR(10) NOT NULL,
  PRIMARY KEY (usrCodigo, empCodigo)
);

-- Rows a user may see in a company: a branch, optionally one lotação ('' = the whole branch).
CREATE TABLE IF NOT EXISTS SEG_USUARIO_RESTRICAO (
  usrCodigo VARCHAR(20) NOT NULL,
  empCodigo VARCHAR(10) NOT NULL,
  rstNroFilial INT NOT NULL,
  rstCodLotacao VARCHAR(20) NOT NULL DEFAULT '',
  PRIMARY KEY (usrCodigo, empCodigo, rstNroFilial, rstCodLotacao)
);

CREATE TABLE IF NOT EXISTS SEG_MENSAGEM (
  msgCodigo INT NOT NULL PRIMARY KEY,
  msgTexto VARCHAR(255) NOT NULL
);

CREATE TABLE IF NOT EXISTS SEG_AUDITORIA (
  audSequencia INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
  audDataHora DATETIME NOT NULL,
  audNroModulo SMALLINT,
  audCodEmpresa VARCHAR(10),
  audUserID VARCHAR(20),
  audNroEstacao SMALLINT,
  audMensagem VARCHAR(255)
);

INSERT IGNORE INTO SEG_NIVEL_ACESSO (nvlNroNivel, nvlDenominacao, nvlPrivilegio) VALUES
  (0, 'Supervisor', '1111'),
  (1, 'Gerente', '1111'),
  (2, 'Operador', '1001');

INSERT IGNORE INTO SEG_USUARIO (usrCodigo, usrNome, usrNivel, usrTempoInatividade, usrRestricaoHorario, usrHoraInicio, usrHoraFim) VALUES
  ('SUPERVISOR', 'Supervisor do sistema', 0, 0, 0, NULL, NULL),
  ('OPERADOR', 'Operador de relatórios', 2, 10, 0, '07:00:00', '19:00:00');

INSERT IGNORE INTO SEG_PERFIL (prfCodigo, prfDescricao) VALUES
  ('OPER', 'Operação'),
  ('CONS', 'Consulta');

INSERT IGNORE INTO SEG_USUARIO_PERFIL (usrCodigo, prfCodigo) VALUES
  ('OPERADOR', 'OPER');

INSERT IGNORE INTO SEG_MODULO (modNroModulo, modNome) VALUES
  (1, 'Folha de Pagamento'), (2, 'Cadastro de Pessoal'), (3, 'Férias'), (4, 'Rescisões'),
  (5, 'Encargos Sociais'), (6, 'Benefícios'), (7, 'Ponto Eletrônico'), (8, 'Cargos e Salários'),
  (9, 'Administração do Sistema'), (10, 'Treinamento'), (11, 'Segurança de Acesso'), (12, 'Medicina do Trabalho'),
  (13, 'Segurança do Trabalho'), (14, 'Licenciamento'), (15, 'Recrutamento e Seleção'), (16, 'Gerador de Relatórios'),
  (17, 'Avaliação de Desempenho'), (18, 'Plano de Carreira'), (19, 'Orçamento de Pessoal'), (20, 'Contabilização'),
  (21, 'Provisões'), (22, 'Vale Transporte'), (23, 'Vale Refeição'), (24, 'Assistência Médica'),
  (25, 'Previdência Privada'), (26, 'Empréstimos'), (27, 'Informações Anuais'), (28, 'Obrigações Legais'),
  (29, 'Terceiros'), (30, 'Estagiários'), (31, 'Autoatendimento'), (32, 'Indicadores');

INSERT IGNORE INTO SEG_USUARIO_MODULO (usrCodigo, modNroModulo) VALUES
  ('SUPERVISOR', 16),
  ('OPERADOR', 1), ('OPERADOR', 2), ('OPERADOR', 16);

INSERT IGNORE INTO SEG_MODULO_OPCAO (modNroModulo, opcNroOpcao, opcValor) VALUES
  (9, 26, '0');

-- Profile OPER in module 16: views may be listed and printed but not changed; report
-- definitions included and printed but not deleted; reports run.
INSERT IGNORE INTO SEG_RECURSO_PRIVILEGIO (rcpNroModulo, rcpCodRecurso, rcpTipoDono, rcpCodDono, rcpPrivilegio) VALUES
  (16, 'CADASTRO', 'P', 'OPER', '0001'),
  (16, 'INFALVO', 'P', 'OPER', '0011'),
  (16, 'DESENV', 'P', 'OPER', '1011'),
  (16, 'RELAT', 'P', 'OPER', '0001'),
  (16, 'EXECUTE', 'P', 'OPER', '0001');

INSERT IGNORE INTO SEG_EMPRESA (empCodigo, empNome, empTipoRestricao) VALUES
  ('001', 'Matriz', 0),
  ('002', 'Filial', 2);

INSERT IGNORE INTO SEG_USUARIO_EMPRESA (usrCodigo, empCodigo) VALUES
  ('SUPERVISOR', '001'), ('SUPERVISOR', '002'),
  ('OPERADOR', '001'), ('OPERADOR', '002');

INSERT IGNORE INTO SEG_USUARIO_RESTRICAO (usrCodigo, empCodigo, rstNroFilial, rstCodLotacao) VALUES
  ('OPERADOR', '002', 1, 'ADM');

INSERT IGNORE INTO SEG_MENSAGEM (msgCodigo, msgTexto) VALUES
  (12, 'Confirma a exclusão do registro selecionado?'),
  (13, 'O código deve ser informado.'),
  (14, 'A denominação e o título devem ser informados.'),
  (15, 'Registro já cadastrado com este código.'),
  (22, 'Data inválida.'),
  (24, 'Valor inválido ou não informado.'),
  (45, 'Registro não encontrado para alteração.'),
  (84, 'A expressão deve terminar com um operador antes da constante.'),
  (100, 'Usuário sem privilégio para esta operação.'),
  (298, 'Esta Informação Alvo foi fornecida com o sistema; alterações poderão ser perdidas em uma atualização.'),
  (299, 'Foram informados relacionamentos (FROM), mas nenhuma tabela foi selecionada.'),
  (370, 'O relatório deve ter ao menos um campo de detalhe.'),
  (371, 'A coluna totalizada sobrepõe o rótulo "Total".'),
  (372, 'O código de uma nova Informação Alvo não pode começar com "I".'),
  (380, 'Selecione um campo antes de escolher a função.'),
  (381, 'O relatório pode ter no máximo 4 quebras.'),
  (382, 'O relatório não tem campos, ou tem apenas campos de texto fixo.'),
  (383, 'O título do campo deve ser informado.'),
  (384, 'O tamanho do campo deve ser maior que zero.'),
  (385, 'Só é possível totalizar campos numéricos.'),
  (386, 'Toda coluna do somatório deve ser numérica.'),
  (388, 'As seções do relatório estão fora de ordem.'),
  (389, 'A função escolhida não é compatível com o tipo do campo.'),
  (390, 'Somente campos numéricos podem fazer parte de uma expressão.'),
  (393, 'Foram informadas a classificação fixa e a classificação do usuário; as duas serão aplicadas.'),
  (394, 'Selecione um relatório.'),
  (395, 'A consulta não retornou registros.'),
  (396, 'A quebra de página só pode ser definida em um campo de quebra.'),
  (397, 'O título do campo é maior que o seu tamanho.'),
  (398, 'O primeiro campo do relatório deve ser um campo de quebra.'),
  (399, 'A largura máxima da linha do relatório foi excedida.'),
  (581, 'Não existe tabela selecionada.'),
  (600, 'Informe os relacionamentos entre as tabelas (cláusula FROM) na sintaxe do banco de dados.'),
  (1002, 'Banco de dados não informado.'),
  (1019, 'Não foi possível traduzir o comando SQL genérico.'),
  (1020, 'Tipo de banco de dados não informado.');
