' Stand-in for the vendor's CR77Glb: the global constants of its forms (toolbar buttons and their
' states for CRToolBar80.CRTBAR.CR_SetBotao, the plain message state).
Namespace CR77Glb

    Public Module CR77Glb
        Public Const TBBT_EXCLUIR As CRToolBar80.crEnumTBBotoes = CRToolBar80.crEnumTBBotoes.tpBotExcluir
        Public Const TBBT_SALVAR As CRToolBar80.crEnumTBBotoes = CRToolBar80.crEnumTBBotoes.cr_tb_SALVA
        Public Const TBBT_CANCELAR As CRToolBar80.crEnumTBBotoes = CRToolBar80.crEnumTBBotoes.cr_tb_CANCELA
        ' Undo the record as it is shown: the edit button, on together with delete outside an edit.
        Public Const TBBT_DESFAZER As CRToolBar80.crEnumTBBotoes = CRToolBar80.crEnumTBBotoes.crAlterar
        Public Const TBEST_ATIVADO As CRToolBar80.crEnumTBBotaoStatus = CRToolBar80.crEnumTBBotaoStatus.tpStatusEnabled
        Public Const TBEST_DESATIVADO As CRToolBar80.crEnumTBBotaoStatus = CRToolBar80.crEnumTBBotaoStatus.tpStatusDisabled
        ' The plain state: no message box icon or buttons, no error kind.
        Public Const CR_ESTADO0 As Integer = 0
    End Module

End Namespace
