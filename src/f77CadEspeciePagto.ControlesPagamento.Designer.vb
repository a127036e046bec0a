Partial Class f77CadEspeciePagto
    Inherits VBLibrary.VB6Form

    Public WithEvents txSiglaPagamento As VBLibrary.VB6TextBox
    Public WithEvents cmdPLst_003 As VBLibrary.VB6CommandButton
    Public WithEvents txSiglaAreaGeradora As VBLibrary.VB6TextBox
    Public WithEvents cmdPLst_002 As VBLibrary.VB6CommandButton
    Public WithEvents txCodFormaPagto As VBLibrary.VB6TextBox
    Public WithEvents Frame7 As VBLibrary.VB6Frame
    Public WithEvents chkUtilizaCalendario As VBLibrary.VB6CheckBox
    Public WithEvents Frame9 As VBLibrary.VB6Frame
    Public WithEvents opPagTitulo_000 As VBLibrary.VB6OptionButton
    Public WithEvents Frame8 As VBLibrary.VB6Frame
    Public WithEvents opSinalFlout_000 As VBLibrary.VB6OptionButton
    Public WithEvents txDiasFlout As VBLibrary.VB6TextBox
    Public WithEvents opDtPagamento_002 As VBLibrary.VB6OptionButton
    Public WithEvents opDtPagamento_000 As VBLibrary.VB6OptionButton
    Public WithEvents Label35 As VBLibrary.VB6Label
    Public WithEvents txCodStatus As VBLibrary.VB6TextBox
    Public WithEvents cmdPLst_010 As VBLibrary.VB6CommandButton
    Public WithEvents SSTab1_TabPage2 As System.Windows.Forms.TabPage
    Public WithEvents Frame12 As VBLibrary.VB6Frame
    Public WithEvents Frame15 As VBLibrary.VB6Frame
    Public WithEvents ckIdCaracFuncTipoSalar As VBLibrary.VB6CheckBox
    Public WithEvents ckIdCaracFuncTipoPessoa As VBLibrary.VB6CheckBox
    Public WithEvents ckIdCaracFuncCodReceb As VBLibrary.VB6CheckBox
    Public WithEvents ckIdCaracFuncCodMaoObra As VBLibrary.VB6CheckBox
    Public WithEvents Frame13 As VBLibrary.VB6Frame
    Public WithEvents lblAbrangencia As VBLibrary.VB6Label
    Public WithEvents Frame11 As VBLibrary.VB6Frame
    Public WithEvents lblNatureza As VBLibrary.VB6Label
    Public WithEvents Label40 As VBLibrary.VB6Label
    Public WithEvents Frame10 As VBLibrary.VB6Frame
    Public WithEvents cmdPLst_009 As VBLibrary.VB6CommandButton
    Public WithEvents txContaMestra As VBLibrary.VB6TextBox
    Public WithEvents txCodPlanoContas As VBLibrary.VB6TextBox
    Public WithEvents cmdPLst_008 As VBLibrary.VB6CommandButton
    Public WithEvents lblContaMestra As VBLibrary.VB6Label
    Public WithEvents Label37 As VBLibrary.VB6Label
    Public WithEvents Label32 As VBLibrary.VB6Label
    Public WithEvents lblPlanoContas As VBLibrary.VB6Label
    Public WithEvents SSTab1_TabPage3 As System.Windows.Forms.TabPage
    Public WithEvents picOK As VBLibrary.VB6PictureBox
    Public WithEvents grFolha As VBLibrary.VB6MSFlexGrid
    Public WithEvents CRTBAR1 As CRToolBar80.CRTBAR
    Public WithEvents lblDenomEspecie As VBLibrary.VB6Label
    Public WithEvents lblCodEspecie As VBLibrary.VB6Label
End Class
