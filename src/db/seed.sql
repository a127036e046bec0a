-- The smallest data the start needs: one company with its branch, the module's user ADMIN
-- (src/App.config's UsuarioModulo, level 0: every privilege) with access to it, the module
-- options that the main window reads and the edit masks of the registers.
INSERT INTO EMPRESA (empCodEmpresa, empRazaoSocial) VALUES ('001', 'Empresa Modelo');
INSERT INTO EMPRESA_DESCRITOR (dcrCodEmpresa) VALUES ('001');
INSERT INTO FILIAL (filCodEmpresa, filNroFilial, filNomeFilial, filHabilitado) VALUES ('001', 1, 'Matriz', 0);
INSERT INTO SIS_USUARIO (Codigo, Nome, Nivel, NomeNivel, PrivilegioNivel) VALUES ('ADMIN', 'Administrador', 0, 'Administrador', '11111111');
INSERT INTO SIS_USUARIO_PERFIL (CodUsuario, CodPerfil) VALUES ('ADMIN', 'ADM');
INSERT INTO SIS_PERFIL_FILIAL (CodPerfil, CodEmpresa, NroFilial) VALUES ('ADM', '001', 1);
-- 9/26 hides toolbar button 99 when 1; 6/13 project allocation (0 none, 1 normal, 2 hierarchy);
-- 6/17 project allocation by lotação; 6/35 accounting type; 6/10 species bound to the user's payrolls.
INSERT INTO SIS_OPCAO_MODULO (NroModulo, NroOpcao, Valor) VALUES (9, 26, '0'), (6, 13, '1'), (6, 17, '0'), (6, 35, '1'), (6, 10, '0');
-- 10 cost centre, 16 structure account, 17 accounting account, 18 exported account.
INSERT INTO SIS_MASCARA (NroMascara, Escopo, Mascara, Formato) VALUES
  (10, 'global', 'CCCCCCCCCC', '@@@@@@@@@@'), (16, 'global', 'CCCCCC', '@@@@@@'),
  (17, 'global', 'CCCCCCCCCC', '@@@@@@@@@@'), (18, 'global', 'CCCCCCCCCCCCCCCCC', '@@@@@@@@@@@@@@@@@');
