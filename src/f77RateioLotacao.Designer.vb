Partial Class f77RateioLotacao
    Inherits VBLibrary.VB6Form

    'NOTE: The following procedure is required by the Win Form Designer
    'It can be modified using the Win Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
     Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(f77RateioLotacao))
        Me.Picture1 = New VBLibrary.VB6PictureBox()
        Me.lblTitulo = New VBLibrary.VB6Label()
        Me.Label13 = New VBLibrary.VB6Label()
        Me.SSTab1 = New VBLibrary.VB6SSTab()
        Me.SSTab1_TabPage0 = New System.Windows.Forms.TabPage()
        Me.picOk = New VBLibrary.VB6PictureBox()
        Me.cmdBuscaFolhas = New VBLibrary.VB6CommandButton()
        Me.grCot = New VBLibrary.VB6MSFlexGrid()
        Me.txeCompet = New VBLibrary.VB6MaskEdBox()
        Me.Label4 = New VBLibrary.VB6Label()
        Me.Label3 = New VBLibrary.VB6Label()
        Me.Label5 = New VBLibrary.VB6Label()
        Me.SSTab1_TabPage1 = New System.Windows.Forms.TabPage()
        Me.cmdPLst_000 = New VBLibrary.VB6CommandButton()
        Me.frEstrLotacao = New VBLibrary.VB6Frame()
        Me.cmdPLst_001 = New VBLibrary.VB6CommandButton()
        Me.opEstrLot_000 = New VBLibrary.VB6OptionButton()
        Me.opEstrLot_001 = New VBLibrary.VB6OptionButton()
        Me.txSubDvLot = New VBLibrary.VB6TextBox()
        Me.Frame3 = New VBLibrary.VB6Frame()
        Me.optOpc_000 = New VBLibrary.VB6OptionButton()
        Me.optOpc_001 = New VBLibrary.VB6OptionButton()
        Me.optOpc_002 = New VBLibrary.VB6OptionButton()
        Me.Frame4 = New VBLibrary.VB6Frame()
        Me.opRes_000 = New VBLibrary.VB6OptionButton()
        Me.opRes_001 = New VBLibrary.VB6OptionButton()
        Me.opRes_002 = New VBLibrary.VB6OptionButton()
        Me.Frame5 = New VBLibrary.VB6Frame()
        Me.cmdPLst_002 = New VBLibrary.VB6CommandButton()
        Me.txNomeIndic = New VBLibrary.VB6TextBox()
        Me.txDivisCotac = New VBLibrary.VB6TextBox()
        Me.txMultiplCotac = New VBLibrary.VB6TextBox()
        Me.txValorCotac = New VBLibrary.VB6TextBox()
        Me.cmdCotacao = New VBLibrary.VB6CommandButton()
        Me.txCodIndic = New VBLibrary.VB6TextBox()
        Me.txeDataCotac = New VBLibrary.VB6MaskEdBox()
        Me.Label8 = New VBLibrary.VB6Label()
        Me.Label6 = New VBLibrary.VB6Label()
        Me.Label1 = New VBLibrary.VB6Label()
        Me.Label2 = New VBLibrary.VB6Label()
        Me.Label7 = New VBLibrary.VB6Label()
        Me.Label9 = New VBLibrary.VB6Label()
        Me.txNomeLotacao = New VBLibrary.VB6TextBox()
        Me.cbFilial = New VBLibrary.VB6ComboBox()
        Me.cmdImprime = New VBLibrary.VB6CommandButton()
        Me.cmdFolhaResumo = New VBLibrary.VB6CommandButton()
        Me.cmdReciboPagto = New VBLibrary.VB6CommandButton()
        Me.PL1 = New CRPLst80.PL()
        Me.lblLotGps = New VBLibrary.VB6Label()
        Me.Label11 = New VBLibrary.VB6Label()
        Me.cmdGeraRateio = New VBLibrary.VB6CommandButton()
        Me.CRTBAR1 = New CRToolBar80.CRTBAR()
        CType(Me.Picture1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Picture1.SuspendLayout()
        CType(Me.SSTab1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SSTab1.SuspendLayout()
        Me.SSTab1_TabPage0.SuspendLayout()
        CType(Me.picOk, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grCot, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SSTab1_TabPage1.SuspendLayout()
        Me.frEstrLotacao.SuspendLayout()
        Me.Frame3.SuspendLayout()
        Me.Frame4.SuspendLayout()
        Me.Frame5.SuspendLayout()
        CType(Me.PL1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CRTBAR1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Picture1
        '
        Me.Picture1.BackColor = System.Drawing.SystemColors.Window
        Me.Picture1.BorderStyle = VBLibrary.VB6BorderStyleConstants.FixedSingle
        Me.Picture1.Controls.Add(Me.lblTitulo)
        Me.Picture1.Controls.Add(Me.Label13)
        Me.Picture1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Picture1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Picture1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Picture1.Location = New System.Drawing.Point(0, 0)
        Me.Picture1.Name = "Picture1"
        Me.Picture1.Size = New System.Drawing.Size(637, 49)
        Me.Picture1.TabIndex = 45
        '
        'lblTitulo
        '
        Me.lblTitulo.AutoSize = True
        Me.lblTitulo.BackColor = System.Drawing.SystemColors.Control
        Me.lblTitulo.BackStyle = VBLibrary.VB6BackStyleConstants.Transparent
        Me.lblTitulo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitulo.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblTitulo.Location = New System.Drawing.Point(8, 4)
        Me.lblTitulo.Name = "lblTitulo"
        Me.lblTitulo.Size = New System.Drawing.Size(163, 13)
        Me.lblTitulo.TabIndex = 47
        Me.lblTitulo.Text = "Rateio Movimento Variável "
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.BackColor = System.Drawing.SystemColors.Control
        Me.Label13.BackStyle = VBLibrary.VB6BackStyleConstants.Transparent
        Me.Label13.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label13.Location = New System.Drawing.Point(20, 24)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(237, 13)
        Me.Label13.TabIndex = 46
        Me.Label13.Text = "Rateio do Movimento Variável conforme opções."
        '
        'SSTab1
        '
        Me.SSTab1.Controls.Add(Me.SSTab1_TabPage0)
        Me.SSTab1.Controls.Add(Me.SSTab1_TabPage1)
        Me.SSTab1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SSTab1.ItemSize = New System.Drawing.Size(62, 20)
        Me.SSTab1.Location = New System.Drawing.Point(8, 96)
        Me.SSTab1.Multiline = True
        Me.SSTab1.Name = "SSTab1"
        Me.SSTab1.SelectedIndex = 0
        Me.SSTab1.ShowToolTips = True
        Me.SSTab1.Size = New System.Drawing.Size(625, 274)
        Me.SSTab1.SizeMode = System.Windows.Forms.TabSizeMode.FillToRight
        Me.SSTab1.Tab = CType(0, Short)
        Me.SSTab1.TabCaptionAlignment = System.Drawing.StringAlignment.Center
        Me.SSTab1.TabIndex = 2
        Me.SSTab1.TabMaxWidth = 0.0!
        '
        'SSTab1_TabPage0
        '
        Me.SSTab1_TabPage0.BackColor = System.Drawing.SystemColors.Control
        Me.SSTab1_TabPage0.Controls.Add(Me.picOk)
        Me.SSTab1_TabPage0.Controls.Add(Me.cmdBuscaFolhas)
        Me.SSTab1_TabPage0.Controls.Add(Me.grCot)
        Me.SSTab1_TabPage0.Controls.Add(Me.txeCompet)
        Me.SSTab1_TabPage0.Controls.Add(Me.Label4)
        Me.SSTab1_TabPage0.Controls.Add(Me.Label3)
        Me.SSTab1_TabPage0.Controls.Add(Me.Label5)
        Me.SSTab1_TabPage0.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SSTab1_TabPage0.Location = New System.Drawing.Point(4, 24)
        Me.SSTab1_TabPage0.Name = "SSTab1_TabPage0"
        Me.SSTab1_TabPage0.Size = New System.Drawing.Size(617, 246)
        Me.SSTab1_TabPage0.TabIndex = 0
        Me.SSTab1_TabPage0.Text = "Folhas"
        '
        'picOk
        '
        Me.picOk.Appearance = VBLibrary.VB6AppearanceConstants.Flat
        Me.picOk.BackColor = System.Drawing.SystemColors.Window
        Me.picOk.BackgroundImage = CType(resources.GetObject("picOk.BackgroundImage"), System.Drawing.Image)
        Me.picOk.BorderStyle = VBLibrary.VB6BorderStyleConstants.FixedSingle
        Me.picOk.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.picOk.ForeColor = System.Drawing.SystemColors.WindowText
        Me.picOk.Location = New System.Drawing.Point(236, 32)
        Me.picOk.Name = "picOk"
        Me.picOk.Size = New System.Drawing.Size(25, 17)
        Me.picOk.TabIndex = 8
        Me.picOk.Visible = False
        '
        'cmdBuscaFolhas
        '
        Me.cmdBuscaFolhas.BackColor = System.Drawing.SystemColors.Control
        Me.cmdBuscaFolhas.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdBuscaFolhas.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdBuscaFolhas.Location = New System.Drawing.Point(84, 28)
        Me.cmdBuscaFolhas.Name = "cmdBuscaFolhas"
        Me.cmdBuscaFolhas.Size = New System.Drawing.Size(109, 22)
        Me.cmdBuscaFolhas.TabIndex = 4
        Me.cmdBuscaFolhas.Text = "&Busca Folhas"
        Me.cmdBuscaFolhas.UseVisualStyleBackColor = False
        '
        'grCot
        '
        Me.grCot.AllowBigSelection = False
        Me.grCot.AllowUserResizing = VBLibrary.MSFlexGridLib.AllowUserResizeSettings.flexResizeColumns
        Me.grCot.Appearance = VBLibrary.MSFlexGridLib.AppearanceSettings.flexFlat
        Me.grCot.BackColorBkg = System.Drawing.Color.Empty
        Me.grCot.BackColorFixed = System.Drawing.Color.Empty
        Me.grCot.BackColorSel = System.Drawing.Color.Empty
        Me.grCot.BorderStyle = VBLibrary.MSFlexGridLib.BorderStyleSettings.flexBorderNone
        Me.grCot.FixedCols = 0
        Me.grCot.FocusRect = VBLibrary.MSFlexGridLib.FocusRectSettings.flexFocusNone
        Me.grCot.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grCot.ForeColorFixed = System.Drawing.Color.Empty
        Me.grCot.ForeColorSel = System.Drawing.Color.Empty
        Me.grCot.FormatString = Nothing
        Me.grCot.GridColor = System.Drawing.Color.Empty
        Me.grCot.GridColorFixed = System.Drawing.Color.Empty
        Me.grCot.GridLines = VBLibrary.MSFlexGridLib.GridLineSettings.flexGridNone
        Me.grCot.GridLinesFixed = VBLibrary.MSFlexGridLib.GridLineSettings.flexGridNone
        Me.grCot.GridLineWidth = CType(0, Short)
        Me.grCot.HighLight = VBLibrary.MSFlexGridLib.HighLightSettings.flexHighlightNever
        Me.grCot.Location = New System.Drawing.Point(6, 72)
        Me.grCot.Name = "grCot"
        Me.grCot.Redraw = False
        Me.grCot.ScrollBars = VBLibrary.MSFlexGridLib.ScrollBarsSettings.flexScrollBarVertical
        Me.grCot.SelectionMode = VBLibrary.MSFlexGridLib.SelectionModeSettings.flexSelectionByRow
        Me.grCot.Size = New System.Drawing.Size(605, 169)
        Me.grCot.TabIndex = 3
        '
        'txeCompet
        '
        Me.txeCompet.ClipMode = VBLibrary.MSMask.ClipModeConstants.mskExcludeLiterals
        Me.txeCompet.CutCopyMaskFormat = System.Windows.Forms.MaskFormat.ExcludePromptAndLiterals
        Me.txeCompet.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txeCompet.HidePromptOnLeave = True
        Me.txeCompet.Location = New System.Drawing.Point(6, 28)
        Me.txeCompet.Mask = "####\/##"
        Me.txeCompet.Name = "txeCompet"
        Me.txeCompet.ResetOnPrompt = False
        Me.txeCompet.ResetOnSpace = False
        Me.txeCompet.Size = New System.Drawing.Size(66, 20)
        Me.txeCompet.TabIndex = 0
        Me.txeCompet.TextMaskFormat = System.Windows.Forms.MaskFormat.ExcludePromptAndLiterals
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.BackColor = System.Drawing.SystemColors.Control
        Me.Label4.BackStyle = VBLibrary.VB6BackStyleConstants.Transparent
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label4.Location = New System.Drawing.Point(4, 11)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(69, 13)
        Me.Label4.TabIndex = 7
        Me.Label4.Text = "Competência"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.SystemColors.Control
        Me.Label3.BackStyle = VBLibrary.VB6BackStyleConstants.Transparent
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label3.Location = New System.Drawing.Point(4, 55)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(78, 13)
        Me.Label3.TabIndex = 6
        Me.Label3.Text = "Lista de Folhas"
        '
        'Label5
        '
        Me.Label5.Appearance = VBLibrary.VB6AppearanceConstants.Flat
        Me.Label5.AutoSize = True
        Me.Label5.BackColor = System.Drawing.SystemColors.Window
        Me.Label5.BackStyle = VBLibrary.VB6BackStyleConstants.Transparent
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.Color.Blue
        Me.Label5.Location = New System.Drawing.Point(89, 56)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(198, 13)
        Me.Label5.TabIndex = 5
        Me.Label5.Text = "(Assinale a folha a ter calculado o rateio)"
        '
        'SSTab1_TabPage1
        '
        Me.SSTab1_TabPage1.BackColor = System.Drawing.SystemColors.Control
        Me.SSTab1_TabPage1.Controls.Add(Me.cmdPLst_000)
        Me.SSTab1_TabPage1.Controls.Add(Me.frEstrLotacao)
        Me.SSTab1_TabPage1.Controls.Add(Me.Frame3)
        Me.SSTab1_TabPage1.Controls.Add(Me.Frame4)
        Me.SSTab1_TabPage1.Controls.Add(Me.Frame5)
        Me.SSTab1_TabPage1.Controls.Add(Me.txNomeLotacao)
        Me.SSTab1_TabPage1.Controls.Add(Me.cbFilial)
        Me.SSTab1_TabPage1.Controls.Add(Me.cmdImprime)
        Me.SSTab1_TabPage1.Controls.Add(Me.cmdFolhaResumo)
        Me.SSTab1_TabPage1.Controls.Add(Me.cmdReciboPagto)
        Me.SSTab1_TabPage1.Controls.Add(Me.PL1)
        Me.SSTab1_TabPage1.Controls.Add(Me.lblLotGps)
        Me.SSTab1_TabPage1.Controls.Add(Me.Label11)
        Me.SSTab1_TabPage1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SSTab1_TabPage1.Location = New System.Drawing.Point(4, 24)
        Me.SSTab1_TabPage1.Name = "SSTab1_TabPage1"
        Me.SSTab1_TabPage1.Size = New System.Drawing.Size(617, 246)
        Me.SSTab1_TabPage1.TabIndex = 1
        Me.SSTab1_TabPage1.Text = "Opções"
        '
        'cmdPLst_000
        '
        Me.cmdPLst_000.BackColor = System.Drawing.SystemColors.Control
        Me.cmdPLst_000.DisabledPicture = CType(resources.GetObject("cmdPLst_000.DisabledPicture"), System.Drawing.Image)
        Me.cmdPLst_000.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdPLst_000.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdPLst_000.Location = New System.Drawing.Point(343, 23)
        Me.cmdPLst_000.Name = "cmdPLst_000"
        Me.cmdPLst_000.Picture = CType(resources.GetObject("cmdPLst_000.Picture"), System.Drawing.Image)
        Me.cmdPLst_000.Size = New System.Drawing.Size(24, 22)
        Me.cmdPLst_000.TabIndex = 42
        Me.cmdPLst_000.Text = "..."
        Me.cmdPLst_000.UseVisualStyleBackColor = False
        '
        'frEstrLotacao
        '
        Me.frEstrLotacao.BackColor = System.Drawing.SystemColors.Control
        Me.frEstrLotacao.Controls.Add(Me.cmdPLst_001)
        Me.frEstrLotacao.Controls.Add(Me.opEstrLot_000)
        Me.frEstrLotacao.Controls.Add(Me.opEstrLot_001)
        Me.frEstrLotacao.Controls.Add(Me.txSubDvLot)
        Me.frEstrLotacao.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.frEstrLotacao.ForeColor = System.Drawing.SystemColors.ControlText
        Me.frEstrLotacao.Location = New System.Drawing.Point(8, 48)
        Me.frEstrLotacao.Name = "frEstrLotacao"
        Me.frEstrLotacao.Size = New System.Drawing.Size(358, 56)
        Me.frEstrLotacao.TabIndex = 37
        Me.frEstrLotacao.TabStop = False
        Me.frEstrLotacao.Text = "Código da Lotação"
        '
        'cmdPLst_001
        '
        Me.cmdPLst_001.BackColor = System.Drawing.SystemColors.Control
        Me.cmdPLst_001.DisabledPicture = CType(resources.GetObject("cmdPLst_001.DisabledPicture"), System.Drawing.Image)
        Me.cmdPLst_001.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdPLst_001.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdPLst_001.Location = New System.Drawing.Point(316, 27)
        Me.cmdPLst_001.Name = "cmdPLst_001"
        Me.cmdPLst_001.Picture = CType(resources.GetObject("cmdPLst_001.Picture"), System.Drawing.Image)
        Me.cmdPLst_001.Size = New System.Drawing.Size(24, 22)
        Me.cmdPLst_001.TabIndex = 41
        Me.cmdPLst_001.Text = "..."
        Me.cmdPLst_001.UseVisualStyleBackColor = False
        '
        'opEstrLot_000
        '
        Me.opEstrLot_000.BackColor = System.Drawing.SystemColors.Control
        Me.opEstrLot_000.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.opEstrLot_000.ForeColor = System.Drawing.SystemColors.ControlText
        Me.opEstrLot_000.Location = New System.Drawing.Point(12, 15)
        Me.opEstrLot_000.Name = "opEstrLot_000"
        Me.opEstrLot_000.Size = New System.Drawing.Size(59, 17)
        Me.opEstrLot_000.TabIndex = 40
        Me.opEstrLot_000.TabStop = True
        Me.opEstrLot_000.Text = "Inteiro"
        Me.opEstrLot_000.UseVisualStyleBackColor = False
        '
        'opEstrLot_001
        '
        Me.opEstrLot_001.BackColor = System.Drawing.SystemColors.Control
        Me.opEstrLot_001.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.opEstrLot_001.ForeColor = System.Drawing.SystemColors.ControlText
        Me.opEstrLot_001.Location = New System.Drawing.Point(12, 32)
        Me.opEstrLot_001.Name = "opEstrLot_001"
        Me.opEstrLot_001.Size = New System.Drawing.Size(83, 17)
        Me.opEstrLot_001.TabIndex = 39
        Me.opEstrLot_001.TabStop = True
        Me.opEstrLot_001.Text = "Sub-divisão"
        Me.opEstrLot_001.UseVisualStyleBackColor = False
        '
        'txSubDvLot
        '
        Me.txSubDvLot.Enabled = False
        Me.txSubDvLot.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txSubDvLot.Location = New System.Drawing.Point(96, 28)
        Me.txSubDvLot.Name = "txSubDvLot"
        Me.txSubDvLot.Size = New System.Drawing.Size(217, 20)
        Me.txSubDvLot.TabIndex = 38
        '
        'Frame3
        '
        Me.Frame3.BackColor = System.Drawing.SystemColors.Control
        Me.Frame3.Controls.Add(Me.optOpc_000)
        Me.Frame3.Controls.Add(Me.optOpc_001)
        Me.Frame3.Controls.Add(Me.optOpc_002)
        Me.Frame3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Frame3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame3.Location = New System.Drawing.Point(180, 108)
        Me.Frame3.Name = "Frame3"
        Me.Frame3.Size = New System.Drawing.Size(186, 101)
        Me.Frame3.TabIndex = 33
        Me.Frame3.TabStop = False
        Me.Frame3.Text = "Opções de Emissão do Resumos"
        '
        'optOpc_000
        '
        Me.optOpc_000.BackColor = System.Drawing.SystemColors.Control
        Me.optOpc_000.Checked = True
        Me.optOpc_000.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optOpc_000.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optOpc_000.Location = New System.Drawing.Point(12, 20)
        Me.optOpc_000.Name = "optOpc_000"
        Me.optOpc_000.Size = New System.Drawing.Size(96, 17)
        Me.optOpc_000.TabIndex = 36
        Me.optOpc_000.TabStop = True
        Me.optOpc_000.Text = "Empresa"
        Me.optOpc_000.UseVisualStyleBackColor = False
        '
        'optOpc_001
        '
        Me.optOpc_001.BackColor = System.Drawing.SystemColors.Control
        Me.optOpc_001.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optOpc_001.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optOpc_001.Location = New System.Drawing.Point(12, 48)
        Me.optOpc_001.Name = "optOpc_001"
        Me.optOpc_001.Size = New System.Drawing.Size(128, 17)
        Me.optOpc_001.TabIndex = 35
        Me.optOpc_001.TabStop = True
        Me.optOpc_001.Text = "Filial Específica"
        Me.optOpc_001.UseVisualStyleBackColor = False
        '
        'optOpc_002
        '
        Me.optOpc_002.BackColor = System.Drawing.SystemColors.Control
        Me.optOpc_002.Enabled = False
        Me.optOpc_002.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optOpc_002.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optOpc_002.Location = New System.Drawing.Point(12, 76)
        Me.optOpc_002.Name = "optOpc_002"
        Me.optOpc_002.Size = New System.Drawing.Size(164, 17)
        Me.optOpc_002.TabIndex = 34
        Me.optOpc_002.TabStop = True
        Me.optOpc_002.Text = "Lotação Específica"
        Me.optOpc_002.UseVisualStyleBackColor = False
        '
        'Frame4
        '
        Me.Frame4.BackColor = System.Drawing.SystemColors.Control
        Me.Frame4.Controls.Add(Me.opRes_000)
        Me.Frame4.Controls.Add(Me.opRes_001)
        Me.Frame4.Controls.Add(Me.opRes_002)
        Me.Frame4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Frame4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame4.Location = New System.Drawing.Point(8, 108)
        Me.Frame4.Name = "Frame4"
        Me.Frame4.Size = New System.Drawing.Size(165, 101)
        Me.Frame4.TabIndex = 29
        Me.Frame4.TabStop = False
        Me.Frame4.Text = "Resumos por"
        '
        'opRes_000
        '
        Me.opRes_000.BackColor = System.Drawing.SystemColors.Control
        Me.opRes_000.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.opRes_000.ForeColor = System.Drawing.SystemColors.ControlText
        Me.opRes_000.Location = New System.Drawing.Point(12, 20)
        Me.opRes_000.Name = "opRes_000"
        Me.opRes_000.Size = New System.Drawing.Size(96, 17)
        Me.opRes_000.TabIndex = 32
        Me.opRes_000.TabStop = True
        Me.opRes_000.Text = "Empresa"
        Me.opRes_000.UseVisualStyleBackColor = False
        '
        'opRes_001
        '
        Me.opRes_001.BackColor = System.Drawing.SystemColors.Control
        Me.opRes_001.Checked = True
        Me.opRes_001.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.opRes_001.ForeColor = System.Drawing.SystemColors.ControlText
        Me.opRes_001.Location = New System.Drawing.Point(12, 48)
        Me.opRes_001.Name = "opRes_001"
        Me.opRes_001.Size = New System.Drawing.Size(76, 17)
        Me.opRes_001.TabIndex = 31
        Me.opRes_001.TabStop = True
        Me.opRes_001.Text = "Filial"
        Me.opRes_001.UseVisualStyleBackColor = False
        '
        'opRes_002
        '
        Me.opRes_002.BackColor = System.Drawing.SystemColors.Control
        Me.opRes_002.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.opRes_002.ForeColor = System.Drawing.SystemColors.ControlText
        Me.opRes_002.Location = New System.Drawing.Point(12, 76)
        Me.opRes_002.Name = "opRes_002"
        Me.opRes_002.Size = New System.Drawing.Size(112, 17)
        Me.opRes_002.TabIndex = 30
        Me.opRes_002.TabStop = True
        Me.opRes_002.Text = "Lotação"
        Me.opRes_002.UseVisualStyleBackColor = False
        '
        'Frame5
        '
        Me.Frame5.BackColor = System.Drawing.SystemColors.Control
        Me.Frame5.Controls.Add(Me.cmdPLst_002)
        Me.Frame5.Controls.Add(Me.txNomeIndic)
        Me.Frame5.Controls.Add(Me.txDivisCotac)
        Me.Frame5.Controls.Add(Me.txMultiplCotac)
        Me.Frame5.Controls.Add(Me.txValorCotac)
        Me.Frame5.Controls.Add(Me.cmdCotacao)
        Me.Frame5.Controls.Add(Me.txCodIndic)
        Me.Frame5.Controls.Add(Me.txeDataCotac)
        Me.Frame5.Controls.Add(Me.Label8)
        Me.Frame5.Controls.Add(Me.Label6)
        Me.Frame5.Controls.Add(Me.Label1)
        Me.Frame5.Controls.Add(Me.Label2)
        Me.Frame5.Controls.Add(Me.Label7)
        Me.Frame5.Controls.Add(Me.Label9)
        Me.Frame5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Frame5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame5.Location = New System.Drawing.Point(374, 20)
        Me.Frame5.Name = "Frame5"
        Me.Frame5.Size = New System.Drawing.Size(228, 189)
        Me.Frame5.TabIndex = 14
        Me.Frame5.TabStop = False
        Me.Frame5.Text = "Demonstração em Moeda Alternativa"
        '
        'cmdPLst_002
        '
        Me.cmdPLst_002.BackColor = System.Drawing.SystemColors.Control
        Me.cmdPLst_002.DisabledPicture = CType(resources.GetObject("cmdPLst_002.DisabledPicture"), System.Drawing.Image)
        Me.cmdPLst_002.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdPLst_002.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdPLst_002.Location = New System.Drawing.Point(95, 35)
        Me.cmdPLst_002.Name = "cmdPLst_002"
        Me.cmdPLst_002.Picture = CType(resources.GetObject("cmdPLst_002.Picture"), System.Drawing.Image)
        Me.cmdPLst_002.Size = New System.Drawing.Size(24, 22)
        Me.cmdPLst_002.TabIndex = 21
        Me.cmdPLst_002.Text = "..."
        Me.cmdPLst_002.UseVisualStyleBackColor = False
        '
        'txNomeIndic
        '
        Me.txNomeIndic.Enabled = False
        Me.txNomeIndic.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txNomeIndic.Location = New System.Drawing.Point(8, 76)
        Me.txNomeIndic.Name = "txNomeIndic"
        Me.txNomeIndic.Size = New System.Drawing.Size(201, 20)
        Me.txNomeIndic.TabIndex = 20
        '
        'txDivisCotac
        '
        Me.txDivisCotac.Enabled = False
        Me.txDivisCotac.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txDivisCotac.Location = New System.Drawing.Point(104, 156)
        Me.txDivisCotac.Name = "txDivisCotac"
        Me.txDivisCotac.Size = New System.Drawing.Size(77, 20)
        Me.txDivisCotac.TabIndex = 19
        '
        'txMultiplCotac
        '
        Me.txMultiplCotac.Enabled = False
        Me.txMultiplCotac.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txMultiplCotac.Location = New System.Drawing.Point(8, 156)
        Me.txMultiplCotac.Name = "txMultiplCotac"
        Me.txMultiplCotac.Size = New System.Drawing.Size(81, 20)
        Me.txMultiplCotac.TabIndex = 18
        '
        'txValorCotac
        '
        Me.txValorCotac.Enabled = False
        Me.txValorCotac.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txValorCotac.Location = New System.Drawing.Point(104, 116)
        Me.txValorCotac.Name = "txValorCotac"
        Me.txValorCotac.Size = New System.Drawing.Size(105, 20)
        Me.txValorCotac.TabIndex = 17
        '
        'cmdCotacao
        '
        Me.cmdCotacao.BackColor = System.Drawing.SystemColors.Control
        Me.cmdCotacao.Enabled = False
        Me.cmdCotacao.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCotacao.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdCotacao.Location = New System.Drawing.Point(129, 35)
        Me.cmdCotacao.Name = "cmdCotacao"
        Me.cmdCotacao.Size = New System.Drawing.Size(80, 22)
        Me.cmdCotacao.TabIndex = 16
        Me.cmdCotacao.Text = "Cotação"
        Me.cmdCotacao.UseVisualStyleBackColor = False
        '
        'txCodIndic
        '
        Me.txCodIndic.Enabled = False
        Me.txCodIndic.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txCodIndic.Location = New System.Drawing.Point(8, 36)
        Me.txCodIndic.MaxLength = 8
        Me.txCodIndic.Name = "txCodIndic"
        Me.txCodIndic.Size = New System.Drawing.Size(83, 20)
        Me.txCodIndic.TabIndex = 15
        Me.txCodIndic.TabStop = False
        Me.txCodIndic.Text = " "
        '
        'txeDataCotac
        '
        Me.txeDataCotac.AllowPromptAsInput = False
        Me.txeDataCotac.ClipMode = VBLibrary.MSMask.ClipModeConstants.mskExcludeLiterals
        Me.txeDataCotac.CutCopyMaskFormat = System.Windows.Forms.MaskFormat.ExcludePromptAndLiterals
        Me.txeDataCotac.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txeDataCotac.HidePromptOnLeave = True
        Me.txeDataCotac.Location = New System.Drawing.Point(8, 116)
        Me.txeDataCotac.Name = "txeDataCotac"
        Me.txeDataCotac.ResetOnPrompt = False
        Me.txeDataCotac.ResetOnSpace = False
        Me.txeDataCotac.Size = New System.Drawing.Size(82, 20)
        Me.txeDataCotac.TabIndex = 22
        Me.txeDataCotac.TextMaskFormat = System.Windows.Forms.MaskFormat.IncludePromptAndLiterals
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.BackColor = System.Drawing.SystemColors.Control
        Me.Label8.BackStyle = VBLibrary.VB6BackStyleConstants.Transparent
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label8.Location = New System.Drawing.Point(5, 60)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(73, 13)
        Me.Label8.TabIndex = 28
        Me.Label8.Text = "Denominação"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.BackColor = System.Drawing.SystemColors.Control
        Me.Label6.BackStyle = VBLibrary.VB6BackStyleConstants.Transparent
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label6.Location = New System.Drawing.Point(101, 140)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(39, 13)
        Me.Label6.TabIndex = 27
        Me.Label6.Text = "Divisor"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.SystemColors.Control
        Me.Label1.BackStyle = VBLibrary.VB6BackStyleConstants.Transparent
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(5, 140)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(66, 13)
        Me.Label1.TabIndex = 26
        Me.Label1.Text = "Multiplicador"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.SystemColors.Control
        Me.Label2.BackStyle = VBLibrary.VB6BackStyleConstants.Transparent
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2.Location = New System.Drawing.Point(101, 100)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(31, 13)
        Me.Label2.TabIndex = 25
        Me.Label2.Text = "Valor"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.BackColor = System.Drawing.SystemColors.Control
        Me.Label7.BackStyle = VBLibrary.VB6BackStyleConstants.Transparent
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label7.Location = New System.Drawing.Point(5, 100)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(30, 13)
        Me.Label7.TabIndex = 24
        Me.Label7.Text = "Data"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.BackColor = System.Drawing.SystemColors.Control
        Me.Label9.BackStyle = VBLibrary.VB6BackStyleConstants.Transparent
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label9.Location = New System.Drawing.Point(5, 20)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(87, 13)
        Me.Label9.TabIndex = 23
        Me.Label9.Text = "Codigo Indicador"
        '
        'txNomeLotacao
        '
        Me.txNomeLotacao.Enabled = False
        Me.txNomeLotacao.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txNomeLotacao.Location = New System.Drawing.Point(104, 24)
        Me.txNomeLotacao.Name = "txNomeLotacao"
        Me.txNomeLotacao.Size = New System.Drawing.Size(236, 20)
        Me.txNomeLotacao.TabIndex = 13
        '
        'cbFilial
        '
        Me.cbFilial.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbFilial.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbFilial.Location = New System.Drawing.Point(8, 24)
        Me.cbFilial.Name = "cbFilial"
        Me.cbFilial.Size = New System.Drawing.Size(85, 21)
        Me.cbFilial.Style = VBLibrary.VBRUN.ComboBoxConstants.vbComboDropDownList
        Me.cbFilial.TabIndex = 12
        '
        'cmdImprime
        '
        Me.cmdImprime.BackColor = System.Drawing.SystemColors.Control
        Me.cmdImprime.Enabled = False
        Me.cmdImprime.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdImprime.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdImprime.Location = New System.Drawing.Point(71, 216)
        Me.cmdImprime.Name = "cmdImprime"
        Me.cmdImprime.Size = New System.Drawing.Size(141, 22)
        Me.cmdImprime.TabIndex = 11
        Me.cmdImprime.Text = "&Imprime Resumos"
        Me.cmdImprime.UseVisualStyleBackColor = False
        Me.cmdImprime.Visible = False
        '
        'cmdFolhaResumo
        '
        Me.cmdFolhaResumo.BackColor = System.Drawing.SystemColors.Control
        Me.cmdFolhaResumo.Enabled = False
        Me.cmdFolhaResumo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdFolhaResumo.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdFolhaResumo.Location = New System.Drawing.Point(216, 216)
        Me.cmdFolhaResumo.Name = "cmdFolhaResumo"
        Me.cmdFolhaResumo.Size = New System.Drawing.Size(205, 22)
        Me.cmdFolhaResumo.TabIndex = 10
        Me.cmdFolhaResumo.Text = "&Rateio Folha de Pagamento/Resumo"
        Me.cmdFolhaResumo.UseVisualStyleBackColor = False
        '
        'cmdReciboPagto
        '
        Me.cmdReciboPagto.BackColor = System.Drawing.SystemColors.Control
        Me.cmdReciboPagto.Enabled = False
        Me.cmdReciboPagto.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdReciboPagto.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdReciboPagto.Location = New System.Drawing.Point(425, 216)
        Me.cmdReciboPagto.Name = "cmdReciboPagto"
        Me.cmdReciboPagto.Size = New System.Drawing.Size(179, 22)
        Me.cmdReciboPagto.TabIndex = 9
        Me.cmdReciboPagto.Text = "&Recibos de Pagamento Rateio"
        Me.cmdReciboPagto.UseVisualStyleBackColor = False
        '
        'PL1
        '
        Me.PL1.BackColor = System.Drawing.SystemColors.Control
        Me.PL1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PL1.InvisibleAtRuntime = True
        Me.PL1.KeyPreview = True
        Me.PL1.Location = New System.Drawing.Point(332, -20)
        Me.PL1.Name = "PL1"
        Me.PL1.Size = New System.Drawing.Size(22, 22)
        Me.PL1.TabIndex = 43
        '
        'lblLotGps
        '
        Me.lblLotGps.AutoSize = True
        Me.lblLotGps.BackColor = System.Drawing.SystemColors.Control
        Me.lblLotGps.BackStyle = VBLibrary.VB6BackStyleConstants.Transparent
        Me.lblLotGps.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLotGps.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblLotGps.Location = New System.Drawing.Point(102, 7)
        Me.lblLotGps.Name = "lblLotGps"
        Me.lblLotGps.Size = New System.Drawing.Size(46, 13)
        Me.lblLotGps.TabIndex = 44
        Me.lblLotGps.Text = "Lotação"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.BackColor = System.Drawing.SystemColors.Control
        Me.Label11.BackStyle = VBLibrary.VB6BackStyleConstants.Transparent
        Me.Label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label11.Location = New System.Drawing.Point(5, 7)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(27, 13)
        Me.Label11.TabIndex = 43
        Me.Label11.Text = "Filial"
        '
        'cmdGeraRateio
        '
        Me.cmdGeraRateio.BackColor = System.Drawing.SystemColors.Control
        Me.cmdGeraRateio.Enabled = False
        Me.cmdGeraRateio.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdGeraRateio.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdGeraRateio.Location = New System.Drawing.Point(497, 375)
        Me.cmdGeraRateio.Name = "cmdGeraRateio"
        Me.cmdGeraRateio.Size = New System.Drawing.Size(133, 22)
        Me.cmdGeraRateio.TabIndex = 1
        Me.cmdGeraRateio.Text = "&Cálculo do Rateio"
        Me.cmdGeraRateio.UseVisualStyleBackColor = False
        '
        'CRTBAR1
        '
        Me.CRTBAR1.Align = VBLibrary.VBRUN.AlignConstants.vbAlignTop
        Me.CRTBAR1.BackColor = System.Drawing.SystemColors.Control
        Me.CRTBAR1.Dock = System.Windows.Forms.DockStyle.Top
        Me.CRTBAR1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CRTBAR1.Location = New System.Drawing.Point(0, 49)
        Me.CRTBAR1.Name = "CRTBAR1"
        Me.CRTBAR1.Size = New System.Drawing.Size(637, 39)
        Me.CRTBAR1.TabIndex = 48
        '
        'f77RateioLotacao
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.AutoSize = True
        Me.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.BorderStyle = VBLibrary.VBRUN.FormBorderStyleConstants.vbFixedSingle
        Me.ClientSize = New System.Drawing.Size(637, 404)
        Me.Controls.Add(Me.CRTBAR1)
        Me.Controls.Add(Me.Picture1)
        Me.Controls.Add(Me.SSTab1)
        Me.Controls.Add(Me.cmdGeraRateio)
        Me.HelpContextID = 120203000
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Location = New System.Drawing.Point(7, 71)
        Me.MaxButton = False
        Me.MDIChild = True
        Me.MinButton = False
        Me.MinimizeBox = False
        Me.Name = "f77RateioLotacao"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Apropriação/Rateio"
        CType(Me.Picture1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Picture1.ResumeLayout(False)
        Me.Picture1.PerformLayout()
        CType(Me.SSTab1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SSTab1.ResumeLayout(False)
        Me.SSTab1_TabPage0.ResumeLayout(False)
        Me.SSTab1_TabPage0.PerformLayout()
        CType(Me.picOk, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grCot, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SSTab1_TabPage1.ResumeLayout(False)
        Me.SSTab1_TabPage1.PerformLayout()
        Me.frEstrLotacao.ResumeLayout(False)
        Me.frEstrLotacao.PerformLayout()
        Me.Frame3.ResumeLayout(False)
        Me.Frame4.ResumeLayout(False)
        Me.Frame5.ResumeLayout(False)
        Me.Frame5.PerformLayout()
        CType(Me.PL1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CRTBAR1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
End Class
