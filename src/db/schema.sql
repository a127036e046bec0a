-- The tables and columns that the program's own SQL names, for MariaDB 10.11.
-- The server runs with lower_case_table_names=1 (scripts/db.sh), so the names are written in
-- upper case as the code writes them; the ADODB stand-in opens each session with
-- sql_mode NO_BACKSLASH_ESCAPES (the code doubles quotes only) and without strict mode (the code
-- writes '' into numeric columns, as its old servers took it).
-- Column order follows the INSERT ... VALUES statements that give no column list
-- (HISTORICO_CONTABIL, COMPL_HISTORICO, CONTABIL_TRAB*, CONTABIL_TRAB_DETALHE). Competences
-- (DataCompet, CompetInicial ...) are YYYYMM numbers; Dt*/Data* columns that go through
-- oLib.CR_FormatData are dates. Company codes are three characters ('000' is the shared one).

-- Companies, branches and their descriptors.
CREATE TABLE EMPRESA (
  empCodEmpresa VARCHAR(3) NOT NULL PRIMARY KEY, empRazaoSocial VARCHAR(70)
);
CREATE TABLE EMPRESA_DESCRITOR (
  dcrCodEmpresa VARCHAR(3) NOT NULL PRIMARY KEY, dcrCodEmpCCusto VARCHAR(3), dcrCodEmpLotac VARCHAR(3),
  dcrCodEmpPlnContbl VARCHAR(3), dcrCodEmpCargo VARCHAR(3)
);
CREATE TABLE FILIAL (
  filCodEmpresa VARCHAR(3) NOT NULL, filNroFilial INT NOT NULL, filNomeFilial VARCHAR(70),
  filHabilitado SMALLINT, PRIMARY KEY (filCodEmpresa, filNroFilial)
);
CREATE TABLE PARAMETRO_EMPRESA (
  parEmpCodEmpresa VARCHAR(3) NOT NULL, parEmpNroSequencial INT NOT NULL, parEmpConteudoParam VARCHAR(255),
  PRIMARY KEY (parEmpCodEmpresa, parEmpNroSequencial)
);
CREATE TABLE SIS_USUARIO_PERFIL (
  CodUsuario VARCHAR(20) NOT NULL, CodPerfil VARCHAR(20) NOT NULL, PRIMARY KEY (CodUsuario, CodPerfil)
);
CREATE TABLE SIS_PERFIL_FILIAL (
  CodPerfil VARCHAR(20) NOT NULL, CodEmpresa VARCHAR(3) NOT NULL, NroFilial INT NOT NULL,
  PRIMARY KEY (CodPerfil, CodEmpresa, NroFilial)
);

-- Organisation: cost centres, lotações, their map, projects.
CREATE TABLE CENTRO_CUSTO (
  ccuCodEmpresa VARCHAR(3) NOT NULL, ccuCodCentroCusto VARCHAR(20) NOT NULL, ccuDenominacao VARCHAR(70),
  ccuHabilitado SMALLINT, ccuCodPatrAfetacao VARCHAR(20), PRIMARY KEY (ccuCodEmpresa, ccuCodCentroCusto)
);
CREATE TABLE CST_CENTRO_CUSTO_GRUPO (
  cstccuCodEmpresa VARCHAR(3) NOT NULL, cstccuGrupo VARCHAR(20) NOT NULL, cstccuCodCentroCusto VARCHAR(20) NOT NULL,
  PRIMARY KEY (cstccuCodEmpresa, cstccuGrupo, cstccuCodCentroCusto)
);
CREATE TABLE CENTRO_RESULTADO (
  crsCodEmpresa VARCHAR(3) NOT NULL, crsCodCentroResultado VARCHAR(20) NOT NULL, crsDenominacao VARCHAR(70),
  PRIMARY KEY (crsCodEmpresa, crsCodCentroResultado)
);
CREATE TABLE ESTRUTURA_CENTRO_CUSTO (
  escCentrCusNroSeql INT NOT NULL PRIMARY KEY, escCentrCusDenominacao VARCHAR(70)
);
CREATE TABLE LOTACAO (
  lotCodEmpresa VARCHAR(3) NOT NULL, lotCodLotacao VARCHAR(20) NOT NULL, lotDenominacao VARCHAR(70),
  lotHabilitado SMALLINT, PRIMARY KEY (lotCodEmpresa, lotCodLotacao)
);
CREATE TABLE ESTRUTURA_LOTACAO (
  eslLotacaoNroSeql INT NOT NULL PRIMARY KEY, eslLotacaoDenominacao VARCHAR(70)
);
CREATE TABLE MAPA_CUSTO (
  mapCodEmpresa VARCHAR(3) NOT NULL, mapCodLotacao VARCHAR(20) NOT NULL, mapCodCentroCusto VARCHAR(20) NOT NULL,
  mapParticipacao DOUBLE, PRIMARY KEY (mapCodEmpresa, mapCodLotacao, mapCodCentroCusto)
);
CREATE TABLE UNIDADE_NEGOCIO (
  CodEmpresaLotacao VARCHAR(3) NOT NULL, CodUnidade VARCHAR(20) NOT NULL, Denominacao VARCHAR(70),
  PRIMARY KEY (CodEmpresaLotacao, CodUnidade)
);
CREATE TABLE UNIDADE_NEGOCIO_X_LOTACAO (
  CodEmpresaLotacao VARCHAR(3) NOT NULL, CodLotacao VARCHAR(20) NOT NULL, CodEmpresaLotacaoUnidade VARCHAR(3),
  CodUnidade VARCHAR(20), PRIMARY KEY (CodEmpresaLotacao, CodLotacao)
);
CREATE TABLE LINHA_NEGOCIO_PROJETO (
  CodEmpLinha VARCHAR(3), CodEmpCCusto VARCHAR(3) NOT NULL, CodCentroCusto VARCHAR(20) NOT NULL,
  CodEmpLotac VARCHAR(3) NOT NULL, CodLotacao VARCHAR(20) NOT NULL, CodEmpProjeto VARCHAR(3) NOT NULL,
  CodLinha VARCHAR(20), CodProjeto VARCHAR(20),
  PRIMARY KEY (CodEmpCCusto, CodCentroCusto, CodEmpLotac, CodLotacao, CodEmpProjeto)
);
CREATE TABLE PROJETO (
  prjCodProjeto VARCHAR(20) NOT NULL PRIMARY KEY, prjDenominacao VARCHAR(70), prjHabilitado SMALLINT
);
CREATE TABLE PROJETO_TIME (
  CodTime VARCHAR(20) NOT NULL PRIMARY KEY, Denominacao VARCHAR(70), Habilitado SMALLINT
);
CREATE TABLE PROJETO_PESSOA (
  pjpCodPessoa INT NOT NULL, pjpCodProjeto VARCHAR(20) NOT NULL, pjpCompetInicial INT NOT NULL,
  pjpCompetFinal INT DEFAULT 0, pjpParticipacao DOUBLE, pjpPreponderante SMALLINT,
  PRIMARY KEY (pjpCodPessoa, pjpCodProjeto, pjpCompetInicial)
);
CREATE TABLE PROJETO_PESSOA_ATIV (
  pjpCodPessoa INT NOT NULL, pjpCodProjeto VARCHAR(20) NOT NULL, pjpCodAtividade VARCHAR(20) NOT NULL,
  pjpCompetInicial INT NOT NULL, pjpCompetFinal INT DEFAULT 0, pjpParticipacao DOUBLE, pjpPreponderante SMALLINT,
  PRIMARY KEY (pjpCodPessoa, pjpCodProjeto, pjpCodAtividade, pjpCompetInicial)
);
CREATE TABLE PROJETO_PESSOA_ATIV_LOTAC (
  pjpCodPessoa INT NOT NULL, pjpCodProjeto VARCHAR(20) NOT NULL, pjpCodAtividade VARCHAR(20) NOT NULL,
  pjpCodLotacao VARCHAR(20) NOT NULL, pjpCompetInicial INT NOT NULL, pjpCompetFinal INT DEFAULT 0,
  pjpParticipacao DOUBLE, pjpPreponderante SMALLINT,
  PRIMARY KEY (pjpCodPessoa, pjpCodProjeto, pjpCodAtividade, pjpCodLotacao, pjpCompetInicial)
);

-- People and their histories.
CREATE TABLE PESSOA_PESS (
  pesCodPessoa INT NOT NULL PRIMARY KEY, pesNomeReduzido VARCHAR(40)
);
CREATE TABLE PESSOA_FUNC (
  pfuCodPessoa INT NOT NULL PRIMARY KEY, pfuDtInicioContrato DATE, pfuCategTrab VARCHAR(5), pfuOcorrencia VARCHAR(5),
  pfuCodPessoaSuperv INT, pfuCodGRPS VARCHAR(20), pfuCodBancoPgto VARCHAR(10), pfuNroDigCCorrente VARCHAR(2),
  pfuCodRecebimento VARCHAR(5), pfuCodTime VARCHAR(20), pfuIDFuncionario VARCHAR(20), pfuIDFuncionarioData DATE
);
CREATE TABLE PESSOA_FIS_FUNC (
  pffCodPessoa INT NOT NULL PRIMARY KEY, pffDtRescisao DATE, pffNroChapeira VARCHAR(20),
  pffPerAquisitivo VARCHAR(20), pffValorSalario DOUBLE
);
CREATE TABLE MATRICULA_EXTERNA (
  mteCodPessoa INT NOT NULL, mteCodEmpresa VARCHAR(3), mteNroFilial INT, mteCodAgrupMatr VARCHAR(20),
  mteNroMatrExterno VARCHAR(20), mteNomeExtenso VARCHAR(70), mteUltSituacao VARCHAR(2), mteCandidato SMALLINT
);
CREATE TABLE HIST_LOTACAO (
  hltCodPessoa INT NOT NULL, hltDataEntrada DATE NOT NULL, hltCodEmpresa VARCHAR(3), hltNroFilial INT,
  hltCodLotacao VARCHAR(20), PRIMARY KEY (hltCodPessoa, hltDataEntrada)
);
CREATE TABLE HIST_COD_GFIP (
  hcgCodPessoa INT NOT NULL, hcgDataCodigo DATE NOT NULL, hcgCodEmpresa VARCHAR(3), hcgReserva VARCHAR(20),
  PRIMARY KEY (hcgCodPessoa, hcgDataCodigo)
);

-- Payroll: sheets, rubricas, the payroll's records and the calculation parameters.
CREATE TABLE TIPOFOLHA (
  tflCodEmpresa VARCHAR(3) NOT NULL DEFAULT '000', tflCodFolha VARCHAR(3) NOT NULL, tflDenominFolha VARCHAR(70),
  tflDenominRotina VARCHAR(70), tflTipoFolha SMALLINT, tflFolhaConsolidadora SMALLINT,
  PRIMARY KEY (tflCodEmpresa, tflCodFolha)
);
CREATE TABLE RUBRICA (
  rubCodEmpresa VARCHAR(3) NOT NULL, rubCodigoRubrica INT NOT NULL, rubDenominacao VARCHAR(70), rubTipo CHAR(1),
  rubParticipaRateio SMALLINT, rubRateioRubrBase INT, rubIndImpressao SMALLINT, rubPrioridade SMALLINT,
  PRIMARY KEY (rubCodEmpresa, rubCodigoRubrica)
);
CREATE TABLE BASE (
  basCodigoRubricaBase INT NOT NULL, basCodigoRubricaIncid INT NOT NULL, basFatorMultipl DOUBLE,
  basFatorDivisao DOUBLE, PRIMARY KEY (basCodigoRubricaBase, basCodigoRubricaIncid)
);
CREATE TABLE FICHAFINANC_HEADER (
  fihCodPessoa INT NOT NULL, fihTipoFolha VARCHAR(3) NOT NULL, fihTipoFolhaSecund VARCHAR(3) NOT NULL,
  fihDataCompet INT NOT NULL, fihDtInicVigencia DATE NOT NULL, fihDtFimVigencia DATE, fihCaracFolha SMALLINT NOT NULL,
  fihCodEmpresa VARCHAR(3), fihNroFilial INT, fihCodLotacao VARCHAR(20), fihDataPagto DATE, fihCodCargo VARCHAR(20),
  fihCodGRPS VARCHAR(20), fihCodMaoObra VARCHAR(5), fihCodRecebimento VARCHAR(5), fihCodTime VARCHAR(20),
  fihTipoPessoa VARCHAR(5), fihTipoSalario VARCHAR(5), fihNroMatrExterno VARCHAR(20), fihNomeExtenso VARCHAR(70),
  fihSalario DOUBLE, fihDepIRRF SMALLINT, fihDepSalFamilia SMALLINT,
  PRIMARY KEY (fihCodPessoa, fihTipoFolha, fihTipoFolhaSecund, fihDataCompet, fihDtInicVigencia, fihCaracFolha)
);
CREATE TABLE FICHAFINANC_DETALHE (
  finCodPessoa INT NOT NULL, finTipoFolha VARCHAR(3) NOT NULL, finTipoFolhaSecund VARCHAR(3) NOT NULL,
  finDataCompet INT NOT NULL, finDtInicVigencia DATE NOT NULL, finDtFimVigencia DATE, finCaracFolha SMALLINT NOT NULL,
  finCodigoRubrica INT NOT NULL, finValorReferencia DOUBLE, finValorMonetario DOUBLE, finProcMovIntFin SMALLINT,
  PRIMARY KEY (finCodPessoa, finTipoFolha, finTipoFolhaSecund, finDataCompet, finDtInicVigencia, finCaracFolha, finCodigoRubrica)
);
CREATE TABLE MOVIMENTO (
  movCodPessoa INT NOT NULL, movDataCompetencia INT NOT NULL, movTipoFolhaSecund VARCHAR(3) NOT NULL,
  movDtInicVigencial DATE NOT NULL, movCodRubrica INT NOT NULL, movCodLotacao VARCHAR(20) NOT NULL,
  movReferencia DOUBLE, movValor DOUBLE,
  PRIMARY KEY (movCodPessoa, movDataCompetencia, movTipoFolhaSecund, movDtInicVigencial, movCodRubrica, movCodLotacao)
);
CREATE TABLE PARAMCALC (
  pclCodEmpresa VARCHAR(3) NOT NULL, pclCodFolha VARCHAR(3) NOT NULL, pclDataCompetencia INT NOT NULL,
  pclDtInicVigencia DATE NOT NULL, pclDtFimVigencia DATE, pclCaracFolha SMALLINT NOT NULL, pclValidFolha SMALLINT,
  pclDataPagto DATE, pclDataCompetComplem INT, pclReserva VARCHAR(100),
  PRIMARY KEY (pclCodEmpresa, pclCodFolha, pclDataCompetencia, pclDtInicVigencia, pclCaracFolha)
);

-- Lookup tables of the pick lists and descriptions. The characteristic tables (MAOOBRA ...) share
-- the columns cadCodDetAssunto and cadDenominacao.
CREATE TABLE MAOOBRA (cadCodDetAssunto VARCHAR(5) NOT NULL PRIMARY KEY, cadDenominacao VARCHAR(70));
CREATE TABLE CODRECEB (cadCodDetAssunto VARCHAR(5) NOT NULL PRIMARY KEY, cadDenominacao VARCHAR(70));
CREATE TABLE SITUACAO (cadCodDetAssunto VARCHAR(5) NOT NULL PRIMARY KEY, cadDenominacao VARCHAR(70));
CREATE TABLE TIPOSAL (cadCodDetAssunto VARCHAR(5) NOT NULL PRIMARY KEY, cadDenominacao VARCHAR(70));
CREATE TABLE TABOCOR (cadCodDetAssunto VARCHAR(5) NOT NULL PRIMARY KEY, cadDenominacao VARCHAR(70));
CREATE TABLE CATEGTRA (cadCodDetAssunto VARCHAR(5) NOT NULL PRIMARY KEY, cadDenominacao VARCHAR(70));
CREATE TABLE TIPO_PESSOA (tppCodTipoPessoa VARCHAR(5) NOT NULL PRIMARY KEY, tppDenominacao VARCHAR(70));
CREATE TABLE INDIC_ECONOMICO (iecCodIndicEconomico VARCHAR(10) NOT NULL PRIMARY KEY, iecDenominacao VARCHAR(70));
CREATE TABLE CES_CARGO (
  CodEmpresa VARCHAR(3) NOT NULL, CodCargo VARCHAR(20) NOT NULL, Denominacao VARCHAR(70), Habilitado SMALLINT,
  PRIMARY KEY (CodEmpresa, CodCargo)
);
CREATE TABLE GPRS (
  grpCodEmpresa VARCHAR(3) NOT NULL, grpCodGRPS VARCHAR(20) NOT NULL, grpDenominacao VARCHAR(70), grpHabilitado SMALLINT,
  PRIMARY KEY (grpCodEmpresa, grpCodGRPS)
);
CREATE TABLE GRUPO (
  grpCodEmpresa VARCHAR(3) NOT NULL, grpCodGrupo SMALLINT NOT NULL, grpDenominacao VARCHAR(70),
  PRIMARY KEY (grpCodEmpresa, grpCodGrupo)
);
CREATE TABLE GRUPAMENTO (
  gsgCodEmpresa VARCHAR(3) NOT NULL, gsgCodGrupo SMALLINT NOT NULL, gsgCodSubGrupo SMALLINT NOT NULL,
  gsgCodGrupamento VARCHAR(10), gsgDenomGrupamento VARCHAR(70), PRIMARY KEY (gsgCodEmpresa, gsgCodGrupo, gsgCodSubGrupo)
);
CREATE TABLE GRUPAMENTO_RUBRICA (
  grrCodEmpresa VARCHAR(3) NOT NULL, grrCodGrupo SMALLINT NOT NULL, grrCodSubGrupo SMALLINT NOT NULL,
  grrCodigoRubrica INT NOT NULL, grrReferValor SMALLINT, grrFatorMultipl DOUBLE, grrFatorDivisao DOUBLE,
  PRIMARY KEY (grrCodEmpresa, grrCodGrupo, grrCodSubGrupo, grrCodigoRubrica)
);
CREATE TABLE GRL_INFOR_ALVO_N (
  griTipoBanco SMALLINT NOT NULL, griCodInfAlvo VARCHAR(10) NOT NULL, griDenominacao VARCHAR(70),
  PRIMARY KEY (griTipoBanco, griCodInfAlvo)
);
CREATE TABLE RELDOC_DETAL (
  rldCodIdent VARCHAR(10) NOT NULL, rldCodDetal VARCHAR(10) NOT NULL, rldDenominacao VARCHAR(70),
  PRIMARY KEY (rldCodIdent, rldCodDetal)
);
CREATE TABLE BANCO (CodBanco VARCHAR(5) NOT NULL PRIMARY KEY, Denominacao VARCHAR(70));
CREATE TABLE BANCO_AGENCIA (
  bcoCodBancoAgencia VARCHAR(10) NOT NULL PRIMARY KEY, bcoCodBanco VARCHAR(5), bcoNroAgenciaDigito VARCHAR(10),
  bcoNomeAgencia VARCHAR(70), bcoNomeBanco VARCHAR(70)
);
CREATE TABLE BENEFICIO (
  bnfCodEmpresa VARCHAR(3) NOT NULL, bnfCodBeneficio VARCHAR(10) NOT NULL, bnfDenominacao VARCHAR(70),
  PRIMARY KEY (bnfCodEmpresa, bnfCodBeneficio)
);
CREATE TABLE SINDICATO (sinCodSindicato VARCHAR(10) NOT NULL PRIMARY KEY, sinNomeSindicato VARCHAR(70));
CREATE TABLE TIPO_AFASTAMENTO (tafTipoAfastamento VARCHAR(5) NOT NULL PRIMARY KEY, tafDenominacao VARCHAR(70));
CREATE TABLE TIPO_DEPEND (tdpTipoDepend VARCHAR(5) NOT NULL PRIMARY KEY, tdpDescTpDepend VARCHAR(70));

-- Cadastros: charts of accounts, histories and their complements, economic indices.
CREATE TABLE TIPO_PLANO (
  tplCodEmpresa VARCHAR(3) NOT NULL, tplCodPlanoContas VARCHAR(10) NOT NULL, tplDenominacao VARCHAR(70),
  tplReserva VARCHAR(100), tplPlanoPermanente SMALLINT, tplHabilitado SMALLINT,
  PRIMARY KEY (tplCodEmpresa, tplCodPlanoContas)
);
CREATE TABLE HISTORICO_CONTABIL (
  hisCodEmpresa VARCHAR(3) NOT NULL, hisCodHistorico SMALLINT NOT NULL, hisDenominacao VARCHAR(70),
  hisReserva VARCHAR(100), PRIMARY KEY (hisCodEmpresa, hisCodHistorico)
);
CREATE TABLE COMPL_HISTORICO (
  cplCodEmpresa VARCHAR(3) NOT NULL, cplCodComplHistorico SMALLINT NOT NULL, cplComplemento VARCHAR(70),
  cplReserva VARCHAR(100), PRIMARY KEY (cplCodEmpresa, cplCodComplHistorico)
);
CREATE TABLE INDICE_FATOR (
  ifaCodIndicEconomico VARCHAR(10) NOT NULL, ifaDtInicVigencia DATE NOT NULL, ifaValorIndice DOUBLE,
  ifaFatorMultiplicacao DOUBLE, ifaFatorDivisao DOUBLE, ifaReserva VARCHAR(100),
  PRIMARY KEY (ifaCodIndicEconomico, ifaDtInicVigencia)
);

-- Contabilização: account structure, accounts, groupings, the work tables and the entries.
CREATE TABLE CONTA_ESTRUTURA (
  cstCodEmpresa VARCHAR(3) NOT NULL, cstCodPlanoContas VARCHAR(10) NOT NULL, cstCodContaEstrutMestra VARCHAR(20) NOT NULL,
  cstDenominacao VARCHAR(70), cstNatureza CHAR(1), cstCaractOrganiz SMALLINT, cstIdCaracFuncTipoSalar SMALLINT,
  cstIdCaracFuncCodReceb SMALLINT, cstIdCaracFuncTipoPessoa SMALLINT, cstIdCaracFuncCodMaoObra SMALLINT,
  cstReserva VARCHAR(100), PRIMARY KEY (cstCodEmpresa, cstCodPlanoContas, cstCodContaEstrutMestra)
);
CREATE TABLE CONTA_CONTABIL (
  ccoCodEmpresa VARCHAR(3) NOT NULL, ccoCodPlanoContas VARCHAR(10) NOT NULL, ccoCodContaEstrutMestra VARCHAR(20) NOT NULL,
  ccoCaracOrgEmpresa VARCHAR(3) NOT NULL DEFAULT '', ccoCaracOrgFilial INT NOT NULL DEFAULT 0,
  ccoCaracOrgCentroCusto VARCHAR(20) NOT NULL DEFAULT '', ccoCaracFuncTipoSalar VARCHAR(5) NOT NULL DEFAULT '',
  ccoCaracFuncCodReceb VARCHAR(5) NOT NULL DEFAULT '', ccoCaracFuncTipoPessoa VARCHAR(5) NOT NULL DEFAULT '',
  ccoCaracFuncCodMaoObra VARCHAR(5) NOT NULL DEFAULT '', ccoCodContaEstrutDetalhe VARCHAR(20),
  ccoCodContabilExportado VARCHAR(30), ccoCodHistorico SMALLINT, ccoCodComplHistorico SMALLINT, ccoReserva VARCHAR(100),
  ccoCodContabilManad VARCHAR(30), ccoTerceiro VARCHAR(20), ccoTipoLancamento VARCHAR(5),
  PRIMARY KEY (ccoCodEmpresa, ccoCodPlanoContas, ccoCodContaEstrutMestra, ccoCaracOrgEmpresa, ccoCaracOrgFilial,
    ccoCaracOrgCentroCusto, ccoCaracFuncTipoSalar, ccoCaracFuncCodReceb, ccoCaracFuncTipoPessoa, ccoCaracFuncCodMaoObra)
);
CREATE TABLE GRUPAMENTO_CONTABILIZACAO (
  gcoCodEmpresa VARCHAR(3) NOT NULL, gcoCodGrupo SMALLINT NOT NULL, gcoCodSubGrupo SMALLINT NOT NULL,
  gcoCodPlanoContas VARCHAR(10) NOT NULL, gcoCodContaEstrutMestra VARCHAR(20) NOT NULL, gcoPercentual DOUBLE,
  gcoReserva VARCHAR(100),
  PRIMARY KEY (gcoCodEmpresa, gcoCodGrupo, gcoCodSubGrupo, gcoCodPlanoContas, gcoCodContaEstrutMestra)
);
CREATE TABLE CONTABIL_TRAB (
  cttCodEmpresa VARCHAR(3) NOT NULL, cttNroFilial INT NOT NULL, cttCodCentroCusto VARCHAR(20) NOT NULL,
  cttCodLotacao VARCHAR(20) NOT NULL, cttCodPessoa INT NOT NULL, cttCodGrupo SMALLINT NOT NULL,
  cttCodSubGrupo SMALLINT NOT NULL, cttCodContaEstrutMestra VARCHAR(20) NOT NULL, cttValor DOUBLE,
  cttTipoSalar VARCHAR(5), cttCodReceb VARCHAR(5), cttTipoPessoa VARCHAR(5), cttCodMaoObra VARCHAR(5), cttRefer DOUBLE,
  PRIMARY KEY (cttCodEmpresa, cttNroFilial, cttCodCentroCusto, cttCodLotacao, cttCodPessoa, cttCodGrupo,
    cttCodSubGrupo, cttCodContaEstrutMestra)
);
CREATE TABLE CONTABIL_TRAB_PROJ_ATIV (
  cttCodEmpresa VARCHAR(3) NOT NULL, cttNroFilial INT NOT NULL, cttCodCentroCusto VARCHAR(20) NOT NULL,
  cttCodLotacao VARCHAR(20) NOT NULL, cttCodProjeto VARCHAR(20) NOT NULL, cttCodAtividade VARCHAR(20) NOT NULL,
  cttCodPessoa INT NOT NULL, cttCodGrupo SMALLINT NOT NULL, cttCodSubGrupo SMALLINT NOT NULL,
  cttCodContaEstrutMestra VARCHAR(20) NOT NULL, cttValor DOUBLE, cttTipoSalar VARCHAR(5), cttCodReceb VARCHAR(5),
  cttTipoPessoa VARCHAR(5), cttCodMaoObra VARCHAR(5), cttRefer DOUBLE, cttCodTime VARCHAR(20),
  PRIMARY KEY (cttCodEmpresa, cttNroFilial, cttCodCentroCusto, cttCodLotacao, cttCodProjeto, cttCodAtividade,
    cttCodPessoa, cttCodGrupo, cttCodSubGrupo, cttCodContaEstrutMestra)
);
CREATE TABLE CONTABIL_TRAB_PROJ_ATIV_CPAG (
  cttCodEmpresa VARCHAR(3) NOT NULL, cttDataGeracao DATE NOT NULL, cttHoraGeracao VARCHAR(10) NOT NULL,
  cttNroFilial INT, cttCodCentroCusto VARCHAR(20), cttCodLotacao VARCHAR(20), cttCodProjeto VARCHAR(20),
  cttCodAtividade VARCHAR(20), cttCodPessoa INT, cttCodGrupo SMALLINT, cttCodSubGrupo SMALLINT,
  cttCodContaEstrutMestra VARCHAR(20), cttValor DOUBLE, cttTipoSalar VARCHAR(5), cttCodReceb VARCHAR(5),
  cttTipoPessoa VARCHAR(5), cttCodMaoObra VARCHAR(5), cttRefer DOUBLE, cttCodTime VARCHAR(20),
  cttCodPatrAfetado VARCHAR(20), cttDataPagto DATE
);
CREATE TABLE CONTABIL_TRAB_DETALHE (
  CodEmpresa VARCHAR(3) NOT NULL, NroFilial INT, CodCentroCusto VARCHAR(20), CodLotacao VARCHAR(20), CodPessoa INT,
  CodGrupo SMALLINT, CodSubGrupo SMALLINT, CodContaEstrutMestra VARCHAR(20), CodContabilExportado VARCHAR(30),
  TipoFolha VARCHAR(3), TipoFolhaSecund VARCHAR(3), DataCompet INT, DtInicVigencia DATE, DtFimVigencia DATE,
  CaracFolha SMALLINT, CodigoRubrica INT, ValorReferencia DOUBLE, ValorMonetario DOUBLE, CodMaoObra VARCHAR(5)
);
CREATE TABLE LANCAMENTO_CONTABIL (
  lctCodEmpresa VARCHAR(3) NOT NULL, lctDataCompet INT NOT NULL, lctCodPlanoContas VARCHAR(10) NOT NULL,
  lctCodContaEstrutMestra VARCHAR(20) NOT NULL, lctCodContaEstrutDetalhe VARCHAR(20) NOT NULL, lctNatureza CHAR(1),
  lctCodContabDebito VARCHAR(30), lctCentroCustoDebito VARCHAR(20) NOT NULL, lctCodContabCredito VARCHAR(30),
  lctCentroCustoCredito VARCHAR(20) NOT NULL, lctValorLancamento DOUBLE, lctDescrHistorico VARCHAR(255),
  lctDescrComplHist VARCHAR(255),
  PRIMARY KEY (lctCodEmpresa, lctDataCompet, lctCodPlanoContas, lctCodContaEstrutMestra, lctCodContaEstrutDetalhe,
    lctCentroCustoDebito, lctCentroCustoCredito)
);
CREATE TABLE LANCAMENTO_CONTABIL_COMPL (
  lctCodEmpresa VARCHAR(3) NOT NULL, lctDataCompet INT NOT NULL, lctCodPlanoContas VARCHAR(10) NOT NULL,
  lctCodContaEstrutMestra VARCHAR(20) NOT NULL, lctCodContaEstrutDetalhe VARCHAR(20) NOT NULL,
  lctCentroCustoDebito VARCHAR(20) NOT NULL, lctCentroCustoCredito VARCHAR(20) NOT NULL, lctCodigoArea VARCHAR(20),
  lctDenominacaoArea VARCHAR(70), lctReferenciaLancamento DOUBLE
);
CREATE TABLE LCTO_CONTABIL_PROJ_ATIV (
  lctCodEmpresa VARCHAR(3) NOT NULL, lctDataCompet INT NOT NULL, lctCodPlanoContas VARCHAR(10) NOT NULL,
  lctCodContaEstrutMestra VARCHAR(20) NOT NULL, lctCodContaEstrutDetalhe VARCHAR(20), lctNatureza CHAR(1),
  lctCodContabDebito VARCHAR(30), lctCentroCustoDebito VARCHAR(20), lctCodContabCredito VARCHAR(30),
  lctCentroCustoCredito VARCHAR(20), lctValorLancamento DOUBLE, lctDescrHistorico VARCHAR(255),
  lctDescrComplHist VARCHAR(255), lctChvIdentificacao VARCHAR(100), lctNroFilial INT, lctCodMaoObra VARCHAR(5),
  lctClasseFinanceira VARCHAR(20), lctTime VARCHAR(20), lctProjeto VARCHAR(20), lctPatrimonioAfetacao VARCHAR(20),
  lctAtividadeProjeto VARCHAR(20), lctCode_E VARCHAR(20), lctCode_F VARCHAR(20)
);
CREATE TABLE LCTO_CONTABIL_PROJ_ATIV_CPAG (
  lctCodEmpresa VARCHAR(3) NOT NULL, lctDataCompet INT NOT NULL, lctCodPlanoContas VARCHAR(10) NOT NULL,
  lctCodContaEstrutMestra VARCHAR(20) NOT NULL, lctCodContaEstrutDetalhe VARCHAR(20), lctNatureza CHAR(1),
  lctCodContabDebito VARCHAR(30), lctCentroCustoDebito VARCHAR(20), lctCodContabCredito VARCHAR(30),
  lctCentroCustoCredito VARCHAR(20), lctValorLancamento DOUBLE, lctDescrHistorico VARCHAR(255),
  lctDescrComplHist VARCHAR(255)
);

-- Apropriação/Rateio: the payroll spread over lotações, cost centres and projects.
CREATE TABLE RATEIO_LOTAC (
  rtlCodEmpresa VARCHAR(3) NOT NULL, rtlNroFilial INT NOT NULL, rtlCodLotacao VARCHAR(20) NOT NULL,
  rtlCodPessoa INT NOT NULL, rtlTipoFolha VARCHAR(3) NOT NULL, rtlTipoFolhaSecund VARCHAR(3) NOT NULL,
  rtlDataCompet INT NOT NULL, rtlDtInicVigencia DATE NOT NULL, rtlDtFimVigencia DATE, rtlCaracFolha SMALLINT NOT NULL,
  rtlCodigoRubrica INT NOT NULL, rtlValorReferencia DOUBLE, rtlValorMonetario DOUBLE, rtlDataPagto DATE,
  rtlTipoPessoa VARCHAR(5), rtlTipoSalario VARCHAR(5), rtlCodRecebimento VARCHAR(5), rtlCodMaoObra VARCHAR(5),
  PRIMARY KEY (rtlCodEmpresa, rtlNroFilial, rtlCodLotacao, rtlCodPessoa, rtlTipoFolha, rtlTipoFolhaSecund,
    rtlDataCompet, rtlDtInicVigencia, rtlCaracFolha, rtlCodigoRubrica)
);
CREATE TABLE RATEIO_CCUSTO (
  rtcCodEmpresa VARCHAR(3) NOT NULL, rtcNroFilial INT NOT NULL, rtcCodCentroCusto VARCHAR(20) NOT NULL,
  rtcCodPessoa INT NOT NULL, rtcTipoFolha VARCHAR(3) NOT NULL, rtcTipoFolhaSecund VARCHAR(3) NOT NULL,
  rtcDataCompet INT NOT NULL, rtcDtInicVigencia DATE NOT NULL, rtcDtFimVigencia DATE, rtcCaracFolha SMALLINT NOT NULL,
  rtcCodigoRubrica INT NOT NULL, rtcValorReferencia DOUBLE, rtcValorMonetario DOUBLE, rtcDataPagto DATE
);
CREATE TABLE RATEIO_PROJETO (
  rtpCodEmpresa VARCHAR(3) NOT NULL, rtpCodProjeto VARCHAR(20) NOT NULL, rtpCodPessoa INT NOT NULL,
  rtpTipoFolha VARCHAR(3) NOT NULL, rtpTipoFolhaSecund VARCHAR(3) NOT NULL, rtpDataCompet INT NOT NULL,
  rtpDtInicVigencia DATE NOT NULL, rtpDtFimVigencia DATE, rtpCaracFolha SMALLINT NOT NULL, rtpCodigoRubrica INT NOT NULL,
  rtpValorReferencia DOUBLE, rtpValorMonetario DOUBLE, rtpDataPagto DATE
);
CREATE TABLE RATEIO_PROJETO_ATIV (
  rtpCodEmpresa VARCHAR(3) NOT NULL, rtpCodProjeto VARCHAR(20) NOT NULL, rtpCodAtividade VARCHAR(20) NOT NULL,
  rtpCodPessoa INT NOT NULL, rtpTipoFolha VARCHAR(3) NOT NULL, rtpTipoFolhaSecund VARCHAR(3) NOT NULL,
  rtpDataCompet INT NOT NULL, rtpDtInicVigencia DATE NOT NULL, rtpDtFimVigencia DATE, rtpCaracFolha SMALLINT NOT NULL,
  rtpCodigoRubrica INT NOT NULL, rtpValorReferencia DOUBLE, rtpValorMonetario DOUBLE, rtpDataPagto DATE,
  rtpCodLotacao VARCHAR(20)
);

-- Integração Financeira: payment species, calendars, the IFCA registers (CARACTERISTICA_HEADER
-- names them), the titles sent to payables, De-Para and the ERP connection. The titles' values and
-- system date are written as the program formats them ($[...] text), so they are kept as text.
CREATE TABLE FIN_ESPECIE_PAGTO (
  CodEmpresa VARCHAR(3) NOT NULL, CodEspecie VARCHAR(20) NOT NULL, Denominacao VARCHAR(70), Habilitado SMALLINT,
  GeracaoTitulo SMALLINT, CodFornecedor VARCHAR(50), EmailpAprovador SMALLINT, EmailpUsrHumanus SMALLINT,
  CodAutPagto VARCHAR(20), InicNroSeqTitulo VARCHAR(20), CodFormaPagto VARCHAR(20), CodSiglaAreaGeradora VARCHAR(20),
  CodSiglaPagto VARCHAR(20), CodSeriePagto VARCHAR(20), CodNatDespesa VARCHAR(20), CodMoeda VARCHAR(10),
  CodStatusPagto VARCHAR(20), FloutDtTitulo SMALLINT, NroDiasFlout SMALLINT, SinalFlout SMALLINT, PagtoTitulo SMALLINT,
  CodEmpresaPlanoContas VARCHAR(3), CodPlanoContas VARCHAR(10), CodContaEstruturaMestra VARCHAR(20),
  GeraHeader SMALLINT, UtilizaCalendario SMALLINT, IdAnexoSimNaoDoc SMALLINT,
  PRIMARY KEY (CodEmpresa, CodEspecie)
);
CREATE TABLE FIN_ESPECIE_PAGTO_FOLHA (
  CodEmpresa VARCHAR(3) NOT NULL, CodEspecie VARCHAR(20) NOT NULL, CodFolha VARCHAR(3) NOT NULL,
  PRIMARY KEY (CodEmpresa, CodEspecie, CodFolha)
);
CREATE TABLE FIN_CALEND_HEADER (
  CodEmpresa VARCHAR(3) NOT NULL, NroFilial INT NOT NULL, CodCalend VARCHAR(20) NOT NULL, Descricao VARCHAR(70),
  Habilitado SMALLINT, PRIMARY KEY (CodEmpresa, NroFilial, CodCalend)
);
CREATE TABLE CARACTERISTICA_HEADER (
  cahCodAssunto VARCHAR(30) NOT NULL PRIMARY KEY, cahDenominacao VARCHAR(70), cahIdManutencao SMALLINT,
  cahReserva VARCHAR(100)
);
CREATE TABLE FIN_AUTPAGTIT (
  CodEmpresa VARCHAR(3) NOT NULL, Codigo VARCHAR(20) NOT NULL, Denominacao VARCHAR(70), Habilitado SMALLINT,
  EmailAutorizador VARCHAR(255), PRIMARY KEY (CodEmpresa, Codigo)
);
CREATE TABLE FIN_FORMAPAGTIT (
  CodEmpresa VARCHAR(3) NOT NULL, Codigo VARCHAR(20) NOT NULL, Denominacao VARCHAR(70), Habilitado SMALLINT,
  PRIMARY KEY (CodEmpresa, Codigo)
);
CREATE TABLE FIN_FORNECFIN (
  CodEmpresa VARCHAR(3) NOT NULL, Codigo VARCHAR(20) NOT NULL, codAlternativo VARCHAR(20), Denominacao VARCHAR(70),
  Habilitado SMALLINT, PRIMARY KEY (CodEmpresa, Codigo)
);
CREATE TABLE FIN_NATDESPESA (
  CodEmpresa VARCHAR(3) NOT NULL, Codigo VARCHAR(20) NOT NULL, Denominacao VARCHAR(70), Habilitado SMALLINT,
  PRIMARY KEY (CodEmpresa, Codigo)
);
CREATE TABLE FIN_SERIEPAGTO (
  CodEmpresa VARCHAR(3) NOT NULL, Codigo VARCHAR(20) NOT NULL, codAlternativo VARCHAR(20), Denominacao VARCHAR(70),
  Habilitado SMALLINT, PRIMARY KEY (CodEmpresa, Codigo)
);
CREATE TABLE FIN_SIGLAREAGER (
  CodEmpresa VARCHAR(3) NOT NULL, Codigo VARCHAR(20) NOT NULL, Denominacao VARCHAR(70), Habilitado SMALLINT,
  PRIMARY KEY (CodEmpresa, Codigo)
);
CREATE TABLE FIN_SIGLPAGTIT (
  CodEmpresa VARCHAR(3) NOT NULL, Codigo VARCHAR(20) NOT NULL, Denominacao VARCHAR(70), Habilitado SMALLINT,
  PRIMARY KEY (CodEmpresa, Codigo)
);
CREATE TABLE FIN_STATUSTIT (
  CodEmpresa VARCHAR(3) NOT NULL, Codigo VARCHAR(20) NOT NULL, Denominacao VARCHAR(70), Habilitado SMALLINT,
  PRIMARY KEY (CodEmpresa, Codigo)
);
CREATE TABLE MOV_FINANCEIRO_HEADER (
  ID_DATA_GERACAO DATE NOT NULL, ID_HORA_GERACAO VARCHAR(10) NOT NULL, ID_EMP_CODIGO_HUMANUS VARCHAR(15) NOT NULL,
  ID_EMP_RAZAO_SOC_HUMANUS VARCHAR(255), ID_EMP_COD_FIN_CONTABIL VARCHAR(20), ID_EMP_RAZAO_SOC_FIN_CONT VARCHAR(255),
  ID_EMP_SUP_FIN_CONTABIL VARCHAR(20), ID_FILIAL_CODIGO_HUMANUS VARCHAR(15) NOT NULL,
  ID_FILIAL_DENOMINACAO_HUMANUS VARCHAR(255), ID_FILIAL_COD_FIN_CONTABIL VARCHAR(20),
  ID_FILIAL_SUP_FIN_CONTABIL VARCHAR(20), ID_COMPETENCIA VARCHAR(20) NOT NULL, ID_ESPECIE_PAGAMENTO VARCHAR(100) NOT NULL,
  ID_ESPECIE_PAGAMENTO_DENOM VARCHAR(255), ID_SIGLA_AREA VARCHAR(100), ID_SIGLA_PAGAMENTO VARCHAR(100),
  ID_TITULO VARCHAR(100) NOT NULL, ID_SERIE VARCHAR(100), ID_CALENDARIO VARCHAR(100), ID_CALENDARIO_DENOMINACAO VARCHAR(255),
  ID_FLOUT VARCHAR(30), ID_FLOUT_SINAL VARCHAR(5), ID_FLOUT_A_P VARCHAR(5), ID_NATUREZA_DESPESA VARCHAR(100),
  ID_NATUREZA_DESPESA_DENOM VARCHAR(255), ID_DATA_EMISSAO VARCHAR(20), ID_PATR_AFETACAO_CODIGO VARCHAR(50),
  ID_DATA_VENCIMENTO VARCHAR(20), ID_INVOICE VARCHAR(50), ID_STATUS_TITULO VARCHAR(50), ID_VALOR_TOTAL_TITULO VARCHAR(20),
  ID_TEXTO_ERRO VARCHAR(255), ID_DATA_SYSTEM VARCHAR(20), ID_ANEXO_SIM_NAO_DOC VARCHAR(5), ID_SQPROCESSO VARCHAR(20),
  ID_SQREGISTRO VARCHAR(20),
  PRIMARY KEY (ID_DATA_GERACAO, ID_HORA_GERACAO, ID_EMP_CODIGO_HUMANUS, ID_FILIAL_CODIGO_HUMANUS, ID_COMPETENCIA,
    ID_ESPECIE_PAGAMENTO, ID_TITULO)
);
CREATE TABLE MOV_FINANCEIRO_DETALHE (
  ID_DATA_GERACAO DATE NOT NULL, ID_HORA_GERACAO VARCHAR(10) NOT NULL, ID_EMP_CODIGO_HUMANUS VARCHAR(15) NOT NULL,
  ID_EMP_RAZAO_SOC_HUMANUS VARCHAR(255), ID_EMP_COD_FIN_CONTABIL VARCHAR(20), ID_EMP_RAZAO_SOC_FIN_CONT VARCHAR(255),
  ID_EMP_SUP_FIN_CONTABIL VARCHAR(20), ID_FILIAL_CODIGO_HUMANUS VARCHAR(15) NOT NULL,
  ID_FILIAL_DENOMINACAO_HUMANUS VARCHAR(255), ID_FILIAL_COD_FIN_CONTABIL VARCHAR(20),
  ID_FILIAL_SUP_FIN_CONTABIL VARCHAR(20), ID_COMPETENCIA VARCHAR(20) NOT NULL, ID_ESPECIE_PAGAMENTO VARCHAR(100) NOT NULL,
  ID_ESPECIE_PAGAMENTO_DENOM VARCHAR(255), ID_SIGLA_AREA VARCHAR(100), ID_SIGLA_PAGAMENTO VARCHAR(100),
  ID_TITULO VARCHAR(100) NOT NULL, ID_SERIE VARCHAR(100), ID_CALENDARIO VARCHAR(100), ID_CALENDARIO_DENOMINACAO VARCHAR(255),
  ID_FLOUT VARCHAR(30), ID_FLOUT_SINAL VARCHAR(5), ID_FLOUT_A_P VARCHAR(5), ID_NATUREZA_DESPESA VARCHAR(100),
  ID_NATUREZA_DESPESA_DENOM VARCHAR(255), ID_DATA_EMISSAO VARCHAR(20), ID_DATA_VENCIMENTO VARCHAR(20),
  ID_INVOICE VARCHAR(50), ID_STATUS_TITULO VARCHAR(50), ID_STATUS_TITULO_DENOMINACAO VARCHAR(255),
  ID_LINHA VARCHAR(20) NOT NULL, ID_TIPO_FORNECEDOR VARCHAR(50), ID_FORNECEDOR_CODIGO VARCHAR(50),
  ID_TIPO_PESSOA_COLABORADOR VARCHAR(50), ID_MATRICULA_COLABORADOR VARCHAR(255), ID_CPF_COLABORADOR VARCHAR(15),
  ID_SITUACAO_COLABORADOR VARCHAR(50), ID_SIT_COLAB_DENOMINACAO VARCHAR(255), ID_RAZAO_SOCIAL_FORNECEDOR VARCHAR(255),
  ID_NATUREZA_LANCAMENTO VARCHAR(255), ID_CONTA_CONTABIL VARCHAR(50), ID_HISTORICO_CONTABIL VARCHAR(255),
  ID_CLASSE_FINANCEIRA_CODIGO VARCHAR(50), ID_CENTRO_CUSTO_CODIGO VARCHAR(50), ID_CENTRO_CUSTO_DENOMINACAO VARCHAR(255),
  ID_PATR_AFETACAO_CODIGO VARCHAR(50), ID_MAOOBRA_CODIGO VARCHAR(50), ID_MAOOBRA_DENOMINACAO VARCHAR(255),
  ID_TIME_CODIGO VARCHAR(50), ID_TIME_DENOMINACAO VARCHAR(255), ID_PROJETO_CODIGO VARCHAR(50),
  ID_PROJETO_DENOMINACAO VARCHAR(255), ID_PROJETO_ATIVIDADE_CODIGO VARCHAR(50), ID_PROJETO_ATIVIDADE_DENOM VARCHAR(255),
  ID_VALOR VARCHAR(20), ID_MOEDA VARCHAR(10), ID_APROVADOR_CODIGO VARCHAR(50), ID_APROVADOR_DENOMINACAO VARCHAR(255),
  ID_APROVADOR_EMAIL VARCHAR(255), ID_USR_HUMANUS_GERADOR VARCHAR(50), ID_USR_HUMANUS_GERADOR_DENOM VARCHAR(255),
  ID_USR_HUMANUS_GERADOR_EMAIL VARCHAR(255), ID_TEXTO_ERRO VARCHAR(255), ID_DATA_SYSTEM VARCHAR(20),
  PRIMARY KEY (ID_DATA_GERACAO, ID_HORA_GERACAO, ID_EMP_CODIGO_HUMANUS, ID_FILIAL_CODIGO_HUMANUS, ID_COMPETENCIA,
    ID_ESPECIE_PAGAMENTO, ID_TITULO, ID_LINHA)
);
CREATE TABLE CST_DEPARA (
  TipoDePara VARCHAR(20) NOT NULL, CodHumanus VARCHAR(30) NOT NULL, DenHumanus VARCHAR(255), CodDestino VARCHAR(50),
  DenDestino VARCHAR(255), PRIMARY KEY (TipoDePara, CodHumanus)
);
CREATE TABLE SIS_CONFIG_B1 (
  Codigo INT NOT NULL PRIMARY KEY, Server VARCHAR(100), UserName VARCHAR(50), Password VARCHAR(100),
  CompanyDB VARCHAR(100), DbServerType SMALLINT, DbUserName VARCHAR(50), DbPassword VARCHAR(100),
  LicenseServer VARCHAR(100), Port VARCHAR(10), LicenseServerPort VARCHAR(10), SLDServer VARCHAR(100),
  SLDServerPort VARCHAR(10)
);
