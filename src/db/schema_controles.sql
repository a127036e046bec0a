-- Tables that the stand-ins of the vendor controls and of the payroll module's objects
-- (stubs/CRFramework: CRSegMgr80, o76*) read and write, and that the program's own SQL does not
-- create. A project table that schema.sql already holds keeps its columns.

-- The individual privileges of a user on the resources of a module (CRSegMgr80.RecursoSistema):
-- "1"/"0" flags in the order of crEnumPrivilegios. CodRecurso '' is the module itself: with no
-- "1" the user may not use it.
CREATE TABLE SIS_RECURSO_USUARIO (
  CodUsuario VARCHAR(20) NOT NULL, NroModulo SMALLINT NOT NULL, CodRecurso VARCHAR(20) NOT NULL,
  Privilegio VARCHAR(40) NOT NULL,
  PRIMARY KEY (CodUsuario, NroModulo, CodRecurso)
);

-- The lines of the payroll summary report that a station prepares (o76FolhaResumo).
CREATE TABLE FOLHA_RESUMO (
  NroEstacao SMALLINT NOT NULL, CodRelatorio VARCHAR(10) NOT NULL, CodEmpresa VARCHAR(3),
  TipoQuebraRelatorio SMALLINT, TipoQuebraLotacao SMALLINT, NroFilial INT, CodLotacao VARCHAR(20),
  Matricula VARCHAR(20), CodPessoa INT, NomeColaborador VARCHAR(70), DepSalFamilia VARCHAR(5),
  DepIRRF VARCHAR(5), CodCargo VARCHAR(20), Salario VARCHAR(20), NroSequencia INT, TipoSecao SMALLINT,
  TotColab INT, CodRubrica1 VARCHAR(10), CodRubrica2 VARCHAR(10), CodRubrica3 VARCHAR(10),
  Referencia1 VARCHAR(20), Referencia2 VARCHAR(20), Referencia3 VARCHAR(20),
  Valor1 VARCHAR(20), Valor2 VARCHAR(20), Valor3 VARCHAR(20)
);

-- Saved queries of a screen (o76InformacaoAlvo; GRL_INFOR_ALVO_N is in schema.sql) and the segments
-- of their clauses.
ALTER TABLE GRL_INFOR_ALVO_N ADD COLUMN IF NOT EXISTS griPropSentenca SMALLINT;
CREATE TABLE GRL_INFOR_ALVO_CLAUS (
  gicTipoBanco SMALLINT NOT NULL, gicCodInfAlvo VARCHAR(10) NOT NULL, gicCodClausula VARCHAR(2) NOT NULL,
  gicNroSegmento SMALLINT NOT NULL, gicTextoSegmento VARCHAR(70),
  PRIMARY KEY (gicTipoBanco, gicCodInfAlvo, gicCodClausula, gicNroSegmento)
);
