Partial Class f77CadEspeciePagto
    Inherits VBLibrary.VB6Form
#Region "Windows Form Designer generated code "
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(f77CadEspeciePagto))
        Me.Picture1 = New VBLibrary.VB6PictureBox
        Me.lblTitulo = New VBLibrary.VB6Label
        Me.Label96 = New VBLibrary.VB6Label
        Me.grEspPg = New VBLibrary.VB6MSFlexGrid
        Me.PL1 = New CRPLst80.PL
        Me.SSTab1 = New VBLibrary.VB6SSTab
        Me.SSTab1_TabPage0 = New System.Windows.Forms.TabPage
        Me.Frame16 = New VBLibrary.VB6Frame
        Me.opAnexarArqDoc_000 = New VBLibrary.VB6OptionButton
        Me.opAnexarArqDoc_001 = New VBLibrary.VB6OptionButton
        Me.Frame14 = New VBLibrary.VB6Frame
        Me.txCodAutorizador = New VBLibrary.VB6TextBox
        Me.cmdPLst_001 = New VBLibrary.VB6CommandButton
        Me.Label23 = New VBLibrary.VB6Label
        Me.lblAutorizador = New VBLibrary.VB6Label
        Me.Frame6 = New VBLibrary.VB6Frame
        Me.txNroSeqTitulo = New VBLibrary.VB6TextBox
        Me.Label24 = New VBLibrary.VB6Label
        Me.Frame4 = New VBLibrary.VB6Frame
        Me.chkEmailUsr = New VBLibrary.VB6CheckBox
        Me.chkEmailAprov = New VBLibrary.VB6CheckBox
        Me.Frame3 = New VBLibrary.VB6Frame
        Me.frGerTituloHeaderGlobal = New VBLibrary.VB6Frame
        Me.cmdPLst_000 = New VBLibrary.VB6CommandButton
        Me.txCodFornecedor = New VBLibrary.VB6TextBox
        Me.opGerTituloHeaderGlobal_001 = New VBLibrary.VB6OptionButton
        Me.opGerTituloHeaderGlobal_000 = New VBLibrary.VB6OptionButton
        Me.lblFornecedor = New VBLibrary.VB6Label
        Me.Label22 = New VBLibrary.VB6Label
        Me.frGerTituloHeader = New VBLibrary.VB6Frame
        Me.opGerTituloHeader_003 = New VBLibrary.VB6OptionButton
        Me.opGerTituloHeader_002 = New VBLibrary.VB6OptionButton
        Me.opGerTituloHeader_001 = New VBLibrary.VB6OptionButton
        Me.opGerTituloHeader_000 = New VBLibrary.VB6OptionButton
        Me.opGerTitulo_001 = New VBLibrary.VB6OptionButton
        Me.opGerTitulo_000 = New VBLibrary.VB6OptionButton
        Me.chkDesabilitada = New VBLibrary.VB6CheckBox
        Me.txCodEspecie = New VBLibrary.VB6TextBox
        Me.txDenominacao = New VBLibrary.VB6TextBox
        Me.Label18 = New VBLibrary.VB6Label
        Me.Label17 = New VBLibrary.VB6Label
        Me.SSTab1_TabPage1 = New System.Windows.Forms.TabPage
        Me.lblNatDespesa = New VBLibrary.VB6Label
        Me.Label26 = New VBLibrary.VB6Label
        Me.lblMoeda = New VBLibrary.VB6Label
        Me.Label29 = New VBLibrary.VB6Label
        Me.lblSeriePagamento = New VBLibrary.VB6Label
        Me.Label31 = New VBLibrary.VB6Label
        Me.lblSiglaPagamento = New VBLibrary.VB6Label
        Me.Label33 = New VBLibrary.VB6Label
        Me.lblSiglaAreaGeradora = New VBLibrary.VB6Label
        Me.Label36 = New VBLibrary.VB6Label
        Me.lblFormaPagamento = New VBLibrary.VB6Label
        Me.Label38 = New VBLibrary.VB6Label
        Me.Label1 = New VBLibrary.VB6Label
        Me.lblStatus = New VBLibrary.VB6Label
        Me.cmdPLst_006 = New VBLibrary.VB6CommandButton
        Me.txNatDespesa = New VBLibrary.VB6TextBox
        Me.cmdPLst_007 = New VBLibrary.VB6CommandButton
        Me.txCodMoeda = New VBLibrary.VB6TextBox
        Me.cmdPLst_005 = New VBLibrary.VB6CommandButton
        Me.txSeriePagamento = New VBLibrary.VB6TextBox
        Me.cmdPLst_004 = New VBLibrary.VB6CommandButton
        Me.txSiglaPagamento = New VBLibrary.VB6TextBox
        Me.cmdPLst_003 = New VBLibrary.VB6CommandButton
        Me.txSiglaAreaGeradora = New VBLibrary.VB6TextBox
        Me.cmdPLst_002 = New VBLibrary.VB6CommandButton
        Me.txCodFormaPagto = New VBLibrary.VB6TextBox
        Me.Frame7 = New VBLibrary.VB6Frame
        Me.chkUtilizaCalendario = New VBLibrary.VB6CheckBox
        Me.Frame9 = New VBLibrary.VB6Frame
        Me.opPagTitulo_001 = New VBLibrary.VB6OptionButton
        Me.opPagTitulo_000 = New VBLibrary.VB6OptionButton
        Me.Frame8 = New VBLibrary.VB6Frame
        Me.opSinalFlout_001 = New VBLibrary.VB6OptionButton
        Me.opSinalFlout_000 = New VBLibrary.VB6OptionButton
        Me.txDiasFlout = New VBLibrary.VB6TextBox
        Me.opDtPagamento_003 = New VBLibrary.VB6OptionButton
        Me.opDtPagamento_002 = New VBLibrary.VB6OptionButton
        Me.opDtPagamento_001 = New VBLibrary.VB6OptionButton
        Me.opDtPagamento_000 = New VBLibrary.VB6OptionButton
        Me.Label35 = New VBLibrary.VB6Label
        Me.txCodStatus = New VBLibrary.VB6TextBox
        Me.cmdPLst_010 = New VBLibrary.VB6CommandButton
        Me.SSTab1_TabPage2 = New System.Windows.Forms.TabPage
        Me.Frame12 = New VBLibrary.VB6Frame
        Me.Frame15 = New VBLibrary.VB6Frame
        Me.ckIdCaracFuncTipoSalar = New VBLibrary.VB6CheckBox
        Me.ckIdCaracFuncTipoPessoa = New VBLibrary.VB6CheckBox
        Me.ckIdCaracFuncCodReceb = New VBLibrary.VB6CheckBox
        Me.ckIdCaracFuncCodMaoObra = New VBLibrary.VB6CheckBox
        Me.Frame13 = New VBLibrary.VB6Frame
        Me.lblAbrangencia = New VBLibrary.VB6Label
        Me.Frame11 = New VBLibrary.VB6Frame
        Me.lblNatureza = New VBLibrary.VB6Label
        Me.Label40 = New VBLibrary.VB6Label
        Me.Frame10 = New VBLibrary.VB6Frame
        Me.cmdPLst_009 = New VBLibrary.VB6CommandButton
        Me.txContaMestra = New VBLibrary.VB6TextBox
        Me.txCodPlanoContas = New VBLibrary.VB6TextBox
        Me.cmdPLst_008 = New VBLibrary.VB6CommandButton
        Me.lblContaMestra = New VBLibrary.VB6Label
        Me.Label37 = New VBLibrary.VB6Label
        Me.Label32 = New VBLibrary.VB6Label
        Me.lblPlanoContas = New VBLibrary.VB6Label
        Me.SSTab1_TabPage3 = New System.Windows.Forms.TabPage
        Me.picOK = New VBLibrary.VB6PictureBox
        Me.grFolha = New VBLibrary.VB6MSFlexGrid
        Me.CRTBAR1 = New CRToolBar80.CRTBAR
        Me.lblDenomEspecie = New VBLibrary.VB6Label
        Me.lblCodEspecie = New VBLibrary.VB6Label
        CType(Me.Picture1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Picture1.SuspendLayout()
        CType(Me.grEspPg, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PL1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SSTab1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SSTab1.SuspendLayout()
        Me.SSTab1_TabPage0.SuspendLayout()
        Me.Frame16.SuspendLayout()
        Me.Frame14.SuspendLayout()
        Me.Frame6.SuspendLayout()
        Me.Frame4.SuspendLayout()
        Me.Frame3.SuspendLayout()
        Me.frGerTituloHeaderGlobal.SuspendLayout()
        Me.frGerTituloHeader.SuspendLayout()
        Me.SSTab1_TabPage1.SuspendLayout()
        Me.Frame7.SuspendLayout()
        Me.Frame9.SuspendLayout()
        Me.Frame8.SuspendLayout()
        Me.SSTab1_TabPage2.SuspendLayout()
        Me.Frame12.SuspendLayout()
        Me.Frame15.SuspendLayout()
        Me.Frame13.SuspendLayout()
        Me.Frame11.SuspendLayout()
        Me.Frame10.SuspendLayout()
        Me.SSTab1_TabPage3.SuspendLayout()
        CType(Me.picOK, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grFolha, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CRTBAR1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Picture1
        '
        Me.Picture1.AutoSize = True
        Me.Picture1.BackColor = System.Drawing.SystemColors.Window
        Me.Picture1.BorderStyle = VBLibrary.VB6BorderStyleConstants.vbBSSingle
        Me.Picture1.Controls.Add(Me.lblTitulo)
        Me.Picture1.Controls.Add(Me.Label96)
        Me.Picture1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Picture1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Picture1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Picture1.Location = New System.Drawing.Point(0, 0)
        Me.Picture1.Name = "Picture1"
        Me.Picture1.Size = New System.Drawing.Size(957, 49)
        Me.Picture1.TabIndex = 22
        '
        'lblTitulo
        '
        Me.lblTitulo.AutoSize = True
        Me.lblTitulo.BackColor = System.Drawing.SystemColors.Control
        Me.lblTitulo.BackStyle = VBLibrary.VB6BackStyleConstants.vb6Transparent
        Me.lblTitulo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitulo.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblTitulo.Location = New System.Drawing.Point(8, 4)
        Me.lblTitulo.Name = "lblTitulo"
        Me.lblTitulo.Size = New System.Drawing.Size(215, 13)
        Me.lblTitulo.TabIndex = 23
        Me.lblTitulo.Text = "Cadastro de Espécies de Pagamento"
        '
        'Label96
        '
        Me.Label96.AutoSize = True
        Me.Label96.BackColor = System.Drawing.SystemColors.Control
        Me.Label96.BackStyle = VBLibrary.VB6BackStyleConstants.vb6Transparent
        Me.Label96.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label96.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label96.Location = New System.Drawing.Point(28, 24)
        Me.Label96.Name = "Label96"
        Me.Label96.Size = New System.Drawing.Size(403, 13)
        Me.Label96.TabIndex = 24
        Me.Label96.Text = "Inclusão e edição das espécies de pagamento que compõe a integração financeira."
        '
        'grEspPg
        '
        Me.grEspPg.AllowBigSelection = False
        Me.grEspPg.AllowUserResizing = VBLibrary.MSFlexGridLib.AllowUserResizeSettings.flexResizeColumns
        Me.grEspPg.Appearance = VBLibrary.MSFlexGridLib.AppearanceSettings.flexFlat
        Me.grEspPg.BackColorBkg = System.Drawing.Color.Empty
        Me.grEspPg.BackColorFixed = System.Drawing.Color.Empty
        Me.grEspPg.BackColorSel = System.Drawing.Color.Empty
        Me.grEspPg.BorderStyle = VBLibrary.MSFlexGridLib.BorderStyleSettings.flexBorderNone
        Me.grEspPg.FixedCols = 0
        Me.grEspPg.FocusRect = VBLibrary.MSFlexGridLib.FocusRectSettings.flexFocusHeavy
        Me.grEspPg.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grEspPg.ForeColorFixed = System.Drawing.Color.Empty
        Me.grEspPg.ForeColorSel = System.Drawing.Color.Empty
        Me.grEspPg.FormatString = Nothing
        Me.grEspPg.GridColor = System.Drawing.Color.Empty
        Me.grEspPg.GridColorFixed = System.Drawing.Color.Empty
        Me.grEspPg.GridLines = VBLibrary.MSFlexGridLib.GridLineSettings.flexGridNone
        Me.grEspPg.GridLinesFixed = VBLibrary.MSFlexGridLib.GridLineSettings.flexGridNone
        Me.grEspPg.GridLineWidth = CType(0, Short)
        Me.grEspPg.HighLight = VBLibrary.MSFlexGridLib.HighLightSettings.flexHighlightWithFocus
        Me.grEspPg.Location = New System.Drawing.Point(4, 112)
        Me.grEspPg.Name = "grEspPg"
        Me.grEspPg.Redraw = False
        Me.grEspPg.Rows = 3
        Me.grEspPg.ScrollBars = VBLibrary.MSFlexGridLib.ScrollBarsSettings.flexScrollBarVertical
        Me.grEspPg.SelectionMode = VBLibrary.MSFlexGridLib.SelectionModeSettings.flexSelectionByRow
        Me.grEspPg.Size = New System.Drawing.Size(427, 418)
        Me.grEspPg.TabIndex = 0
        Me.grEspPg.WordWrap = True
        '
        'PL1
        '
        Me.PL1.BackColor = System.Drawing.SystemColors.Control
        Me.PL1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PL1.InvisibleAtRuntime = True
        Me.PL1.KeyPreview = True
        Me.PL1.Location = New System.Drawing.Point(420, 508)
        Me.PL1.Name = "PL1"
        Me.PL1.Size = New System.Drawing.Size(22, 22)
        Me.PL1.TabIndex = 23
        '
        'SSTab1
        '
        Me.SSTab1.Controls.Add(Me.SSTab1_TabPage0)
        Me.SSTab1.Controls.Add(Me.SSTab1_TabPage1)
        Me.SSTab1.Controls.Add(Me.SSTab1_TabPage2)
        Me.SSTab1.Controls.Add(Me.SSTab1_TabPage3)
        Me.SSTab1.Enabled = False
        Me.SSTab1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SSTab1.ItemSize = New System.Drawing.Size(62, 20)
        Me.SSTab1.Location = New System.Drawing.Point(436, 92)
        Me.SSTab1.Multiline = True
        Me.SSTab1.Name = "SSTab1"
        Me.SSTab1.SelectedIndex = 0
        Me.SSTab1.ShowToolTips = True
        Me.SSTab1.Size = New System.Drawing.Size(516, 441)
        Me.SSTab1.SizeMode = System.Windows.Forms.TabSizeMode.FillToRight
        Me.SSTab1.Tab = CType(0, Short)
        Me.SSTab1.TabCaptionAlignment = System.Drawing.StringAlignment.Center
        Me.SSTab1.TabIndex = 1
        Me.SSTab1.TabMaxWidth = 0.0!
        '
        'SSTab1_TabPage0
        '
        Me.SSTab1_TabPage0.BackColor = System.Drawing.SystemColors.Control
        Me.SSTab1_TabPage0.Controls.Add(Me.Frame16)
        Me.SSTab1_TabPage0.Controls.Add(Me.Frame14)
        Me.SSTab1_TabPage0.Controls.Add(Me.Frame6)
        Me.SSTab1_TabPage0.Controls.Add(Me.Frame4)
        Me.SSTab1_TabPage0.Controls.Add(Me.Frame3)
        Me.SSTab1_TabPage0.Controls.Add(Me.chkDesabilitada)
        Me.SSTab1_TabPage0.Controls.Add(Me.txCodEspecie)
        Me.SSTab1_TabPage0.Controls.Add(Me.txDenominacao)
        Me.SSTab1_TabPage0.Controls.Add(Me.Label18)
        Me.SSTab1_TabPage0.Controls.Add(Me.Label17)
        Me.SSTab1_TabPage0.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SSTab1_TabPage0.Location = New System.Drawing.Point(4, 24)
        Me.SSTab1_TabPage0.Name = "SSTab1_TabPage0"
        Me.SSTab1_TabPage0.Size = New System.Drawing.Size(508, 413)
        Me.SSTab1_TabPage0.TabIndex = 0
        Me.SSTab1_TabPage0.Text = "Informações Gerais"
        '
        'Frame16
        '
        Me.Frame16.BackColor = System.Drawing.SystemColors.Control
        Me.Frame16.Controls.Add(Me.opAnexarArqDoc_000)
        Me.Frame16.Controls.Add(Me.opAnexarArqDoc_001)
        Me.Frame16.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Frame16.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame16.Location = New System.Drawing.Point(12, 42)
        Me.Frame16.Name = "Frame16"
        Me.Frame16.Size = New System.Drawing.Size(489, 36)
        Me.Frame16.TabIndex = 122
        Me.Frame16.TabStop = False
        Me.Frame16.Text = "Obrigatório Anexar Arquivo do Documento ao Pagamento?"
        '
        'opAnexarArqDoc_000
        '
        Me.opAnexarArqDoc_000.BackColor = System.Drawing.SystemColors.Control
        Me.opAnexarArqDoc_000.Checked = True
        Me.opAnexarArqDoc_000.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.opAnexarArqDoc_000.ForeColor = System.Drawing.SystemColors.ControlText
        Me.opAnexarArqDoc_000.Location = New System.Drawing.Point(96, 15)
        Me.opAnexarArqDoc_000.Name = "opAnexarArqDoc_000"
        Me.opAnexarArqDoc_000.Size = New System.Drawing.Size(58, 17)
        Me.opAnexarArqDoc_000.TabIndex = 124
        Me.opAnexarArqDoc_000.TabStop = True
        Me.opAnexarArqDoc_000.Text = "Não"
        Me.opAnexarArqDoc_000.UseVisualStyleBackColor = False
        '
        'opAnexarArqDoc_001
        '
        Me.opAnexarArqDoc_001.BackColor = System.Drawing.SystemColors.Control
        Me.opAnexarArqDoc_001.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.opAnexarArqDoc_001.ForeColor = System.Drawing.SystemColors.ControlText
        Me.opAnexarArqDoc_001.Location = New System.Drawing.Point(292, 15)
        Me.opAnexarArqDoc_001.Name = "opAnexarArqDoc_001"
        Me.opAnexarArqDoc_001.Size = New System.Drawing.Size(62, 17)
        Me.opAnexarArqDoc_001.TabIndex = 123
        Me.opAnexarArqDoc_001.TabStop = True
        Me.opAnexarArqDoc_001.Text = "Sim"
        Me.opAnexarArqDoc_001.UseVisualStyleBackColor = False
        '
        'Frame14
        '
        Me.Frame14.BackColor = System.Drawing.SystemColors.Control
        Me.Frame14.Controls.Add(Me.txCodAutorizador)
        Me.Frame14.Controls.Add(Me.cmdPLst_001)
        Me.Frame14.Controls.Add(Me.Label23)
        Me.Frame14.Controls.Add(Me.lblAutorizador)
        Me.Frame14.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Frame14.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame14.Location = New System.Drawing.Point(12, 320)
        Me.Frame14.Name = "Frame14"
        Me.Frame14.Size = New System.Drawing.Size(489, 51)
        Me.Frame14.TabIndex = 93
        Me.Frame14.TabStop = False
        '
        'txCodAutorizador
        '
        Me.txCodAutorizador.Enabled = False
        Me.txCodAutorizador.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txCodAutorizador.Location = New System.Drawing.Point(8, 24)
        Me.txCodAutorizador.Name = "txCodAutorizador"
        Me.txCodAutorizador.Size = New System.Drawing.Size(85, 20)
        Me.txCodAutorizador.TabIndex = 95
        '
        'cmdPLst_001
        '
        Me.cmdPLst_001.BackColor = System.Drawing.SystemColors.Control
        Me.cmdPLst_001.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdPLst_001.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdPLst_001.Location = New System.Drawing.Point(96, 23)
        Me.cmdPLst_001.Name = "cmdPLst_001"
        Me.cmdPLst_001.Picture = CType(resources.GetObject("cmdPLst_001.Picture"), System.Drawing.Image)
        Me.cmdPLst_001.Size = New System.Drawing.Size(24, 22)
        Me.cmdPLst_001.TabIndex = 94
        Me.cmdPLst_001.Text = "..."
        Me.cmdPLst_001.UseVisualStyleBackColor = False
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.BackColor = System.Drawing.SystemColors.Control
        Me.Label23.BackStyle = VBLibrary.VB6BackStyleConstants.vb6Transparent
        Me.Label23.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label23.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label23.Location = New System.Drawing.Point(8, 8)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(109, 13)
        Me.Label23.TabIndex = 14
        Me.Label23.Text = "Autorizador do Pagto."
        '
        'lblAutorizador
        '
        Me.lblAutorizador.BackColor = System.Drawing.SystemColors.Control
        Me.lblAutorizador.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAutorizador.ForeColor = System.Drawing.Color.Blue
        Me.lblAutorizador.Location = New System.Drawing.Point(124, 27)
        Me.lblAutorizador.Name = "lblAutorizador"
        Me.lblAutorizador.Size = New System.Drawing.Size(340, 15)
        Me.lblAutorizador.TabIndex = 96
        Me.lblAutorizador.Text = "lblAutorizador"
        '
        'Frame6
        '
        Me.Frame6.BackColor = System.Drawing.SystemColors.Control
        Me.Frame6.Controls.Add(Me.txNroSeqTitulo)
        Me.Frame6.Controls.Add(Me.Label24)
        Me.Frame6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Frame6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame6.Location = New System.Drawing.Point(12, 369)
        Me.Frame6.Name = "Frame6"
        Me.Frame6.Size = New System.Drawing.Size(489, 37)
        Me.Frame6.TabIndex = 37
        Me.Frame6.TabStop = False
        '
        'txNroSeqTitulo
        '
        Me.txNroSeqTitulo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txNroSeqTitulo.Location = New System.Drawing.Point(220, 12)
        Me.txNroSeqTitulo.Name = "txNroSeqTitulo"
        Me.txNroSeqTitulo.Size = New System.Drawing.Size(233, 20)
        Me.txNroSeqTitulo.TabIndex = 39
        Me.txNroSeqTitulo.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.BackColor = System.Drawing.SystemColors.Control
        Me.Label24.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label24.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label24.Location = New System.Drawing.Point(8, 15)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(209, 13)
        Me.Label24.TabIndex = 38
        Me.Label24.Text = "Início do Sequencial do Número do Título:"
        '
        'Frame4
        '
        Me.Frame4.BackColor = System.Drawing.SystemColors.Control
        Me.Frame4.Controls.Add(Me.chkEmailUsr)
        Me.Frame4.Controls.Add(Me.chkEmailAprov)
        Me.Frame4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Frame4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame4.Location = New System.Drawing.Point(12, 281)
        Me.Frame4.Name = "Frame4"
        Me.Frame4.Size = New System.Drawing.Size(489, 39)
        Me.Frame4.TabIndex = 34
        Me.Frame4.TabStop = False
        Me.Frame4.Text = "Envio de E-mail para:"
        '
        'chkEmailUsr
        '
        Me.chkEmailUsr.BackColor = System.Drawing.SystemColors.Control
        Me.chkEmailUsr.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkEmailUsr.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkEmailUsr.Location = New System.Drawing.Point(268, 17)
        Me.chkEmailUsr.Name = "chkEmailUsr"
        Me.chkEmailUsr.Size = New System.Drawing.Size(157, 17)
        Me.chkEmailUsr.TabIndex = 36
        Me.chkEmailUsr.Text = "Usuário do Humanus"
        Me.chkEmailUsr.UseVisualStyleBackColor = False
        '
        'chkEmailAprov
        '
        Me.chkEmailAprov.BackColor = System.Drawing.SystemColors.Control
        Me.chkEmailAprov.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkEmailAprov.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkEmailAprov.Location = New System.Drawing.Point(44, 17)
        Me.chkEmailAprov.Name = "chkEmailAprov"
        Me.chkEmailAprov.Size = New System.Drawing.Size(181, 17)
        Me.chkEmailAprov.TabIndex = 35
        Me.chkEmailAprov.Text = "Aprovador do Pagamento"
        Me.chkEmailAprov.UseVisualStyleBackColor = False
        '
        'Frame3
        '
        Me.Frame3.BackColor = System.Drawing.SystemColors.Control
        Me.Frame3.Controls.Add(Me.frGerTituloHeaderGlobal)
        Me.Frame3.Controls.Add(Me.frGerTituloHeader)
        Me.Frame3.Controls.Add(Me.opGerTitulo_001)
        Me.Frame3.Controls.Add(Me.opGerTitulo_000)
        Me.Frame3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Frame3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame3.Location = New System.Drawing.Point(12, 80)
        Me.Frame3.Name = "Frame3"
        Me.Frame3.Size = New System.Drawing.Size(489, 198)
        Me.Frame3.TabIndex = 31
        Me.Frame3.TabStop = False
        Me.Frame3.Text = "Geração do Título"
        '
        'frGerTituloHeaderGlobal
        '
        Me.frGerTituloHeaderGlobal.BackColor = System.Drawing.SystemColors.Control
        Me.frGerTituloHeaderGlobal.Controls.Add(Me.cmdPLst_000)
        Me.frGerTituloHeaderGlobal.Controls.Add(Me.txCodFornecedor)
        Me.frGerTituloHeaderGlobal.Controls.Add(Me.opGerTituloHeaderGlobal_001)
        Me.frGerTituloHeaderGlobal.Controls.Add(Me.opGerTituloHeaderGlobal_000)
        Me.frGerTituloHeaderGlobal.Controls.Add(Me.lblFornecedor)
        Me.frGerTituloHeaderGlobal.Controls.Add(Me.Label22)
        Me.frGerTituloHeaderGlobal.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.frGerTituloHeaderGlobal.ForeColor = System.Drawing.SystemColors.ControlText
        Me.frGerTituloHeaderGlobal.Location = New System.Drawing.Point(92, 101)
        Me.frGerTituloHeaderGlobal.Name = "frGerTituloHeaderGlobal"
        Me.frGerTituloHeaderGlobal.Size = New System.Drawing.Size(390, 91)
        Me.frGerTituloHeaderGlobal.TabIndex = 115
        Me.frGerTituloHeaderGlobal.TabStop = False
        Me.frGerTituloHeaderGlobal.Text = "Título Global"
        '
        'cmdPLst_000
        '
        Me.cmdPLst_000.BackColor = System.Drawing.SystemColors.Control
        Me.cmdPLst_000.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdPLst_000.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdPLst_000.Location = New System.Drawing.Point(137, 63)
        Me.cmdPLst_000.Name = "cmdPLst_000"
        Me.cmdPLst_000.Picture = CType(resources.GetObject("cmdPLst_000.Picture"), System.Drawing.Image)
        Me.cmdPLst_000.Size = New System.Drawing.Size(24, 22)
        Me.cmdPLst_000.TabIndex = 120
        Me.cmdPLst_000.Text = "..."
        Me.cmdPLst_000.UseVisualStyleBackColor = False
        '
        'txCodFornecedor
        '
        Me.txCodFornecedor.Enabled = False
        Me.txCodFornecedor.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txCodFornecedor.Location = New System.Drawing.Point(8, 64)
        Me.txCodFornecedor.Name = "txCodFornecedor"
        Me.txCodFornecedor.Size = New System.Drawing.Size(125, 20)
        Me.txCodFornecedor.TabIndex = 119
        '
        'opGerTituloHeaderGlobal_001
        '
        Me.opGerTituloHeaderGlobal_001.BackColor = System.Drawing.SystemColors.Control
        Me.opGerTituloHeaderGlobal_001.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.opGerTituloHeaderGlobal_001.ForeColor = System.Drawing.SystemColors.ControlText
        Me.opGerTituloHeaderGlobal_001.Location = New System.Drawing.Point(8, 32)
        Me.opGerTituloHeaderGlobal_001.Name = "opGerTituloHeaderGlobal_001"
        Me.opGerTituloHeaderGlobal_001.Size = New System.Drawing.Size(336, 16)
        Me.opGerTituloHeaderGlobal_001.TabIndex = 117
        Me.opGerTituloHeaderGlobal_001.TabStop = True
        Me.opGerTituloHeaderGlobal_001.Text = "Empresa/Filial/Código Patrimônio Afetação/Vencimento"
        Me.opGerTituloHeaderGlobal_001.UseVisualStyleBackColor = False
        '
        'opGerTituloHeaderGlobal_000
        '
        Me.opGerTituloHeaderGlobal_000.BackColor = System.Drawing.SystemColors.Control
        Me.opGerTituloHeaderGlobal_000.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.opGerTituloHeaderGlobal_000.ForeColor = System.Drawing.SystemColors.ControlText
        Me.opGerTituloHeaderGlobal_000.Location = New System.Drawing.Point(8, 14)
        Me.opGerTituloHeaderGlobal_000.Name = "opGerTituloHeaderGlobal_000"
        Me.opGerTituloHeaderGlobal_000.Size = New System.Drawing.Size(336, 16)
        Me.opGerTituloHeaderGlobal_000.TabIndex = 116
        Me.opGerTituloHeaderGlobal_000.TabStop = True
        Me.opGerTituloHeaderGlobal_000.Text = "Empresa/Código Patrimônio Afetação/Vencimento"
        Me.opGerTituloHeaderGlobal_000.UseVisualStyleBackColor = False
        '
        'lblFornecedor
        '
        Me.lblFornecedor.BackColor = System.Drawing.SystemColors.Control
        Me.lblFornecedor.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFornecedor.ForeColor = System.Drawing.Color.Blue
        Me.lblFornecedor.Location = New System.Drawing.Point(162, 68)
        Me.lblFornecedor.Name = "lblFornecedor"
        Me.lblFornecedor.Size = New System.Drawing.Size(200, 13)
        Me.lblFornecedor.TabIndex = 121
        Me.lblFornecedor.Text = "lblFornecedor"
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.BackColor = System.Drawing.SystemColors.Control
        Me.Label22.BackStyle = VBLibrary.VB6BackStyleConstants.vb6Transparent
        Me.Label22.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label22.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label22.Location = New System.Drawing.Point(5, 48)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(61, 13)
        Me.Label22.TabIndex = 118
        Me.Label22.Text = "Fornecedor"
        '
        'frGerTituloHeader
        '
        Me.frGerTituloHeader.BackColor = System.Drawing.SystemColors.Control
        Me.frGerTituloHeader.Controls.Add(Me.opGerTituloHeader_003)
        Me.frGerTituloHeader.Controls.Add(Me.opGerTituloHeader_002)
        Me.frGerTituloHeader.Controls.Add(Me.opGerTituloHeader_001)
        Me.frGerTituloHeader.Controls.Add(Me.opGerTituloHeader_000)
        Me.frGerTituloHeader.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.frGerTituloHeader.ForeColor = System.Drawing.SystemColors.ControlText
        Me.frGerTituloHeader.Location = New System.Drawing.Point(92, 11)
        Me.frGerTituloHeader.Name = "frGerTituloHeader"
        Me.frGerTituloHeader.Size = New System.Drawing.Size(390, 87)
        Me.frGerTituloHeader.TabIndex = 110
        Me.frGerTituloHeader.TabStop = False
        Me.frGerTituloHeader.Text = "Título Individual"
        '
        'opGerTituloHeader_003
        '
        Me.opGerTituloHeader_003.BackColor = System.Drawing.SystemColors.Control
        Me.opGerTituloHeader_003.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.opGerTituloHeader_003.ForeColor = System.Drawing.SystemColors.ControlText
        Me.opGerTituloHeader_003.Location = New System.Drawing.Point(8, 66)
        Me.opGerTituloHeader_003.Name = "opGerTituloHeader_003"
        Me.opGerTituloHeader_003.Size = New System.Drawing.Size(379, 17)
        Me.opGerTituloHeader_003.TabIndex = 114
        Me.opGerTituloHeader_003.TabStop = True
        Me.opGerTituloHeader_003.Text = "Header (Título) e Detalhe por Empresa/Filial/Cód.Patr.Afetação/Venc."
        Me.ToolTip1.SetToolTip(Me.opGerTituloHeader_003, "Geração do header (título) para cada registro individual (registro detalhe por emp" & _
                "resa/filial/cód. patr. afetação/vencimento).")
        Me.opGerTituloHeader_003.UseVisualStyleBackColor = False
        '
        'opGerTituloHeader_002
        '
        Me.opGerTituloHeader_002.BackColor = System.Drawing.SystemColors.Control
        Me.opGerTituloHeader_002.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.opGerTituloHeader_002.ForeColor = System.Drawing.SystemColors.ControlText
        Me.opGerTituloHeader_002.Location = New System.Drawing.Point(8, 48)
        Me.opGerTituloHeader_002.Name = "opGerTituloHeader_002"
        Me.opGerTituloHeader_002.Size = New System.Drawing.Size(378, 17)
        Me.opGerTituloHeader_002.TabIndex = 113
        Me.opGerTituloHeader_002.TabStop = True
        Me.opGerTituloHeader_002.Text = "Header (Título) por Empresa/Filial/Cód.Patr.Afetação/Vencimento"
        Me.opGerTituloHeader_002.UseVisualStyleBackColor = False
        '
        'opGerTituloHeader_001
        '
        Me.opGerTituloHeader_001.BackColor = System.Drawing.SystemColors.Control
        Me.opGerTituloHeader_001.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.opGerTituloHeader_001.ForeColor = System.Drawing.SystemColors.ControlText
        Me.opGerTituloHeader_001.Location = New System.Drawing.Point(8, 31)
        Me.opGerTituloHeader_001.Name = "opGerTituloHeader_001"
        Me.opGerTituloHeader_001.Size = New System.Drawing.Size(378, 17)
        Me.opGerTituloHeader_001.TabIndex = 112
        Me.opGerTituloHeader_001.TabStop = True
        Me.opGerTituloHeader_001.Text = "Header (Título) para cada Registro Individual (registro detalhe)"
        Me.opGerTituloHeader_001.UseVisualStyleBackColor = False
        '
        'opGerTituloHeader_000
        '
        Me.opGerTituloHeader_000.BackColor = System.Drawing.SystemColors.Control
        Me.opGerTituloHeader_000.Checked = True
        Me.opGerTituloHeader_000.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.opGerTituloHeader_000.ForeColor = System.Drawing.SystemColors.ControlText
        Me.opGerTituloHeader_000.Location = New System.Drawing.Point(8, 15)
        Me.opGerTituloHeader_000.Name = "opGerTituloHeader_000"
        Me.opGerTituloHeader_000.Size = New System.Drawing.Size(379, 17)
        Me.opGerTituloHeader_000.TabIndex = 111
        Me.opGerTituloHeader_000.TabStop = True
        Me.opGerTituloHeader_000.Text = "Header (Título) por Empresa/Cód.Patr.Afetação/Vencimento"
        Me.opGerTituloHeader_000.UseVisualStyleBackColor = False
        '
        'opGerTitulo_001
        '
        Me.opGerTitulo_001.BackColor = System.Drawing.SystemColors.Control
        Me.opGerTitulo_001.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.opGerTitulo_001.ForeColor = System.Drawing.SystemColors.ControlText
        Me.opGerTitulo_001.Location = New System.Drawing.Point(7, 104)
        Me.opGerTitulo_001.Name = "opGerTitulo_001"
        Me.opGerTitulo_001.Size = New System.Drawing.Size(71, 19)
        Me.opGerTitulo_001.TabIndex = 33
        Me.opGerTitulo_001.TabStop = True
        Me.opGerTitulo_001.Text = "Global "
        Me.opGerTitulo_001.UseVisualStyleBackColor = False
        '
        'opGerTitulo_000
        '
        Me.opGerTitulo_000.BackColor = System.Drawing.SystemColors.Control
        Me.opGerTitulo_000.Checked = True
        Me.opGerTitulo_000.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.opGerTitulo_000.ForeColor = System.Drawing.SystemColors.ControlText
        Me.opGerTitulo_000.Location = New System.Drawing.Point(7, 20)
        Me.opGerTitulo_000.Name = "opGerTitulo_000"
        Me.opGerTitulo_000.Size = New System.Drawing.Size(73, 17)
        Me.opGerTitulo_000.TabIndex = 32
        Me.opGerTitulo_000.TabStop = True
        Me.opGerTitulo_000.Text = "Individual"
        Me.opGerTitulo_000.UseVisualStyleBackColor = False
        '
        'chkDesabilitada
        '
        Me.chkDesabilitada.BackColor = System.Drawing.SystemColors.Control
        Me.chkDesabilitada.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkDesabilitada.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkDesabilitada.Location = New System.Drawing.Point(396, 3)
        Me.chkDesabilitada.Name = "chkDesabilitada"
        Me.chkDesabilitada.Size = New System.Drawing.Size(85, 17)
        Me.chkDesabilitada.TabIndex = 30
        Me.chkDesabilitada.Text = "Desabilitado"
        Me.chkDesabilitada.UseVisualStyleBackColor = False
        '
        'txCodEspecie
        '
        Me.txCodEspecie.Enabled = False
        Me.txCodEspecie.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txCodEspecie.Location = New System.Drawing.Point(12, 21)
        Me.txCodEspecie.MaxLength = 4
        Me.txCodEspecie.Name = "txCodEspecie"
        Me.txCodEspecie.Size = New System.Drawing.Size(83, 20)
        Me.txCodEspecie.TabIndex = 27
        '
        'txDenominacao
        '
        Me.txDenominacao.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txDenominacao.Location = New System.Drawing.Point(112, 21)
        Me.txDenominacao.MaxLength = 70
        Me.txDenominacao.Name = "txDenominacao"
        Me.txDenominacao.Size = New System.Drawing.Size(369, 20)
        Me.txDenominacao.TabIndex = 26
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.BackColor = System.Drawing.SystemColors.Control
        Me.Label18.BackStyle = VBLibrary.VB6BackStyleConstants.vb6Transparent
        Me.Label18.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label18.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label18.Location = New System.Drawing.Point(109, 5)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(73, 13)
        Me.Label18.TabIndex = 29
        Me.Label18.Text = "Denominação"
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.BackColor = System.Drawing.SystemColors.Control
        Me.Label17.BackStyle = VBLibrary.VB6BackStyleConstants.vb6Transparent
        Me.Label17.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label17.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label17.Location = New System.Drawing.Point(9, 5)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(81, 13)
        Me.Label17.TabIndex = 28
        Me.Label17.Text = "Código Espécie"
        '
        'SSTab1_TabPage1
        '
        Me.SSTab1_TabPage1.BackColor = System.Drawing.SystemColors.Control
        Me.SSTab1_TabPage1.Controls.Add(Me.lblNatDespesa)
        Me.SSTab1_TabPage1.Controls.Add(Me.Label26)
        Me.SSTab1_TabPage1.Controls.Add(Me.lblMoeda)
        Me.SSTab1_TabPage1.Controls.Add(Me.Label29)
        Me.SSTab1_TabPage1.Controls.Add(Me.lblSeriePagamento)
        Me.SSTab1_TabPage1.Controls.Add(Me.Label31)
        Me.SSTab1_TabPage1.Controls.Add(Me.lblSiglaPagamento)
        Me.SSTab1_TabPage1.Controls.Add(Me.Label33)
        Me.SSTab1_TabPage1.Controls.Add(Me.lblSiglaAreaGeradora)
        Me.SSTab1_TabPage1.Controls.Add(Me.Label36)
        Me.SSTab1_TabPage1.Controls.Add(Me.lblFormaPagamento)
        Me.SSTab1_TabPage1.Controls.Add(Me.Label38)
        Me.SSTab1_TabPage1.Controls.Add(Me.Label1)
        Me.SSTab1_TabPage1.Controls.Add(Me.lblStatus)
        Me.SSTab1_TabPage1.Controls.Add(Me.cmdPLst_006)
        Me.SSTab1_TabPage1.Controls.Add(Me.txNatDespesa)
        Me.SSTab1_TabPage1.Controls.Add(Me.cmdPLst_007)
        Me.SSTab1_TabPage1.Controls.Add(Me.txCodMoeda)
        Me.SSTab1_TabPage1.Controls.Add(Me.cmdPLst_005)
        Me.SSTab1_TabPage1.Controls.Add(Me.txSeriePagamento)
        Me.SSTab1_TabPage1.Controls.Add(Me.cmdPLst_004)
        Me.SSTab1_TabPage1.Controls.Add(Me.txSiglaPagamento)
        Me.SSTab1_TabPage1.Controls.Add(Me.cmdPLst_003)
        Me.SSTab1_TabPage1.Controls.Add(Me.txSiglaAreaGeradora)
        Me.SSTab1_TabPage1.Controls.Add(Me.cmdPLst_002)
        Me.SSTab1_TabPage1.Controls.Add(Me.txCodFormaPagto)
        Me.SSTab1_TabPage1.Controls.Add(Me.Frame7)
        Me.SSTab1_TabPage1.Controls.Add(Me.txCodStatus)
        Me.SSTab1_TabPage1.Controls.Add(Me.cmdPLst_010)
        Me.SSTab1_TabPage1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SSTab1_TabPage1.Location = New System.Drawing.Point(4, 24)
        Me.SSTab1_TabPage1.Name = "SSTab1_TabPage1"
        Me.SSTab1_TabPage1.Size = New System.Drawing.Size(508, 413)
        Me.SSTab1_TabPage1.TabIndex = 1
        Me.SSTab1_TabPage1.Text = "Dados Financeiros"
        '
        'lblNatDespesa
        '
        Me.lblNatDespesa.BackColor = System.Drawing.SystemColors.Control
        Me.lblNatDespesa.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNatDespesa.ForeColor = System.Drawing.Color.Blue
        Me.lblNatDespesa.Location = New System.Drawing.Point(133, 192)
        Me.lblNatDespesa.Name = "lblNatDespesa"
        Me.lblNatDespesa.Size = New System.Drawing.Size(366, 13)
        Me.lblNatDespesa.TabIndex = 42
        Me.lblNatDespesa.Text = "lblNatDespesa"
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.BackColor = System.Drawing.SystemColors.Control
        Me.Label26.BackStyle = VBLibrary.VB6BackStyleConstants.vb6Transparent
        Me.Label26.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label26.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label26.Location = New System.Drawing.Point(8, 171)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(110, 13)
        Me.Label26.TabIndex = 43
        Me.Label26.Text = "Natureza da Despesa"
        '
        'lblMoeda
        '
        Me.lblMoeda.BackColor = System.Drawing.SystemColors.Control
        Me.lblMoeda.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMoeda.ForeColor = System.Drawing.Color.Blue
        Me.lblMoeda.Location = New System.Drawing.Point(133, 233)
        Me.lblMoeda.Name = "lblMoeda"
        Me.lblMoeda.Size = New System.Drawing.Size(367, 13)
        Me.lblMoeda.TabIndex = 46
        Me.lblMoeda.Text = "lblMoeda"
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.BackColor = System.Drawing.SystemColors.Control
        Me.Label29.BackStyle = VBLibrary.VB6BackStyleConstants.vb6Transparent
        Me.Label29.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label29.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label29.Location = New System.Drawing.Point(9, 211)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(40, 13)
        Me.Label29.TabIndex = 47
        Me.Label29.Text = "Moeda"
        '
        'lblSeriePagamento
        '
        Me.lblSeriePagamento.BackColor = System.Drawing.SystemColors.Control
        Me.lblSeriePagamento.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSeriePagamento.ForeColor = System.Drawing.Color.Blue
        Me.lblSeriePagamento.Location = New System.Drawing.Point(132, 152)
        Me.lblSeriePagamento.Name = "lblSeriePagamento"
        Me.lblSeriePagamento.Size = New System.Drawing.Size(366, 13)
        Me.lblSeriePagamento.TabIndex = 50
        Me.lblSeriePagamento.Text = "lblSeriePagamento"
        '
        'Label31
        '
        Me.Label31.AutoSize = True
        Me.Label31.BackColor = System.Drawing.SystemColors.Control
        Me.Label31.BackStyle = VBLibrary.VB6BackStyleConstants.vb6Transparent
        Me.Label31.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label31.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label31.Location = New System.Drawing.Point(9, 128)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(103, 13)
        Me.Label31.TabIndex = 51
        Me.Label31.Text = "Série do Pagamento"
        '
        'lblSiglaPagamento
        '
        Me.lblSiglaPagamento.BackColor = System.Drawing.SystemColors.Control
        Me.lblSiglaPagamento.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSiglaPagamento.ForeColor = System.Drawing.Color.Blue
        Me.lblSiglaPagamento.Location = New System.Drawing.Point(132, 107)
        Me.lblSiglaPagamento.Name = "lblSiglaPagamento"
        Me.lblSiglaPagamento.Size = New System.Drawing.Size(368, 13)
        Me.lblSiglaPagamento.TabIndex = 54
        Me.lblSiglaPagamento.Text = "lblSiglaPagamento"
        '
        'Label33
        '
        Me.Label33.AutoSize = True
        Me.Label33.BackColor = System.Drawing.SystemColors.Control
        Me.Label33.BackStyle = VBLibrary.VB6BackStyleConstants.vb6Transparent
        Me.Label33.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label33.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label33.Location = New System.Drawing.Point(9, 87)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(102, 13)
        Me.Label33.TabIndex = 55
        Me.Label33.Text = "Sigla do Pagamento"
        '
        'lblSiglaAreaGeradora
        '
        Me.lblSiglaAreaGeradora.BackColor = System.Drawing.SystemColors.Control
        Me.lblSiglaAreaGeradora.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSiglaAreaGeradora.ForeColor = System.Drawing.Color.Blue
        Me.lblSiglaAreaGeradora.Location = New System.Drawing.Point(132, 68)
        Me.lblSiglaAreaGeradora.Name = "lblSiglaAreaGeradora"
        Me.lblSiglaAreaGeradora.Size = New System.Drawing.Size(366, 13)
        Me.lblSiglaAreaGeradora.TabIndex = 58
        Me.lblSiglaAreaGeradora.Text = "lblSiglaAreaGeradora"
        '
        'Label36
        '
        Me.Label36.AutoSize = True
        Me.Label36.BackColor = System.Drawing.SystemColors.Control
        Me.Label36.BackStyle = VBLibrary.VB6BackStyleConstants.vb6Transparent
        Me.Label36.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label36.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label36.Location = New System.Drawing.Point(9, 47)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(117, 13)
        Me.Label36.TabIndex = 59
        Me.Label36.Text = "Sigla da Área Geradora"
        '
        'lblFormaPagamento
        '
        Me.lblFormaPagamento.BackColor = System.Drawing.SystemColors.Control
        Me.lblFormaPagamento.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFormaPagamento.ForeColor = System.Drawing.Color.Blue
        Me.lblFormaPagamento.Location = New System.Drawing.Point(132, 28)
        Me.lblFormaPagamento.Name = "lblFormaPagamento"
        Me.lblFormaPagamento.Size = New System.Drawing.Size(367, 13)
        Me.lblFormaPagamento.TabIndex = 62
        Me.lblFormaPagamento.Text = "lblFormaPagamento"
        '
        'Label38
        '
        Me.Label38.AutoSize = True
        Me.Label38.BackColor = System.Drawing.SystemColors.Control
        Me.Label38.BackStyle = VBLibrary.VB6BackStyleConstants.vb6Transparent
        Me.Label38.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label38.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label38.Location = New System.Drawing.Point(9, 7)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(108, 13)
        Me.Label38.TabIndex = 63
        Me.Label38.Text = "Forma de Pagamento"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.SystemColors.Control
        Me.Label1.BackStyle = VBLibrary.VB6BackStyleConstants.vb6Transparent
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(9, 253)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(109, 13)
        Me.Label1.TabIndex = 107
        Me.Label1.Text = "Status do Pagamento"
        '
        'lblStatus
        '
        Me.lblStatus.BackColor = System.Drawing.SystemColors.Control
        Me.lblStatus.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblStatus.ForeColor = System.Drawing.Color.Blue
        Me.lblStatus.Location = New System.Drawing.Point(133, 275)
        Me.lblStatus.Name = "lblStatus"
        Me.lblStatus.Size = New System.Drawing.Size(368, 13)
        Me.lblStatus.TabIndex = 108
        Me.lblStatus.Text = "lblStatus"
        '
        'cmdPLst_006
        '
        Me.cmdPLst_006.BackColor = System.Drawing.SystemColors.Control
        Me.cmdPLst_006.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdPLst_006.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdPLst_006.Location = New System.Drawing.Point(102, 190)
        Me.cmdPLst_006.Name = "cmdPLst_006"
        Me.cmdPLst_006.Picture = CType(resources.GetObject("cmdPLst_006.Picture"), System.Drawing.Image)
        Me.cmdPLst_006.Size = New System.Drawing.Size(24, 22)
        Me.cmdPLst_006.TabIndex = 40
        Me.cmdPLst_006.Text = "..."
        Me.cmdPLst_006.UseVisualStyleBackColor = False
        '
        'txNatDespesa
        '
        Me.txNatDespesa.Enabled = False
        Me.txNatDespesa.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txNatDespesa.Location = New System.Drawing.Point(11, 190)
        Me.txNatDespesa.Name = "txNatDespesa"
        Me.txNatDespesa.Size = New System.Drawing.Size(89, 20)
        Me.txNatDespesa.TabIndex = 41
        '
        'cmdPLst_007
        '
        Me.cmdPLst_007.BackColor = System.Drawing.SystemColors.Control
        Me.cmdPLst_007.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdPLst_007.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdPLst_007.Location = New System.Drawing.Point(102, 230)
        Me.cmdPLst_007.Name = "cmdPLst_007"
        Me.cmdPLst_007.Picture = CType(resources.GetObject("cmdPLst_007.Picture"), System.Drawing.Image)
        Me.cmdPLst_007.Size = New System.Drawing.Size(24, 22)
        Me.cmdPLst_007.TabIndex = 44
        Me.cmdPLst_007.Text = "..."
        Me.cmdPLst_007.UseVisualStyleBackColor = False
        '
        'txCodMoeda
        '
        Me.txCodMoeda.Enabled = False
        Me.txCodMoeda.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txCodMoeda.Location = New System.Drawing.Point(12, 230)
        Me.txCodMoeda.Name = "txCodMoeda"
        Me.txCodMoeda.Size = New System.Drawing.Size(89, 20)
        Me.txCodMoeda.TabIndex = 45
        '
        'cmdPLst_005
        '
        Me.cmdPLst_005.BackColor = System.Drawing.SystemColors.Control
        Me.cmdPLst_005.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdPLst_005.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdPLst_005.Location = New System.Drawing.Point(102, 145)
        Me.cmdPLst_005.Name = "cmdPLst_005"
        Me.cmdPLst_005.Picture = CType(resources.GetObject("cmdPLst_005.Picture"), System.Drawing.Image)
        Me.cmdPLst_005.Size = New System.Drawing.Size(24, 22)
        Me.cmdPLst_005.TabIndex = 48
        Me.cmdPLst_005.Text = "..."
        Me.cmdPLst_005.UseVisualStyleBackColor = False
        '
        'txSeriePagamento
        '
        Me.txSeriePagamento.Enabled = False
        Me.txSeriePagamento.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txSeriePagamento.Location = New System.Drawing.Point(12, 147)
        Me.txSeriePagamento.Name = "txSeriePagamento"
        Me.txSeriePagamento.Size = New System.Drawing.Size(89, 20)
        Me.txSeriePagamento.TabIndex = 49
        '
        'cmdPLst_004
        '
        Me.cmdPLst_004.BackColor = System.Drawing.SystemColors.Control
        Me.cmdPLst_004.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdPLst_004.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdPLst_004.Location = New System.Drawing.Point(102, 104)
        Me.cmdPLst_004.Name = "cmdPLst_004"
        Me.cmdPLst_004.Picture = CType(resources.GetObject("cmdPLst_004.Picture"), System.Drawing.Image)
        Me.cmdPLst_004.Size = New System.Drawing.Size(24, 22)
        Me.cmdPLst_004.TabIndex = 52
        Me.cmdPLst_004.Text = "..."
        Me.cmdPLst_004.UseVisualStyleBackColor = False
        '
        'txSiglaPagamento
        '
        Me.txSiglaPagamento.Enabled = False
        Me.txSiglaPagamento.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txSiglaPagamento.Location = New System.Drawing.Point(12, 104)
        Me.txSiglaPagamento.Name = "txSiglaPagamento"
        Me.txSiglaPagamento.Size = New System.Drawing.Size(89, 20)
        Me.txSiglaPagamento.TabIndex = 53
        '
        'cmdPLst_003
        '
        Me.cmdPLst_003.BackColor = System.Drawing.SystemColors.Control
        Me.cmdPLst_003.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdPLst_003.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdPLst_003.Location = New System.Drawing.Point(102, 63)
        Me.cmdPLst_003.Name = "cmdPLst_003"
        Me.cmdPLst_003.Picture = CType(resources.GetObject("cmdPLst_003.Picture"), System.Drawing.Image)
        Me.cmdPLst_003.Size = New System.Drawing.Size(24, 22)
        Me.cmdPLst_003.TabIndex = 56
        Me.cmdPLst_003.Text = "..."
        Me.cmdPLst_003.UseVisualStyleBackColor = False
        '
        'txSiglaAreaGeradora
        '
        Me.txSiglaAreaGeradora.Enabled = False
        Me.txSiglaAreaGeradora.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txSiglaAreaGeradora.Location = New System.Drawing.Point(12, 64)
        Me.txSiglaAreaGeradora.Name = "txSiglaAreaGeradora"
        Me.txSiglaAreaGeradora.Size = New System.Drawing.Size(89, 20)
        Me.txSiglaAreaGeradora.TabIndex = 57
        '
        'cmdPLst_002
        '
        Me.cmdPLst_002.BackColor = System.Drawing.SystemColors.Control
        Me.cmdPLst_002.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdPLst_002.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdPLst_002.Location = New System.Drawing.Point(102, 24)
        Me.cmdPLst_002.Name = "cmdPLst_002"
        Me.cmdPLst_002.Picture = CType(resources.GetObject("cmdPLst_002.Picture"), System.Drawing.Image)
        Me.cmdPLst_002.Size = New System.Drawing.Size(24, 22)
        Me.cmdPLst_002.TabIndex = 60
        Me.cmdPLst_002.Text = "..."
        Me.cmdPLst_002.UseVisualStyleBackColor = False
        '
        'txCodFormaPagto
        '
        Me.txCodFormaPagto.Enabled = False
        Me.txCodFormaPagto.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txCodFormaPagto.Location = New System.Drawing.Point(12, 24)
        Me.txCodFormaPagto.Name = "txCodFormaPagto"
        Me.txCodFormaPagto.Size = New System.Drawing.Size(89, 20)
        Me.txCodFormaPagto.TabIndex = 61
        '
        'Frame7
        '
        Me.Frame7.BackColor = System.Drawing.SystemColors.Control
        Me.Frame7.Controls.Add(Me.chkUtilizaCalendario)
        Me.Frame7.Controls.Add(Me.Frame9)
        Me.Frame7.Controls.Add(Me.Frame8)
        Me.Frame7.Controls.Add(Me.txDiasFlout)
        Me.Frame7.Controls.Add(Me.opDtPagamento_003)
        Me.Frame7.Controls.Add(Me.opDtPagamento_002)
        Me.Frame7.Controls.Add(Me.opDtPagamento_001)
        Me.Frame7.Controls.Add(Me.opDtPagamento_000)
        Me.Frame7.Controls.Add(Me.Label35)
        Me.Frame7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Frame7.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame7.Location = New System.Drawing.Point(12, 296)
        Me.Frame7.Name = "Frame7"
        Me.Frame7.Size = New System.Drawing.Size(473, 112)
        Me.Frame7.TabIndex = 64
        Me.Frame7.TabStop = False
        Me.Frame7.Text = "Flout de Geração da Data do Título a Pagar"
        '
        'chkUtilizaCalendario
        '
        Me.chkUtilizaCalendario.BackColor = System.Drawing.SystemColors.Control
        Me.chkUtilizaCalendario.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkUtilizaCalendario.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkUtilizaCalendario.Location = New System.Drawing.Point(10, 39)
        Me.chkUtilizaCalendario.Name = "chkUtilizaCalendario"
        Me.chkUtilizaCalendario.Size = New System.Drawing.Size(170, 30)
        Me.chkUtilizaCalendario.TabIndex = 109
        Me.chkUtilizaCalendario.Text = "Utiliza Calendário para ajustar data de vencimento."
        Me.chkUtilizaCalendario.UseVisualStyleBackColor = False
        '
        'Frame9
        '
        Me.Frame9.BackColor = System.Drawing.SystemColors.Control
        Me.Frame9.Controls.Add(Me.opPagTitulo_001)
        Me.Frame9.Controls.Add(Me.opPagTitulo_000)
        Me.Frame9.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Frame9.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame9.Location = New System.Drawing.Point(250, 72)
        Me.Frame9.Name = "Frame9"
        Me.Frame9.Size = New System.Drawing.Size(205, 35)
        Me.Frame9.TabIndex = 74
        Me.Frame9.TabStop = False
        Me.Frame9.Text = "Pagamento do Título"
        '
        'opPagTitulo_001
        '
        Me.opPagTitulo_001.BackColor = System.Drawing.SystemColors.Control
        Me.opPagTitulo_001.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.opPagTitulo_001.ForeColor = System.Drawing.SystemColors.ControlText
        Me.opPagTitulo_001.Location = New System.Drawing.Point(111, 16)
        Me.opPagTitulo_001.Name = "opPagTitulo_001"
        Me.opPagTitulo_001.Size = New System.Drawing.Size(87, 17)
        Me.opPagTitulo_001.TabIndex = 76
        Me.opPagTitulo_001.TabStop = True
        Me.opPagTitulo_001.Text = "Posterga"
        Me.opPagTitulo_001.UseVisualStyleBackColor = False
        '
        'opPagTitulo_000
        '
        Me.opPagTitulo_000.BackColor = System.Drawing.SystemColors.Control
        Me.opPagTitulo_000.Checked = True
        Me.opPagTitulo_000.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.opPagTitulo_000.ForeColor = System.Drawing.SystemColors.ControlText
        Me.opPagTitulo_000.Location = New System.Drawing.Point(20, 16)
        Me.opPagTitulo_000.Name = "opPagTitulo_000"
        Me.opPagTitulo_000.Size = New System.Drawing.Size(84, 17)
        Me.opPagTitulo_000.TabIndex = 75
        Me.opPagTitulo_000.TabStop = True
        Me.opPagTitulo_000.Text = "Antecipa"
        Me.opPagTitulo_000.UseVisualStyleBackColor = False
        '
        'Frame8
        '
        Me.Frame8.BackColor = System.Drawing.SystemColors.Control
        Me.Frame8.Controls.Add(Me.opSinalFlout_001)
        Me.Frame8.Controls.Add(Me.opSinalFlout_000)
        Me.Frame8.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Frame8.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame8.Location = New System.Drawing.Point(10, 72)
        Me.Frame8.Name = "Frame8"
        Me.Frame8.Size = New System.Drawing.Size(233, 35)
        Me.Frame8.TabIndex = 71
        Me.Frame8.TabStop = False
        Me.Frame8.Text = "Sinal do Flout"
        '
        'opSinalFlout_001
        '
        Me.opSinalFlout_001.BackColor = System.Drawing.SystemColors.Control
        Me.opSinalFlout_001.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.opSinalFlout_001.ForeColor = System.Drawing.SystemColors.ControlText
        Me.opSinalFlout_001.Location = New System.Drawing.Point(124, 16)
        Me.opSinalFlout_001.Name = "opSinalFlout_001"
        Me.opSinalFlout_001.Size = New System.Drawing.Size(99, 17)
        Me.opSinalFlout_001.TabIndex = 73
        Me.opSinalFlout_001.TabStop = True
        Me.opSinalFlout_001.Text = "- (Negativo)"
        Me.opSinalFlout_001.UseVisualStyleBackColor = False
        '
        'opSinalFlout_000
        '
        Me.opSinalFlout_000.BackColor = System.Drawing.SystemColors.Control
        Me.opSinalFlout_000.Checked = True
        Me.opSinalFlout_000.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.opSinalFlout_000.ForeColor = System.Drawing.SystemColors.ControlText
        Me.opSinalFlout_000.Location = New System.Drawing.Point(20, 16)
        Me.opSinalFlout_000.Name = "opSinalFlout_000"
        Me.opSinalFlout_000.Size = New System.Drawing.Size(95, 17)
        Me.opSinalFlout_000.TabIndex = 72
        Me.opSinalFlout_000.TabStop = True
        Me.opSinalFlout_000.Text = "+ (Positivo)"
        Me.opSinalFlout_000.UseVisualStyleBackColor = False
        '
        'txDiasFlout
        '
        Me.txDiasFlout.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txDiasFlout.Location = New System.Drawing.Point(418, 46)
        Me.txDiasFlout.MaxLength = 3
        Me.txDiasFlout.Name = "txDiasFlout"
        Me.txDiasFlout.Size = New System.Drawing.Size(45, 20)
        Me.txDiasFlout.TabIndex = 70
        '
        'opDtPagamento_003
        '
        Me.opDtPagamento_003.BackColor = System.Drawing.SystemColors.Control
        Me.opDtPagamento_003.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.opDtPagamento_003.ForeColor = System.Drawing.SystemColors.ControlText
        Me.opDtPagamento_003.Location = New System.Drawing.Point(339, 19)
        Me.opDtPagamento_003.Name = "opDtPagamento_003"
        Me.opDtPagamento_003.Size = New System.Drawing.Size(128, 17)
        Me.opDtPagamento_003.TabIndex = 68
        Me.opDtPagamento_003.TabStop = True
        Me.opDtPagamento_003.Text = "Data Processamento"
        Me.opDtPagamento_003.UseVisualStyleBackColor = False
        '
        'opDtPagamento_002
        '
        Me.opDtPagamento_002.BackColor = System.Drawing.SystemColors.Control
        Me.opDtPagamento_002.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.opDtPagamento_002.ForeColor = System.Drawing.SystemColors.ControlText
        Me.opDtPagamento_002.Location = New System.Drawing.Point(243, 19)
        Me.opDtPagamento_002.Name = "opDtPagamento_002"
        Me.opDtPagamento_002.Size = New System.Drawing.Size(92, 17)
        Me.opDtPagamento_002.TabIndex = 67
        Me.opDtPagamento_002.TabStop = True
        Me.opDtPagamento_002.Text = "Data Sistema"
        Me.opDtPagamento_002.UseVisualStyleBackColor = False
        '
        'opDtPagamento_001
        '
        Me.opDtPagamento_001.BackColor = System.Drawing.SystemColors.Control
        Me.opDtPagamento_001.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.opDtPagamento_001.ForeColor = System.Drawing.SystemColors.ControlText
        Me.opDtPagamento_001.Location = New System.Drawing.Point(131, 19)
        Me.opDtPagamento_001.Name = "opDtPagamento_001"
        Me.opDtPagamento_001.Size = New System.Drawing.Size(108, 17)
        Me.opDtPagamento_001.TabIndex = 66
        Me.opDtPagamento_001.TabStop = True
        Me.opDtPagamento_001.Text = "Data Pagamento"
        Me.opDtPagamento_001.UseVisualStyleBackColor = False
        '
        'opDtPagamento_000
        '
        Me.opDtPagamento_000.BackColor = System.Drawing.SystemColors.Control
        Me.opDtPagamento_000.Checked = True
        Me.opDtPagamento_000.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.opDtPagamento_000.ForeColor = System.Drawing.SystemColors.ControlText
        Me.opDtPagamento_000.Location = New System.Drawing.Point(9, 19)
        Me.opDtPagamento_000.Name = "opDtPagamento_000"
        Me.opDtPagamento_000.Size = New System.Drawing.Size(115, 17)
        Me.opDtPagamento_000.TabIndex = 65
        Me.opDtPagamento_000.TabStop = True
        Me.opDtPagamento_000.Text = "Último Dia do Mês"
        Me.opDtPagamento_000.UseVisualStyleBackColor = False
        '
        'Label35
        '
        Me.Label35.BackColor = System.Drawing.SystemColors.Control
        Me.Label35.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label35.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label35.Location = New System.Drawing.Point(176, 39)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(236, 30)
        Me.Label35.TabIndex = 69
        Me.Label35.Text = "Quantidade de Dias do Flout para Pagamento do Título em relação ao Calendário:"
        Me.Label35.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txCodStatus
        '
        Me.txCodStatus.Enabled = False
        Me.txCodStatus.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txCodStatus.Location = New System.Drawing.Point(12, 270)
        Me.txCodStatus.Name = "txCodStatus"
        Me.txCodStatus.Size = New System.Drawing.Size(89, 20)
        Me.txCodStatus.TabIndex = 105
        '
        'cmdPLst_010
        '
        Me.cmdPLst_010.BackColor = System.Drawing.SystemColors.Control
        Me.cmdPLst_010.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdPLst_010.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdPLst_010.Location = New System.Drawing.Point(102, 270)
        Me.cmdPLst_010.Name = "cmdPLst_010"
        Me.cmdPLst_010.Picture = CType(resources.GetObject("cmdPLst_010.Picture"), System.Drawing.Image)
        Me.cmdPLst_010.Size = New System.Drawing.Size(24, 22)
        Me.cmdPLst_010.TabIndex = 106
        Me.cmdPLst_010.Text = "..."
        Me.cmdPLst_010.UseVisualStyleBackColor = False
        '
        'SSTab1_TabPage2
        '
        Me.SSTab1_TabPage2.BackColor = System.Drawing.SystemColors.Control
        Me.SSTab1_TabPage2.Controls.Add(Me.Frame12)
        Me.SSTab1_TabPage2.Controls.Add(Me.Frame13)
        Me.SSTab1_TabPage2.Controls.Add(Me.Frame11)
        Me.SSTab1_TabPage2.Controls.Add(Me.Frame10)
        Me.SSTab1_TabPage2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SSTab1_TabPage2.Location = New System.Drawing.Point(4, 24)
        Me.SSTab1_TabPage2.Name = "SSTab1_TabPage2"
        Me.SSTab1_TabPage2.Size = New System.Drawing.Size(508, 413)
        Me.SSTab1_TabPage2.TabIndex = 2
        Me.SSTab1_TabPage2.Text = "Informações Contábeis"
        '
        'Frame12
        '
        Me.Frame12.BackColor = System.Drawing.SystemColors.Control
        Me.Frame12.Controls.Add(Me.Frame15)
        Me.Frame12.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Frame12.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame12.Location = New System.Drawing.Point(12, 308)
        Me.Frame12.Name = "Frame12"
        Me.Frame12.Size = New System.Drawing.Size(469, 81)
        Me.Frame12.TabIndex = 91
        Me.Frame12.TabStop = False
        Me.Frame12.Text = "Indicação de Quebra do Código Contábil Exportado"
        '
        'Frame15
        '
        Me.Frame15.BackColor = System.Drawing.SystemColors.Control
        Me.Frame15.Controls.Add(Me.ckIdCaracFuncTipoSalar)
        Me.Frame15.Controls.Add(Me.ckIdCaracFuncTipoPessoa)
        Me.Frame15.Controls.Add(Me.ckIdCaracFuncCodReceb)
        Me.Frame15.Controls.Add(Me.ckIdCaracFuncCodMaoObra)
        Me.Frame15.Enabled = False
        Me.Frame15.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Frame15.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame15.Location = New System.Drawing.Point(8, 12)
        Me.Frame15.Name = "Frame15"
        Me.Frame15.Size = New System.Drawing.Size(453, 60)
        Me.Frame15.TabIndex = 100
        Me.Frame15.TabStop = False
        '
        'ckIdCaracFuncTipoSalar
        '
        Me.ckIdCaracFuncTipoSalar.BackColor = System.Drawing.SystemColors.Control
        Me.ckIdCaracFuncTipoSalar.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ckIdCaracFuncTipoSalar.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ckIdCaracFuncTipoSalar.Location = New System.Drawing.Point(20, 12)
        Me.ckIdCaracFuncTipoSalar.Name = "ckIdCaracFuncTipoSalar"
        Me.ckIdCaracFuncTipoSalar.Size = New System.Drawing.Size(116, 16)
        Me.ckIdCaracFuncTipoSalar.TabIndex = 104
        Me.ckIdCaracFuncTipoSalar.Text = "Tipo de Salário"
        Me.ckIdCaracFuncTipoSalar.UseVisualStyleBackColor = False
        '
        'ckIdCaracFuncTipoPessoa
        '
        Me.ckIdCaracFuncTipoPessoa.BackColor = System.Drawing.SystemColors.Control
        Me.ckIdCaracFuncTipoPessoa.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ckIdCaracFuncTipoPessoa.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ckIdCaracFuncTipoPessoa.Location = New System.Drawing.Point(20, 35)
        Me.ckIdCaracFuncTipoPessoa.Name = "ckIdCaracFuncTipoPessoa"
        Me.ckIdCaracFuncTipoPessoa.Size = New System.Drawing.Size(116, 17)
        Me.ckIdCaracFuncTipoPessoa.TabIndex = 103
        Me.ckIdCaracFuncTipoPessoa.Text = "Tipo de Pessoa"
        Me.ckIdCaracFuncTipoPessoa.UseVisualStyleBackColor = False
        '
        'ckIdCaracFuncCodReceb
        '
        Me.ckIdCaracFuncCodReceb.BackColor = System.Drawing.SystemColors.Control
        Me.ckIdCaracFuncCodReceb.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ckIdCaracFuncCodReceb.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ckIdCaracFuncCodReceb.Location = New System.Drawing.Point(212, 12)
        Me.ckIdCaracFuncCodReceb.Name = "ckIdCaracFuncCodReceb"
        Me.ckIdCaracFuncCodReceb.Size = New System.Drawing.Size(160, 20)
        Me.ckIdCaracFuncCodReceb.TabIndex = 102
        Me.ckIdCaracFuncCodReceb.Text = "Código de Recebimento"
        Me.ckIdCaracFuncCodReceb.UseVisualStyleBackColor = False
        '
        'ckIdCaracFuncCodMaoObra
        '
        Me.ckIdCaracFuncCodMaoObra.BackColor = System.Drawing.SystemColors.Control
        Me.ckIdCaracFuncCodMaoObra.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ckIdCaracFuncCodMaoObra.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ckIdCaracFuncCodMaoObra.Location = New System.Drawing.Point(212, 36)
        Me.ckIdCaracFuncCodMaoObra.Name = "ckIdCaracFuncCodMaoObra"
        Me.ckIdCaracFuncCodMaoObra.Size = New System.Drawing.Size(156, 17)
        Me.ckIdCaracFuncCodMaoObra.TabIndex = 101
        Me.ckIdCaracFuncCodMaoObra.Text = "Código de Mão de Obra"
        Me.ckIdCaracFuncCodMaoObra.UseVisualStyleBackColor = False
        '
        'Frame13
        '
        Me.Frame13.BackColor = System.Drawing.SystemColors.Control
        Me.Frame13.Controls.Add(Me.lblAbrangencia)
        Me.Frame13.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Frame13.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame13.Location = New System.Drawing.Point(12, 184)
        Me.Frame13.Name = "Frame13"
        Me.Frame13.Size = New System.Drawing.Size(469, 45)
        Me.Frame13.TabIndex = 89
        Me.Frame13.TabStop = False
        Me.Frame13.Text = "Abrangência"
        '
        'lblAbrangencia
        '
        Me.lblAbrangencia.BackColor = System.Drawing.SystemColors.Control
        Me.lblAbrangencia.BorderStyle = VBLibrary.VB6BorderStyleConstants.vbBSSingle
        Me.lblAbrangencia.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAbrangencia.ForeColor = System.Drawing.Color.Blue
        Me.lblAbrangencia.Location = New System.Drawing.Point(8, 20)
        Me.lblAbrangencia.Name = "lblAbrangencia"
        Me.lblAbrangencia.Size = New System.Drawing.Size(454, 17)
        Me.lblAbrangencia.TabIndex = 90
        Me.lblAbrangencia.Text = "lblAbrangencia"
        '
        'Frame11
        '
        Me.Frame11.BackColor = System.Drawing.SystemColors.Control
        Me.Frame11.Controls.Add(Me.lblNatureza)
        Me.Frame11.Controls.Add(Me.Label40)
        Me.Frame11.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Frame11.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame11.Location = New System.Drawing.Point(12, 248)
        Me.Frame11.Name = "Frame11"
        Me.Frame11.Size = New System.Drawing.Size(469, 41)
        Me.Frame11.TabIndex = 86
        Me.Frame11.TabStop = False
        '
        'lblNatureza
        '
        Me.lblNatureza.BackColor = System.Drawing.SystemColors.Control
        Me.lblNatureza.BorderStyle = VBLibrary.VB6BorderStyleConstants.vbBSSingle
        Me.lblNatureza.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNatureza.ForeColor = System.Drawing.Color.Blue
        Me.lblNatureza.Location = New System.Drawing.Point(151, 15)
        Me.lblNatureza.Name = "lblNatureza"
        Me.lblNatureza.Size = New System.Drawing.Size(77, 17)
        Me.lblNatureza.TabIndex = 88
        Me.lblNatureza.Text = "lblNatureza"
        '
        'Label40
        '
        Me.Label40.AutoSize = True
        Me.Label40.BackColor = System.Drawing.SystemColors.Control
        Me.Label40.BackStyle = VBLibrary.VB6BackStyleConstants.vb6Transparent
        Me.Label40.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label40.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label40.Location = New System.Drawing.Point(8, 16)
        Me.Label40.Name = "Label40"
        Me.Label40.Size = New System.Drawing.Size(140, 13)
        Me.Label40.TabIndex = 87
        Me.Label40.Text = "Natureza da Conta Contábil:"
        '
        'Frame10
        '
        Me.Frame10.BackColor = System.Drawing.SystemColors.Control
        Me.Frame10.Controls.Add(Me.cmdPLst_009)
        Me.Frame10.Controls.Add(Me.txContaMestra)
        Me.Frame10.Controls.Add(Me.txCodPlanoContas)
        Me.Frame10.Controls.Add(Me.cmdPLst_008)
        Me.Frame10.Controls.Add(Me.lblContaMestra)
        Me.Frame10.Controls.Add(Me.Label37)
        Me.Frame10.Controls.Add(Me.Label32)
        Me.Frame10.Controls.Add(Me.lblPlanoContas)
        Me.Frame10.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Frame10.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame10.Location = New System.Drawing.Point(12, 32)
        Me.Frame10.Name = "Frame10"
        Me.Frame10.Size = New System.Drawing.Size(469, 125)
        Me.Frame10.TabIndex = 77
        Me.Frame10.TabStop = False
        '
        'cmdPLst_009
        '
        Me.cmdPLst_009.BackColor = System.Drawing.SystemColors.Control
        Me.cmdPLst_009.DisabledPicture = CType(resources.GetObject("cmdPLst_009.DisabledPicture"), System.Drawing.Image)
        Me.cmdPLst_009.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdPLst_009.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdPLst_009.Location = New System.Drawing.Point(180, 79)
        Me.cmdPLst_009.Name = "cmdPLst_009"
        Me.cmdPLst_009.Picture = CType(resources.GetObject("cmdPLst_009.Picture"), System.Drawing.Image)
        Me.cmdPLst_009.Size = New System.Drawing.Size(24, 22)
        Me.cmdPLst_009.TabIndex = 83
        Me.cmdPLst_009.Text = "..."
        Me.cmdPLst_009.UseVisualStyleBackColor = False
        '
        'txContaMestra
        '
        Me.txContaMestra.Enabled = False
        Me.txContaMestra.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txContaMestra.Location = New System.Drawing.Point(16, 80)
        Me.txContaMestra.MaxLength = 17
        Me.txContaMestra.Name = "txContaMestra"
        Me.txContaMestra.Size = New System.Drawing.Size(161, 20)
        Me.txContaMestra.TabIndex = 82
        '
        'txCodPlanoContas
        '
        Me.txCodPlanoContas.Enabled = False
        Me.txCodPlanoContas.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txCodPlanoContas.Location = New System.Drawing.Point(16, 36)
        Me.txCodPlanoContas.MaxLength = 17
        Me.txCodPlanoContas.Name = "txCodPlanoContas"
        Me.txCodPlanoContas.Size = New System.Drawing.Size(85, 20)
        Me.txCodPlanoContas.TabIndex = 79
        Me.txCodPlanoContas.TabStop = False
        Me.txCodPlanoContas.Text = " "
        '
        'cmdPLst_008
        '
        Me.cmdPLst_008.BackColor = System.Drawing.SystemColors.Control
        Me.cmdPLst_008.DisabledPicture = CType(resources.GetObject("cmdPLst_008.DisabledPicture"), System.Drawing.Image)
        Me.cmdPLst_008.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdPLst_008.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdPLst_008.Location = New System.Drawing.Point(104, 35)
        Me.cmdPLst_008.Name = "cmdPLst_008"
        Me.cmdPLst_008.Size = New System.Drawing.Size(24, 22)
        Me.cmdPLst_008.Style = VBLibrary.VBRUN.ButtonConstants.vbGraphical
        Me.cmdPLst_008.TabIndex = 78
        Me.cmdPLst_008.Text = "..."
        Me.cmdPLst_008.UseVisualStyleBackColor = False
        '
        'lblContaMestra
        '
        Me.lblContaMestra.BackColor = System.Drawing.SystemColors.Control
        Me.lblContaMestra.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblContaMestra.ForeColor = System.Drawing.Color.Blue
        Me.lblContaMestra.Location = New System.Drawing.Point(13, 104)
        Me.lblContaMestra.Name = "lblContaMestra"
        Me.lblContaMestra.Size = New System.Drawing.Size(449, 13)
        Me.lblContaMestra.TabIndex = 85
        Me.lblContaMestra.Text = "lblContaMestra"
        '
        'Label37
        '
        Me.Label37.AutoSize = True
        Me.Label37.BackColor = System.Drawing.SystemColors.Control
        Me.Label37.BackStyle = VBLibrary.VB6BackStyleConstants.vb6Transparent
        Me.Label37.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label37.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label37.Location = New System.Drawing.Point(13, 64)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(70, 13)
        Me.Label37.TabIndex = 84
        Me.Label37.Text = "Conta Mestra"
        '
        'Label32
        '
        Me.Label32.AutoSize = True
        Me.Label32.BackColor = System.Drawing.SystemColors.Control
        Me.Label32.BackStyle = VBLibrary.VB6BackStyleConstants.vb6Transparent
        Me.Label32.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label32.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label32.Location = New System.Drawing.Point(13, 20)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(85, 13)
        Me.Label32.TabIndex = 81
        Me.Label32.Text = "Plano de Contas"
        '
        'lblPlanoContas
        '
        Me.lblPlanoContas.BackColor = System.Drawing.SystemColors.Control
        Me.lblPlanoContas.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPlanoContas.ForeColor = System.Drawing.Color.Blue
        Me.lblPlanoContas.Location = New System.Drawing.Point(132, 40)
        Me.lblPlanoContas.Name = "lblPlanoContas"
        Me.lblPlanoContas.Size = New System.Drawing.Size(325, 13)
        Me.lblPlanoContas.TabIndex = 80
        Me.lblPlanoContas.Text = "lblPlanoContas"
        '
        'SSTab1_TabPage3
        '
        Me.SSTab1_TabPage3.BackColor = System.Drawing.SystemColors.Control
        Me.SSTab1_TabPage3.Controls.Add(Me.picOK)
        Me.SSTab1_TabPage3.Controls.Add(Me.grFolha)
        Me.SSTab1_TabPage3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SSTab1_TabPage3.Location = New System.Drawing.Point(4, 24)
        Me.SSTab1_TabPage3.Name = "SSTab1_TabPage3"
        Me.SSTab1_TabPage3.Size = New System.Drawing.Size(508, 413)
        Me.SSTab1_TabPage3.TabIndex = 3
        Me.SSTab1_TabPage3.Text = "Folhas Associadas"
        '
        'picOK
        '
        Me.picOK.Appearance = VBLibrary.VB6AppearanceConstants.vb6FlatAppearance
        Me.picOK.AutoSize = True
        Me.picOK.BackColor = System.Drawing.SystemColors.Window
        Me.picOK.BackgroundImage = CType(resources.GetObject("picOK.BackgroundImage"), System.Drawing.Image)
        Me.picOK.BorderStyle = VBLibrary.VB6BorderStyleConstants.vbBSSingle
        Me.picOK.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.picOK.ForeColor = System.Drawing.SystemColors.WindowText
        Me.picOK.Location = New System.Drawing.Point(24, 388)
        Me.picOK.Name = "picOK"
        Me.picOK.Size = New System.Drawing.Size(22, 17)
        Me.picOK.TabIndex = 97
        Me.picOK.Visible = False
        '
        'grFolha
        '
        Me.grFolha.AllowBigSelection = False
        Me.grFolha.AllowUserResizing = VBLibrary.MSFlexGridLib.AllowUserResizeSettings.flexResizeColumns
        Me.grFolha.Appearance = VBLibrary.MSFlexGridLib.AppearanceSettings.flexFlat
        Me.grFolha.BackColorBkg = System.Drawing.Color.Empty
        Me.grFolha.BackColorFixed = System.Drawing.Color.Empty
        Me.grFolha.BackColorSel = System.Drawing.Color.Empty
        Me.grFolha.BorderStyle = VBLibrary.MSFlexGridLib.BorderStyleSettings.flexBorderNone
        Me.grFolha.FixedCols = 0
        Me.grFolha.FocusRect = VBLibrary.MSFlexGridLib.FocusRectSettings.flexFocusNone
        Me.grFolha.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grFolha.ForeColorFixed = System.Drawing.Color.Empty
        Me.grFolha.ForeColorSel = System.Drawing.Color.Red
        Me.grFolha.FormatString = Nothing
        Me.grFolha.GridColor = System.Drawing.Color.Empty
        Me.grFolha.GridColorFixed = System.Drawing.Color.Empty
        Me.grFolha.GridLines = VBLibrary.MSFlexGridLib.GridLineSettings.flexGridNone
        Me.grFolha.GridLinesFixed = VBLibrary.MSFlexGridLib.GridLineSettings.flexGridNone
        Me.grFolha.GridLineWidth = CType(0, Short)
        Me.grFolha.HighLight = VBLibrary.MSFlexGridLib.HighLightSettings.flexHighlightNever
        Me.grFolha.Location = New System.Drawing.Point(12, 20)
        Me.grFolha.Name = "grFolha"
        Me.grFolha.Redraw = False
        Me.grFolha.SelectionMode = VBLibrary.MSFlexGridLib.SelectionModeSettings.flexSelectionByRow
        Me.grFolha.Size = New System.Drawing.Size(469, 365)
        Me.grFolha.TabIndex = 92
        '
        'CRTBAR1
        '
        Me.CRTBAR1.Align = VBLibrary.VBRUN.AlignConstants.vbAlignTop
        Me.CRTBAR1.BackColor = System.Drawing.SystemColors.Control
        Me.CRTBAR1.Dock = System.Windows.Forms.DockStyle.Top
        Me.CRTBAR1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CRTBAR1.Location = New System.Drawing.Point(0, 49)
        Me.CRTBAR1.Name = "CRTBAR1"
        Me.CRTBAR1.Size = New System.Drawing.Size(957, 39)
        Me.CRTBAR1.TabIndex = 25
        '
        'lblDenomEspecie
        '
        Me.lblDenomEspecie.BackColor = System.Drawing.SystemColors.Control
        Me.lblDenomEspecie.BorderStyle = VBLibrary.VB6BorderStyleConstants.vbBSSingle
        Me.lblDenomEspecie.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDenomEspecie.ForeColor = System.Drawing.Color.Blue
        Me.lblDenomEspecie.Location = New System.Drawing.Point(60, 92)
        Me.lblDenomEspecie.Name = "lblDenomEspecie"
        Me.lblDenomEspecie.Size = New System.Drawing.Size(371, 17)
        Me.lblDenomEspecie.TabIndex = 99
        '
        'lblCodEspecie
        '
        Me.lblCodEspecie.BackColor = System.Drawing.SystemColors.Control
        Me.lblCodEspecie.BorderStyle = VBLibrary.VB6BorderStyleConstants.vbBSSingle
        Me.lblCodEspecie.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCodEspecie.ForeColor = System.Drawing.Color.Blue
        Me.lblCodEspecie.Location = New System.Drawing.Point(4, 92)
        Me.lblCodEspecie.Name = "lblCodEspecie"
        Me.lblCodEspecie.Size = New System.Drawing.Size(53, 17)
        Me.lblCodEspecie.TabIndex = 98
        '
        'f77CadEspeciePagto
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.AutoSize = True
        Me.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.BorderStyle = VBLibrary.VBRUN.FormBorderStyleConstants.FixedSingle
        Me.ClientSize = New System.Drawing.Size(957, 540)
        Me.Controls.Add(Me.CRTBAR1)
        Me.Controls.Add(Me.Picture1)
        Me.Controls.Add(Me.grEspPg)
        Me.Controls.Add(Me.PL1)
        Me.Controls.Add(Me.SSTab1)
        Me.Controls.Add(Me.lblDenomEspecie)
        Me.Controls.Add(Me.lblCodEspecie)
        Me.HelpContextID = 120106000
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Location = New System.Drawing.Point(15, 65)
        Me.MaxButton = False
        Me.MDIChild = True
        Me.Name = "f77CadEspeciePagto"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Tag = "7201000"
        Me.Text = "Cadastros"
        CType(Me.Picture1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Picture1.ResumeLayout(False)
        Me.Picture1.PerformLayout()
        CType(Me.grEspPg, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PL1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SSTab1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SSTab1.ResumeLayout(False)
        Me.SSTab1_TabPage0.ResumeLayout(False)
        Me.SSTab1_TabPage0.PerformLayout()
        Me.Frame16.ResumeLayout(False)
        Me.Frame14.ResumeLayout(False)
        Me.Frame14.PerformLayout()
        Me.Frame6.ResumeLayout(False)
        Me.Frame6.PerformLayout()
        Me.Frame4.ResumeLayout(False)
        Me.Frame3.ResumeLayout(False)
        Me.frGerTituloHeaderGlobal.ResumeLayout(False)
        Me.frGerTituloHeaderGlobal.PerformLayout()
        Me.frGerTituloHeader.ResumeLayout(False)
        Me.SSTab1_TabPage1.ResumeLayout(False)
        Me.SSTab1_TabPage1.PerformLayout()
        Me.Frame7.ResumeLayout(False)
        Me.Frame7.PerformLayout()
        Me.Frame9.ResumeLayout(False)
        Me.Frame8.ResumeLayout(False)
        Me.SSTab1_TabPage2.ResumeLayout(False)
        Me.Frame12.ResumeLayout(False)
        Me.Frame15.ResumeLayout(False)
        Me.Frame13.ResumeLayout(False)
        Me.Frame11.ResumeLayout(False)
        Me.Frame11.PerformLayout()
        Me.Frame10.ResumeLayout(False)
        Me.Frame10.PerformLayout()
        Me.SSTab1_TabPage3.ResumeLayout(False)
        Me.SSTab1_TabPage3.PerformLayout()
        CType(Me.picOK, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grFolha, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CRTBAR1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
#End Region
End Class
