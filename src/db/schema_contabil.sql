-- The run key of each accounts-payable work line (o77CtblTrabPrjAtvCPag.DataHora).
ALTER TABLE CONTABIL_TRAB_PROJ_ATIV_CPAG ADD COLUMN IF NOT EXISTS cttDataHora VARCHAR(40);
-- Payroll codes have four digits (the grids show them as 01.01).
ALTER TABLE FIN_ESPECIE_PAGTO_FOLHA MODIFY CodFolha VARCHAR(4) NOT NULL;
-- The accounting's detail mirror keeps the run codes whole, as the payroll it is joined back to.
ALTER TABLE CONTABIL_TRAB_DETALHE MODIFY TipoFolha VARCHAR(4), MODIFY TipoFolhaSecund VARCHAR(4);
