Partial Class f77GeraContabilizacao
    Inherits VBLibrary.VB6Form

#Region "Código gerado pelo Windows Form Designer"

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(f77GeraContabilizacao))
        Me.SSTab1 = New VBLibrary.VB6SSTab
        Me.SSTab1_TabPage0 = New System.Windows.Forms.TabPage
        Me.cmdBuscaFolhas = New VBLibrary.VB6CommandButton
        Me.grCot = New VBLibrary.VB6MSFlexGrid
        Me.txeCompet = New VBLibrary.VB6MaskEdBox
        Me.Label4 = New VBLibrary.VB6Label
        Me.Label3 = New VBLibrary.VB6Label
        Me.Label5 = New VBLibrary.VB6Label
        Me.SSTab1_TabPage1 = New System.Windows.Forms.TabPage
        Me.txDenomGrupo = New VBLibrary.VB6TextBox
        Me.txTpPlano = New VBLibrary.VB6TextBox
        Me.Label7 = New VBLibrary.VB6Label
        Me.Label6 = New VBLibrary.VB6Label
        Me.lblGrupo = New VBLibrary.VB6Label
        Me.PL1 = New CRPLst80.PL
        Me.frCmpUs101 = New VBLibrary.VB6Frame
        Me.chkCmpUs101 = New VBLibrary.VB6CheckBox
        Me.txNroFilial = New VBLibrary.VB6TextBox
        Me.lbSemestre = New VBLibrary.VB6Label
        Me.cmdPLst_001 = New VBLibrary.VB6CommandButton
        Me.cmdPLst_000 = New VBLibrary.VB6CommandButton
        Me.frPlanoAux = New VBLibrary.VB6Frame
        Me.cmdPLst_002 = New VBLibrary.VB6CommandButton
        Me.txTpPlanoAux = New VBLibrary.VB6TextBox
        Me.Label1 = New VBLibrary.VB6Label
        Me.Frame2 = New VBLibrary.VB6Frame
        Me.opGeracao_003 = New VBLibrary.VB6OptionButton
        Me.opGeracao_000 = New VBLibrary.VB6OptionButton
        Me.opGeracao_001 = New VBLibrary.VB6OptionButton
        Me.opGeracao_002 = New VBLibrary.VB6OptionButton
        Me.Frame1 = New VBLibrary.VB6Frame
        Me.opContbl_002 = New VBLibrary.VB6OptionButton
        Me.opContbl_000 = New VBLibrary.VB6OptionButton
        Me.opContbl_001 = New VBLibrary.VB6OptionButton
        Me.txGrupo = New VBLibrary.VB6TextBox
        Me.cmdPLst_003 = New VBLibrary.VB6CommandButton
        Me.picOk = New VBLibrary.VB6PictureBox
        Me.cmdGeraCtbl = New VBLibrary.VB6CommandButton
        Me.CheckGeraCUS = New VBLibrary.VB6CheckBox
        Me.Picture1 = New VBLibrary.VB6PictureBox
        Me.Label12 = New VBLibrary.VB6Label
        Me.Label13 = New VBLibrary.VB6Label
        Me.CRTBAR1 = New CRToolBar80.CRTBAR
        CType(Me.SSTab1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SSTab1.SuspendLayout()
        Me.SSTab1_TabPage0.SuspendLayout()
        CType(Me.grCot, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SSTab1_TabPage1.SuspendLayout()
        CType(Me.PL1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.frCmpUs101.SuspendLayout()
        Me.frPlanoAux.SuspendLayout()
        Me.Frame2.SuspendLayout()
        Me.Frame1.SuspendLayout()
        CType(Me.picOk, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Picture1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Picture1.SuspendLayout()
        CType(Me.CRTBAR1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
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
        Me.SSTab1.Size = New System.Drawing.Size(547, 290)
        Me.SSTab1.SizeMode = System.Windows.Forms.TabSizeMode.FillToRight
        Me.SSTab1.Tab = 0
        Me.SSTab1.TabCaptionAlignment = System.Drawing.StringAlignment.Center
        Me.SSTab1.TabIndex = 5
        Me.SSTab1.TabMaxWidth = 0.0!
        '
        'SSTab1_TabPage0
        '
        Me.SSTab1_TabPage0.BackColor = System.Drawing.SystemColors.Control
        Me.SSTab1_TabPage0.Controls.Add(Me.cmdBuscaFolhas)
        Me.SSTab1_TabPage0.Controls.Add(Me.grCot)
        Me.SSTab1_TabPage0.Controls.Add(Me.txeCompet)
        Me.SSTab1_TabPage0.Controls.Add(Me.Label4)
        Me.SSTab1_TabPage0.Controls.Add(Me.Label3)
        Me.SSTab1_TabPage0.Controls.Add(Me.Label5)
        Me.SSTab1_TabPage0.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SSTab1_TabPage0.Location = New System.Drawing.Point(4, 24)
        Me.SSTab1_TabPage0.Name = "SSTab1_TabPage0"
        Me.SSTab1_TabPage0.Size = New System.Drawing.Size(539, 262)
        Me.SSTab1_TabPage0.TabIndex = 0
        Me.SSTab1_TabPage0.Text = "Folhas"
        '
        'cmdBuscaFolhas
        '
        Me.cmdBuscaFolhas.BackColor = System.Drawing.SystemColors.Control
        Me.cmdBuscaFolhas.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdBuscaFolhas.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdBuscaFolhas.Location = New System.Drawing.Point(80, 24)
        Me.cmdBuscaFolhas.Name = "cmdBuscaFolhas"
        Me.cmdBuscaFolhas.Size = New System.Drawing.Size(109, 22)
        Me.cmdBuscaFolhas.TabIndex = 7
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
        Me.grCot.Location = New System.Drawing.Point(4, 81)
        Me.grCot.Name = "grCot"
        Me.grCot.Redraw = False
        Me.grCot.ScrollBars = VBLibrary.MSFlexGridLib.ScrollBarsSettings.flexScrollBarVertical
        Me.grCot.SelectionMode = VBLibrary.MSFlexGridLib.SelectionModeSettings.flexSelectionByRow
        Me.grCot.Size = New System.Drawing.Size(529, 176)
        Me.grCot.TabIndex = 6
        '
        'txeCompet
        '
        Me.txeCompet.ClipMode = VBLibrary.MSMask.ClipModeConstants.mskExcludeLiterals
        Me.txeCompet.CutCopyMaskFormat = System.Windows.Forms.MaskFormat.ExcludePromptAndLiterals
        Me.txeCompet.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txeCompet.HidePromptOnLeave = True
        Me.txeCompet.Location = New System.Drawing.Point(8, 24)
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
        Me.Label4.BackStyle = VBLibrary.VB6BackStyleConstants.vbTransparent
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label4.Location = New System.Drawing.Point(5, 7)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(69, 13)
        Me.Label4.TabIndex = 10
        Me.Label4.Text = "Competência"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.SystemColors.Control
        Me.Label3.BackStyle = VBLibrary.VB6BackStyleConstants.vbTransparent
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label3.Location = New System.Drawing.Point(1, 52)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(78, 13)
        Me.Label3.TabIndex = 9
        Me.Label3.Text = "Lista de Folhas"
        '
        'Label5
        '
        Me.Label5.Appearance = VBLibrary.VB6AppearanceConstants.vbAppearFlat
        Me.Label5.AutoSize = True
        Me.Label5.BackColor = System.Drawing.SystemColors.Window
        Me.Label5.BackStyle = VBLibrary.VB6BackStyleConstants.vbTransparent
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.Color.Blue
        Me.Label5.Location = New System.Drawing.Point(96, 52)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(207, 13)
        Me.Label5.TabIndex = 8
        Me.Label5.Text = "(Assinale as folhas a serem contabilizadas)"
        '
        'SSTab1_TabPage1
        '
        Me.SSTab1_TabPage1.BackColor = System.Drawing.SystemColors.Control
        Me.SSTab1_TabPage1.Controls.Add(Me.txDenomGrupo)
        Me.SSTab1_TabPage1.Controls.Add(Me.txTpPlano)
        Me.SSTab1_TabPage1.Controls.Add(Me.Label7)
        Me.SSTab1_TabPage1.Controls.Add(Me.Label6)
        Me.SSTab1_TabPage1.Controls.Add(Me.lblGrupo)
        Me.SSTab1_TabPage1.Controls.Add(Me.PL1)
        Me.SSTab1_TabPage1.Controls.Add(Me.frCmpUs101)
        Me.SSTab1_TabPage1.Controls.Add(Me.cmdPLst_001)
        Me.SSTab1_TabPage1.Controls.Add(Me.cmdPLst_000)
        Me.SSTab1_TabPage1.Controls.Add(Me.frPlanoAux)
        Me.SSTab1_TabPage1.Controls.Add(Me.Frame2)
        Me.SSTab1_TabPage1.Controls.Add(Me.Frame1)
        Me.SSTab1_TabPage1.Controls.Add(Me.txGrupo)
        Me.SSTab1_TabPage1.Controls.Add(Me.cmdPLst_003)
        Me.SSTab1_TabPage1.Controls.Add(Me.picOk)
        Me.SSTab1_TabPage1.Controls.Add(Me.cmdGeraCtbl)
        Me.SSTab1_TabPage1.Controls.Add(Me.CheckGeraCUS)
        Me.SSTab1_TabPage1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SSTab1_TabPage1.Location = New System.Drawing.Point(4, 24)
        Me.SSTab1_TabPage1.Name = "SSTab1_TabPage1"
        Me.SSTab1_TabPage1.Size = New System.Drawing.Size(539, 262)
        Me.SSTab1_TabPage1.TabIndex = 1
        Me.SSTab1_TabPage1.Text = "Opções"
        '
        'txDenomGrupo
        '
        Me.txDenomGrupo.Enabled = False
        Me.txDenomGrupo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txDenomGrupo.Location = New System.Drawing.Point(8, 60)
        Me.txDenomGrupo.Name = "txDenomGrupo"
        Me.txDenomGrupo.Size = New System.Drawing.Size(365, 20)
        Me.txDenomGrupo.TabIndex = 17
        Me.txDenomGrupo.TabStop = False
        Me.txDenomGrupo.Text = " "
        '
        'txTpPlano
        '
        Me.txTpPlano.Enabled = False
        Me.txTpPlano.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txTpPlano.Location = New System.Drawing.Point(8, 20)
        Me.txTpPlano.Name = "txTpPlano"
        Me.txTpPlano.Size = New System.Drawing.Size(365, 20)
        Me.txTpPlano.TabIndex = 18
        Me.txTpPlano.TabStop = False
        Me.txTpPlano.Text = " "
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.BackColor = System.Drawing.SystemColors.Control
        Me.Label7.BackStyle = VBLibrary.VB6BackStyleConstants.vbTransparent
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label7.Location = New System.Drawing.Point(5, 44)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(146, 13)
        Me.Label7.TabIndex = 19
        Me.Label7.Text = "Grupo de Rubricas Contábeis"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.BackColor = System.Drawing.SystemColors.Control
        Me.Label6.BackStyle = VBLibrary.VB6BackStyleConstants.vbTransparent
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label6.Location = New System.Drawing.Point(5, 4)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(85, 13)
        Me.Label6.TabIndex = 20
        Me.Label6.Text = "Plano de Contas"
        '
        'lblGrupo
        '
        Me.lblGrupo.AutoSize = True
        Me.lblGrupo.BackColor = System.Drawing.SystemColors.Control
        Me.lblGrupo.BackStyle = VBLibrary.VB6BackStyleConstants.vbTransparent
        Me.lblGrupo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblGrupo.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblGrupo.Location = New System.Drawing.Point(6, 235)
        Me.lblGrupo.Name = "lblGrupo"
        Me.lblGrupo.Size = New System.Drawing.Size(135, 13)
        Me.lblGrupo.TabIndex = 33
        Me.lblGrupo.Text = "Grupo de Centros de Custo"
        '
        'PL1
        '
        Me.PL1.BackColor = System.Drawing.SystemColors.Control
        Me.PL1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PL1.InvisibleAtRuntime = True
        Me.PL1.KeyPreview = True
        Me.PL1.Location = New System.Drawing.Point(344, 232)
        Me.PL1.Name = "PL1"
        Me.PL1.Size = New System.Drawing.Size(22, 22)
        Me.PL1.TabIndex = 34
        '
        'frCmpUs101
        '
        Me.frCmpUs101.BackColor = System.Drawing.SystemColors.Control
        Me.frCmpUs101.Controls.Add(Me.chkCmpUs101)
        Me.frCmpUs101.Controls.Add(Me.txNroFilial)
        Me.frCmpUs101.Controls.Add(Me.lbSemestre)
        Me.frCmpUs101.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.frCmpUs101.ForeColor = System.Drawing.SystemColors.ControlText
        Me.frCmpUs101.Location = New System.Drawing.Point(404, 8)
        Me.frCmpUs101.Name = "frCmpUs101"
        Me.frCmpUs101.Size = New System.Drawing.Size(125, 41)
        Me.frCmpUs101.TabIndex = 11
        Me.frCmpUs101.TabStop = False
        Me.frCmpUs101.Text = "Filial a Processar"
        '
        'chkCmpUs101
        '
        Me.chkCmpUs101.BackColor = System.Drawing.SystemColors.Control
        Me.chkCmpUs101.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkCmpUs101.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkCmpUs101.Location = New System.Drawing.Point(101, 9)
        Me.chkCmpUs101.Name = "chkCmpUs101"
        Me.chkCmpUs101.Size = New System.Drawing.Size(19, 21)
        Me.chkCmpUs101.TabIndex = 13
        Me.chkCmpUs101.Text = "Filial cfe.campo de usuário 101"
        Me.chkCmpUs101.UseVisualStyleBackColor = False
        Me.chkCmpUs101.Visible = False
        '
        'txNroFilial
        '
        Me.txNroFilial.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txNroFilial.Location = New System.Drawing.Point(34, 16)
        Me.txNroFilial.MaxLength = 4
        Me.txNroFilial.Name = "txNroFilial"
        Me.txNroFilial.Size = New System.Drawing.Size(45, 20)
        Me.txNroFilial.TabIndex = 12
        '
        'lbSemestre
        '
        Me.lbSemestre.AutoSize = True
        Me.lbSemestre.BackColor = System.Drawing.SystemColors.Control
        Me.lbSemestre.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbSemestre.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lbSemestre.Location = New System.Drawing.Point(4, 19)
        Me.lbSemestre.Name = "lbSemestre"
        Me.lbSemestre.Size = New System.Drawing.Size(27, 13)
        Me.lbSemestre.TabIndex = 14
        Me.lbSemestre.Text = "Filial"
        '
        'cmdPLst_001
        '
        Me.cmdPLst_001.BackColor = System.Drawing.SystemColors.Control
        Me.cmdPLst_001.DisabledPicture = CType(resources.GetObject("cmdPLst_001.DisabledPicture"), System.Drawing.Image)
        Me.cmdPLst_001.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdPLst_001.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdPLst_001.Location = New System.Drawing.Point(377, 59)
        Me.cmdPLst_001.Name = "cmdPLst_001"
        Me.cmdPLst_001.Picture = CType(resources.GetObject("cmdPLst_001.Picture"), System.Drawing.Image)
        Me.cmdPLst_001.Size = New System.Drawing.Size(24, 22)
        Me.cmdPLst_001.TabIndex = 15
        Me.cmdPLst_001.Text = "..."
        Me.cmdPLst_001.UseVisualStyleBackColor = False
        '
        'cmdPLst_000
        '
        Me.cmdPLst_000.BackColor = System.Drawing.SystemColors.Control
        Me.cmdPLst_000.DisabledPicture = CType(resources.GetObject("cmdPLst_000.DisabledPicture"), System.Drawing.Image)
        Me.cmdPLst_000.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdPLst_000.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdPLst_000.Location = New System.Drawing.Point(377, 19)
        Me.cmdPLst_000.Name = "cmdPLst_000"
        Me.cmdPLst_000.Picture = CType(resources.GetObject("cmdPLst_000.Picture"), System.Drawing.Image)
        Me.cmdPLst_000.Size = New System.Drawing.Size(24, 22)
        Me.cmdPLst_000.TabIndex = 16
        Me.cmdPLst_000.Text = "..."
        Me.cmdPLst_000.UseVisualStyleBackColor = False
        '
        'frPlanoAux
        '
        Me.frPlanoAux.BackColor = System.Drawing.SystemColors.Control
        Me.frPlanoAux.Controls.Add(Me.cmdPLst_002)
        Me.frPlanoAux.Controls.Add(Me.txTpPlanoAux)
        Me.frPlanoAux.Controls.Add(Me.Label1)
        Me.frPlanoAux.Enabled = False
        Me.frPlanoAux.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.frPlanoAux.ForeColor = System.Drawing.SystemColors.ControlText
        Me.frPlanoAux.Location = New System.Drawing.Point(196, 84)
        Me.frPlanoAux.Name = "frPlanoAux"
        Me.frPlanoAux.Size = New System.Drawing.Size(333, 97)
        Me.frPlanoAux.TabIndex = 21
        Me.frPlanoAux.TabStop = False
        Me.frPlanoAux.Text = "Plano de Contas Auxiliar"
        '
        'cmdPLst_002
        '
        Me.cmdPLst_002.BackColor = System.Drawing.SystemColors.Control
        Me.cmdPLst_002.DisabledPicture = CType(resources.GetObject("cmdPLst_002.DisabledPicture"), System.Drawing.Image)
        Me.cmdPLst_002.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdPLst_002.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdPLst_002.Location = New System.Drawing.Point(288, 19)
        Me.cmdPLst_002.Name = "cmdPLst_002"
        Me.cmdPLst_002.Picture = CType(resources.GetObject("cmdPLst_002.Picture"), System.Drawing.Image)
        Me.cmdPLst_002.Size = New System.Drawing.Size(24, 22)
        Me.cmdPLst_002.TabIndex = 23
        Me.cmdPLst_002.Text = "..."
        Me.cmdPLst_002.UseVisualStyleBackColor = False
        '
        'txTpPlanoAux
        '
        Me.txTpPlanoAux.Enabled = False
        Me.txTpPlanoAux.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txTpPlanoAux.Location = New System.Drawing.Point(12, 20)
        Me.txTpPlanoAux.Name = "txTpPlanoAux"
        Me.txTpPlanoAux.Size = New System.Drawing.Size(273, 20)
        Me.txTpPlanoAux.TabIndex = 22
        Me.txTpPlanoAux.TabStop = False
        Me.txTpPlanoAux.Text = " "
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.SystemColors.Control
        Me.Label1.BackStyle = VBLibrary.VB6BackStyleConstants.vbTransparent
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.Blue
        Me.Label1.Location = New System.Drawing.Point(12, 44)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(315, 48)
        Me.Label1.TabIndex = 24
        Me.Label1.Text = "Este Plano não deve possuir outra função a não ser a de servir de auxiliar para a" & _
            " geração dos dois resumos ao lado. Somente é necessário a sua inclusão no Cadastr" & _
            "o de Planos."
        '
        'Frame2
        '
        Me.Frame2.BackColor = System.Drawing.SystemColors.Control
        Me.Frame2.Controls.Add(Me.opGeracao_003)
        Me.Frame2.Controls.Add(Me.opGeracao_000)
        Me.Frame2.Controls.Add(Me.opGeracao_001)
        Me.Frame2.Controls.Add(Me.opGeracao_002)
        Me.Frame2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Frame2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame2.Location = New System.Drawing.Point(8, 84)
        Me.Frame2.Name = "Frame2"
        Me.Frame2.Size = New System.Drawing.Size(181, 97)
        Me.Frame2.TabIndex = 25
        Me.Frame2.TabStop = False
        Me.Frame2.Text = "Opções"
        '
        'opGeracao_003
        '
        Me.opGeracao_003.BackColor = System.Drawing.SystemColors.Control
        Me.opGeracao_003.Enabled = False
        Me.opGeracao_003.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.opGeracao_003.ForeColor = System.Drawing.SystemColors.ControlText
        Me.opGeracao_003.Location = New System.Drawing.Point(8, 76)
        Me.opGeracao_003.Name = "opGeracao_003"
        Me.opGeracao_003.Size = New System.Drawing.Size(164, 17)
        Me.opGeracao_003.TabIndex = 38
        Me.opGeracao_003.TabStop = True
        Me.opGeracao_003.Text = "Resumo por Filial e Projeto"
        Me.opGeracao_003.UseVisualStyleBackColor = False
        '
        'opGeracao_000
        '
        Me.opGeracao_000.BackColor = System.Drawing.SystemColors.Control
        Me.opGeracao_000.Checked = True
        Me.opGeracao_000.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.opGeracao_000.ForeColor = System.Drawing.SystemColors.ControlText
        Me.opGeracao_000.Location = New System.Drawing.Point(8, 16)
        Me.opGeracao_000.Name = "opGeracao_000"
        Me.opGeracao_000.Size = New System.Drawing.Size(146, 17)
        Me.opGeracao_000.TabIndex = 28
        Me.opGeracao_000.TabStop = True
        Me.opGeracao_000.Text = "Integração Contábil"
        Me.opGeracao_000.UseVisualStyleBackColor = False
        '
        'opGeracao_001
        '
        Me.opGeracao_001.BackColor = System.Drawing.SystemColors.Control
        Me.opGeracao_001.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.opGeracao_001.ForeColor = System.Drawing.SystemColors.ControlText
        Me.opGeracao_001.Location = New System.Drawing.Point(8, 36)
        Me.opGeracao_001.Name = "opGeracao_001"
        Me.opGeracao_001.Size = New System.Drawing.Size(138, 17)
        Me.opGeracao_001.TabIndex = 27
        Me.opGeracao_001.TabStop = True
        Me.opGeracao_001.Text = "Resumo por Filial"
        Me.opGeracao_001.UseVisualStyleBackColor = False
        '
        'opGeracao_002
        '
        Me.opGeracao_002.BackColor = System.Drawing.SystemColors.Control
        Me.opGeracao_002.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.opGeracao_002.ForeColor = System.Drawing.SystemColors.ControlText
        Me.opGeracao_002.Location = New System.Drawing.Point(8, 56)
        Me.opGeracao_002.Name = "opGeracao_002"
        Me.opGeracao_002.Size = New System.Drawing.Size(166, 18)
        Me.opGeracao_002.TabIndex = 26
        Me.opGeracao_002.TabStop = True
        Me.opGeracao_002.Text = "Resumo por Filial e C.Custo"
        Me.opGeracao_002.UseVisualStyleBackColor = False
        '
        'Frame1
        '
        Me.Frame1.BackColor = System.Drawing.SystemColors.Control
        Me.Frame1.Controls.Add(Me.opContbl_002)
        Me.Frame1.Controls.Add(Me.opContbl_000)
        Me.Frame1.Controls.Add(Me.opContbl_001)
        Me.Frame1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Frame1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame1.Location = New System.Drawing.Point(8, 184)
        Me.Frame1.Name = "Frame1"
        Me.Frame1.Size = New System.Drawing.Size(521, 41)
        Me.Frame1.TabIndex = 29
        Me.Frame1.TabStop = False
        Me.Frame1.Text = "Contabilização a partir :"
        '
        'opContbl_002
        '
        Me.opContbl_002.BackColor = System.Drawing.SystemColors.Control
        Me.opContbl_002.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.opContbl_002.ForeColor = System.Drawing.SystemColors.ControlText
        Me.opContbl_002.Location = New System.Drawing.Point(360, 18)
        Me.opContbl_002.Name = "opContbl_002"
        Me.opContbl_002.Size = New System.Drawing.Size(121, 17)
        Me.opContbl_002.TabIndex = 37
        Me.opContbl_002.TabStop = True
        Me.opContbl_002.Text = "Rateio Projeto"
        Me.opContbl_002.UseVisualStyleBackColor = False
        '
        'opContbl_000
        '
        Me.opContbl_000.BackColor = System.Drawing.SystemColors.Control
        Me.opContbl_000.Checked = True
        Me.opContbl_000.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.opContbl_000.ForeColor = System.Drawing.SystemColors.ControlText
        Me.opContbl_000.Location = New System.Drawing.Point(12, 18)
        Me.opContbl_000.Name = "opContbl_000"
        Me.opContbl_000.Size = New System.Drawing.Size(129, 17)
        Me.opContbl_000.TabIndex = 31
        Me.opContbl_000.TabStop = True
        Me.opContbl_000.Text = "Ficha Financeira"
        Me.opContbl_000.UseVisualStyleBackColor = False
        '
        'opContbl_001
        '
        Me.opContbl_001.BackColor = System.Drawing.SystemColors.Control
        Me.opContbl_001.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.opContbl_001.ForeColor = System.Drawing.SystemColors.ControlText
        Me.opContbl_001.Location = New System.Drawing.Point(160, 18)
        Me.opContbl_001.Name = "opContbl_001"
        Me.opContbl_001.Size = New System.Drawing.Size(181, 17)
        Me.opContbl_001.TabIndex = 30
        Me.opContbl_001.TabStop = True
        Me.opContbl_001.Text = "Rateio Movimento Variável"
        Me.opContbl_001.UseVisualStyleBackColor = False
        '
        'txGrupo
        '
        Me.txGrupo.Enabled = False
        Me.txGrupo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txGrupo.Location = New System.Drawing.Point(144, 232)
        Me.txGrupo.Name = "txGrupo"
        Me.txGrupo.Size = New System.Drawing.Size(169, 20)
        Me.txGrupo.TabIndex = 32
        Me.txGrupo.TabStop = False
        Me.txGrupo.Text = "TODOS"
        '
        'cmdPLst_003
        '
        Me.cmdPLst_003.BackColor = System.Drawing.SystemColors.Control
        Me.cmdPLst_003.DisabledPicture = CType(resources.GetObject("cmdPLst_003.DisabledPicture"), System.Drawing.Image)
        Me.cmdPLst_003.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdPLst_003.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdPLst_003.Location = New System.Drawing.Point(316, 231)
        Me.cmdPLst_003.Name = "cmdPLst_003"
        Me.cmdPLst_003.Picture = CType(resources.GetObject("cmdPLst_003.Picture"), System.Drawing.Image)
        Me.cmdPLst_003.Size = New System.Drawing.Size(24, 22)
        Me.cmdPLst_003.TabIndex = 34
        Me.cmdPLst_003.Text = "..."
        Me.cmdPLst_003.UseVisualStyleBackColor = False
        '
        'picOk
        '
        Me.picOk.Appearance = VBLibrary.VB6AppearanceConstants.vbAppearFlat
        Me.picOk.BackColor = System.Drawing.SystemColors.Window
        Me.picOk.BackgroundImage = CType(resources.GetObject("picOk.BackgroundImage"), System.Drawing.Image)
        Me.picOk.BorderStyle = VBLibrary.VB6BorderStyleConstants.vbBSSolid
        Me.picOk.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.picOk.ForeColor = System.Drawing.SystemColors.WindowText
        Me.picOk.Location = New System.Drawing.Point(368, 236)
        Me.picOk.Name = "picOk"
        Me.picOk.Size = New System.Drawing.Size(25, 17)
        Me.picOk.TabIndex = 35
        Me.picOk.Visible = False
        '
        'cmdGeraCtbl
        '
        Me.cmdGeraCtbl.BackColor = System.Drawing.SystemColors.Control
        Me.cmdGeraCtbl.Enabled = False
        Me.cmdGeraCtbl.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdGeraCtbl.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdGeraCtbl.Location = New System.Drawing.Point(404, 232)
        Me.cmdGeraCtbl.Name = "cmdGeraCtbl"
        Me.cmdGeraCtbl.Size = New System.Drawing.Size(126, 23)
        Me.cmdGeraCtbl.TabIndex = 36
        Me.cmdGeraCtbl.Text = "&Gera Contabilização"
        Me.cmdGeraCtbl.UseVisualStyleBackColor = False
        '
        'CheckGeraCUS
        '
        Me.CheckGeraCUS.BackColor = System.Drawing.SystemColors.Control
        Me.CheckGeraCUS.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CheckGeraCUS.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CheckGeraCUS.Location = New System.Drawing.Point(408, 55)
        Me.CheckGeraCUS.Name = "CheckGeraCUS"
        Me.CheckGeraCUS.Size = New System.Drawing.Size(121, 32)
        Me.CheckGeraCUS.TabIndex = 39
        Me.CheckGeraCUS.Text = "Busca Lotação do Campo de Usuário"
        Me.CheckGeraCUS.UseVisualStyleBackColor = False
        Me.CheckGeraCUS.Visible = False
        '
        'Picture1
        '
        Me.Picture1.BackColor = System.Drawing.SystemColors.Window
        Me.Picture1.BorderStyle = VBLibrary.VB6BorderStyleConstants.vbBSSolid
        Me.Picture1.Controls.Add(Me.Label12)
        Me.Picture1.Controls.Add(Me.Label13)
        Me.Picture1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Picture1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Picture1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Picture1.Location = New System.Drawing.Point(0, 0)
        Me.Picture1.Name = "Picture1"
        Me.Picture1.Size = New System.Drawing.Size(559, 49)
        Me.Picture1.TabIndex = 1
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.BackColor = System.Drawing.SystemColors.Control
        Me.Label12.BackStyle = VBLibrary.VB6BackStyleConstants.vbTransparent
        Me.Label12.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label12.Location = New System.Drawing.Point(8, 4)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(160, 13)
        Me.Label12.TabIndex = 3
        Me.Label12.Text = "Geração da Contabilização"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.BackColor = System.Drawing.SystemColors.Control
        Me.Label13.BackStyle = VBLibrary.VB6BackStyleConstants.vbTransparent
        Me.Label13.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label13.Location = New System.Drawing.Point(20, 24)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(223, 13)
        Me.Label13.TabIndex = 2
        Me.Label13.Text = "Geração da Contabilização conforme opções."
        '
        'CRTBAR1
        '
        Me.CRTBAR1.Align = VBLibrary.VBRUN.AlignConstants.vbAlignTop
        Me.CRTBAR1.BackColor = System.Drawing.SystemColors.Control
        Me.CRTBAR1.Dock = System.Windows.Forms.DockStyle.Top
        Me.CRTBAR1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CRTBAR1.Location = New System.Drawing.Point(0, 49)
        Me.CRTBAR1.Name = "CRTBAR1"
        Me.CRTBAR1.Size = New System.Drawing.Size(559, 39)
        Me.CRTBAR1.TabIndex = 4
        '
        'f77GeraContabilizacao
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.AutoSize = True
        Me.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.BorderStyle = VBLibrary.VBRUN.FormBorderStyleConstants.vbFixedSingle
        Me.ClientSize = New System.Drawing.Size(559, 393)
        Me.Controls.Add(Me.CRTBAR1)
        Me.Controls.Add(Me.Picture1)
        Me.Controls.Add(Me.SSTab1)
        Me.HelpContextID = 120303000
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Location = New System.Drawing.Point(68, 70)
        Me.MaxButton = False
        Me.MDIChild = True
        Me.MinButton = False
        Me.MinimizeBox = False
        Me.Name = "f77GeraContabilizacao"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Contabilização"
        CType(Me.SSTab1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SSTab1.ResumeLayout(False)
        Me.SSTab1_TabPage0.ResumeLayout(False)
        Me.SSTab1_TabPage0.PerformLayout()
        CType(Me.grCot, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SSTab1_TabPage1.ResumeLayout(False)
        Me.SSTab1_TabPage1.PerformLayout()
        CType(Me.PL1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.frCmpUs101.ResumeLayout(False)
        Me.frCmpUs101.PerformLayout()
        Me.frPlanoAux.ResumeLayout(False)
        Me.frPlanoAux.PerformLayout()
        Me.Frame2.ResumeLayout(False)
        Me.Frame1.ResumeLayout(False)
        CType(Me.picOk, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Picture1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Picture1.ResumeLayout(False)
        Me.Picture1.PerformLayout()
        CType(Me.CRTBAR1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

#End Region

End Class
