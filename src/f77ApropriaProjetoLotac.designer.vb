Partial Class f77ApropriaProjetoLotac
	Inherits VBLibrary.VB6Form
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(f77ApropriaProjetoLotac))
		Me.Picture1 = New VBLibrary.VB6PictureBox
		Me.Label12 = New VBLibrary.VB6Label
		Me.Label13 = New VBLibrary.VB6Label
		Me.SSTab1 = New VBLibrary.VB6SSTab
		Me.SSTab1_TabPage0 = New System.Windows.Forms.TabPage
		Me.lstEmpresa = New VBLibrary.VB6CheckedListBox
		Me.cmdSelEmpTodos = New VBLibrary.VB6CommandButton
		Me.cmdDesmEmpTodos = New VBLibrary.VB6CommandButton
		Me.SSTab1_TabPage1 = New System.Windows.Forms.TabPage
		Me.cmdDesTodos = New VBLibrary.VB6CommandButton
		Me.cmdSelTodos = New VBLibrary.VB6CommandButton
		Me.lstTpFolha = New VBLibrary.VB6CheckedListBox
		Me.SSTab1_TabPage2 = New System.Windows.Forms.TabPage
		Me.Label4 = New VBLibrary.VB6Label
		Me.Label3 = New VBLibrary.VB6Label
		Me.Label5 = New VBLibrary.VB6Label
		Me.txeCompet = New VBLibrary.VB6MaskEdBox
		Me.grCot = New VBLibrary.VB6MSFlexGrid
		Me.picOk = New VBLibrary.VB6PictureBox
		Me.cmdBuscaFolhas = New VBLibrary.VB6CommandButton
		Me.CmdSelTodasFolhas = New VBLibrary.VB6CommandButton
		Me.CmdDesTodasFolhas = New VBLibrary.VB6CommandButton
		Me.SSTab1_TabPage3 = New System.Windows.Forms.TabPage
		Me.cmdFolhaResumo = New VBLibrary.VB6CommandButton
		Me.cmdPLst_000 = New VBLibrary.VB6CommandButton
		Me.txNomeProjeto = New VBLibrary.VB6TextBox
		Me.Frame4 = New VBLibrary.VB6Frame
		Me.txCodIndic = New VBLibrary.VB6TextBox
		Me.cmdCotacao = New VBLibrary.VB6CommandButton
		Me.txValorCotac = New VBLibrary.VB6TextBox
		Me.txMultiplCotac = New VBLibrary.VB6TextBox
		Me.txDivisCotac = New VBLibrary.VB6TextBox
		Me.txNomeIndic = New VBLibrary.VB6TextBox
		Me.cmdPLst_001 = New VBLibrary.VB6CommandButton
		Me.txeDataCotac = New VBLibrary.VB6MaskEdBox
		Me.Label9 = New VBLibrary.VB6Label
		Me.Label7 = New VBLibrary.VB6Label
		Me.Label2 = New VBLibrary.VB6Label
		Me.Label1 = New VBLibrary.VB6Label
		Me.Label6 = New VBLibrary.VB6Label
		Me.Label8 = New VBLibrary.VB6Label
		Me.Frame2 = New VBLibrary.VB6Frame
		Me.optOpc_001 = New VBLibrary.VB6OptionButton
		Me.optOpc_000 = New VBLibrary.VB6OptionButton
		Me.Frame3 = New VBLibrary.VB6Frame
		Me.opRes_001 = New VBLibrary.VB6OptionButton
		Me.opRes_000 = New VBLibrary.VB6OptionButton
		Me.PL1 = New CRPLst80.PL
		Me.Label10 = New VBLibrary.VB6Label
		Me.cmdGeraRateio = New VBLibrary.VB6CommandButton
		Me.CRTBAR1 = New CRToolBar80.CRTBAR
		CType(Me.Picture1, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.Picture1.SuspendLayout()
		CType(Me.SSTab1, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.SSTab1.SuspendLayout()
		Me.SSTab1_TabPage0.SuspendLayout()
		Me.SSTab1_TabPage1.SuspendLayout()
		Me.SSTab1_TabPage2.SuspendLayout()
		CType(Me.grCot, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.picOk, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.SSTab1_TabPage3.SuspendLayout()
		Me.Frame4.SuspendLayout()
		Me.Frame2.SuspendLayout()
		Me.Frame3.SuspendLayout()
		CType(Me.PL1, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.CRTBAR1, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.SuspendLayout()
		'
		'Picture1
		'
		Me.Picture1.BackColor = System.Drawing.SystemColors.Window
		Me.Picture1.BorderStyle = VBLibrary.VB6BorderStyleConstants.FixedSingle
		Me.Picture1.Controls.Add(Me.Label12)
		Me.Picture1.Controls.Add(Me.Label13)
		Me.Picture1.Dock = System.Windows.Forms.DockStyle.Top
		Me.Picture1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Picture1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Picture1.Location = New System.Drawing.Point(0, 0)
		Me.Picture1.Name = "Picture1"
		Me.Picture1.Size = New System.Drawing.Size(633, 49)
		Me.Picture1.TabIndex = 2
		'
		'Label12
		'
		Me.Label12.AutoSize = True
		Me.Label12.BackColor = System.Drawing.SystemColors.Control
		Me.Label12.BackStyle = VBLibrary.VB6BackStyleConstants.Transparent
		Me.Label12.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label12.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label12.Location = New System.Drawing.Point(8, 4)
		Me.Label12.Name = "Label12"
		Me.Label12.Size = New System.Drawing.Size(187, 13)
		Me.Label12.TabIndex = 4
		Me.Label12.Text = "Cálculo Apropriação por Projeto"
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
		Me.Label13.Size = New System.Drawing.Size(305, 13)
		Me.Label13.TabIndex = 3
		Me.Label13.Text = "Cálcula a  Apropriação das Folhas de  Pagamento por Projetos."
		'
		'SSTab1
		'
		Me.SSTab1.Controls.Add(Me.SSTab1_TabPage0)
		Me.SSTab1.Controls.Add(Me.SSTab1_TabPage1)
		Me.SSTab1.Controls.Add(Me.SSTab1_TabPage2)
		Me.SSTab1.Controls.Add(Me.SSTab1_TabPage3)
		Me.SSTab1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.SSTab1.ItemSize = New System.Drawing.Size(62, 20)
		Me.SSTab1.Location = New System.Drawing.Point(8, 96)
		Me.SSTab1.Multiline = True
		Me.SSTab1.Name = "SSTab1"
		Me.SSTab1.SelectedIndex = 0
		Me.SSTab1.ShowToolTips = True
		Me.SSTab1.Size = New System.Drawing.Size(621, 265)
		Me.SSTab1.SizeMode = System.Windows.Forms.TabSizeMode.FillToRight
		Me.SSTab1.Tab = 0
		Me.SSTab1.TabCaptionAlignment = System.Drawing.StringAlignment.Center
		Me.SSTab1.TabIndex = 1
		Me.SSTab1.TabMaxWidth = 0.0!
		'
		'SSTab1_TabPage0
		'
		Me.SSTab1_TabPage0.BackColor = System.Drawing.SystemColors.Control
		Me.SSTab1_TabPage0.Controls.Add(Me.lstEmpresa)
		Me.SSTab1_TabPage0.Controls.Add(Me.cmdSelEmpTodos)
		Me.SSTab1_TabPage0.Controls.Add(Me.cmdDesmEmpTodos)
		Me.SSTab1_TabPage0.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.SSTab1_TabPage0.Location = New System.Drawing.Point(4, 24)
		Me.SSTab1_TabPage0.Name = "SSTab1_TabPage0"
		Me.SSTab1_TabPage0.Size = New System.Drawing.Size(613, 237)
		Me.SSTab1_TabPage0.TabIndex = 0
		Me.SSTab1_TabPage0.Text = "Empresas"
		'
		'lstEmpresa
		'
		Me.lstEmpresa.CheckOnClick = True
		Me.lstEmpresa.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lstEmpresa.ItemDataValues = "lstEmpresa\r0"
		Me.lstEmpresa.Location = New System.Drawing.Point(12, 12)
		Me.lstEmpresa.Name = "lstEmpresa"
		Me.lstEmpresa.Size = New System.Drawing.Size(405, 214)
		Me.lstEmpresa.TabIndex = 39
		'
		'cmdSelEmpTodos
		'
		Me.cmdSelEmpTodos.BackColor = System.Drawing.SystemColors.Control
		Me.cmdSelEmpTodos.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdSelEmpTodos.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdSelEmpTodos.Location = New System.Drawing.Point(432, 176)
		Me.cmdSelEmpTodos.Name = "cmdSelEmpTodos"
		Me.cmdSelEmpTodos.Size = New System.Drawing.Size(109, 22)
		Me.cmdSelEmpTodos.TabIndex = 38
		Me.cmdSelEmpTodos.Text = "&Seleciona Todos"
		Me.cmdSelEmpTodos.UseVisualStyleBackColor = False
		'
		'cmdDesmEmpTodos
		'
		Me.cmdDesmEmpTodos.BackColor = System.Drawing.SystemColors.Control
		Me.cmdDesmEmpTodos.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdDesmEmpTodos.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdDesmEmpTodos.Location = New System.Drawing.Point(432, 204)
		Me.cmdDesmEmpTodos.Name = "cmdDesmEmpTodos"
		Me.cmdDesmEmpTodos.Size = New System.Drawing.Size(109, 22)
		Me.cmdDesmEmpTodos.TabIndex = 37
		Me.cmdDesmEmpTodos.Text = "&Desmarca Todos"
		Me.cmdDesmEmpTodos.UseVisualStyleBackColor = False
		'
		'SSTab1_TabPage1
		'
		Me.SSTab1_TabPage1.BackColor = System.Drawing.SystemColors.Control
		Me.SSTab1_TabPage1.Controls.Add(Me.cmdDesTodos)
		Me.SSTab1_TabPage1.Controls.Add(Me.cmdSelTodos)
		Me.SSTab1_TabPage1.Controls.Add(Me.lstTpFolha)
		Me.SSTab1_TabPage1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.SSTab1_TabPage1.Location = New System.Drawing.Point(4, 24)
		Me.SSTab1_TabPage1.Name = "SSTab1_TabPage1"
		Me.SSTab1_TabPage1.Size = New System.Drawing.Size(613, 237)
		Me.SSTab1_TabPage1.TabIndex = 1
		Me.SSTab1_TabPage1.Text = "Tipos de Folha"
		'
		'cmdDesTodos
		'
		Me.cmdDesTodos.BackColor = System.Drawing.SystemColors.Control
		Me.cmdDesTodos.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdDesTodos.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdDesTodos.Location = New System.Drawing.Point(432, 204)
		Me.cmdDesTodos.Name = "cmdDesTodos"
		Me.cmdDesTodos.Size = New System.Drawing.Size(109, 22)
		Me.cmdDesTodos.TabIndex = 40
		Me.cmdDesTodos.Text = "&Desmarca Todos"
		Me.cmdDesTodos.UseVisualStyleBackColor = False
		'
		'cmdSelTodos
		'
		Me.cmdSelTodos.BackColor = System.Drawing.SystemColors.Control
		Me.cmdSelTodos.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdSelTodos.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdSelTodos.Location = New System.Drawing.Point(432, 176)
		Me.cmdSelTodos.Name = "cmdSelTodos"
		Me.cmdSelTodos.Size = New System.Drawing.Size(109, 22)
		Me.cmdSelTodos.TabIndex = 41
		Me.cmdSelTodos.Text = "&Seleciona Todos"
		Me.cmdSelTodos.UseVisualStyleBackColor = False
		'
		'lstTpFolha
		'
		Me.lstTpFolha.CheckOnClick = True
		Me.lstTpFolha.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lstTpFolha.Location = New System.Drawing.Point(12, 12)
		Me.lstTpFolha.Name = "lstTpFolha"
		Me.lstTpFolha.Size = New System.Drawing.Size(405, 214)
		Me.lstTpFolha.TabIndex = 42
		'
		'SSTab1_TabPage2
		'
		Me.SSTab1_TabPage2.BackColor = System.Drawing.SystemColors.Control
		Me.SSTab1_TabPage2.Controls.Add(Me.Label4)
		Me.SSTab1_TabPage2.Controls.Add(Me.Label3)
		Me.SSTab1_TabPage2.Controls.Add(Me.Label5)
		Me.SSTab1_TabPage2.Controls.Add(Me.txeCompet)
		Me.SSTab1_TabPage2.Controls.Add(Me.grCot)
		Me.SSTab1_TabPage2.Controls.Add(Me.picOk)
		Me.SSTab1_TabPage2.Controls.Add(Me.cmdBuscaFolhas)
		Me.SSTab1_TabPage2.Controls.Add(Me.CmdSelTodasFolhas)
		Me.SSTab1_TabPage2.Controls.Add(Me.CmdDesTodasFolhas)
		Me.SSTab1_TabPage2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.SSTab1_TabPage2.Location = New System.Drawing.Point(4, 24)
		Me.SSTab1_TabPage2.Name = "SSTab1_TabPage2"
		Me.SSTab1_TabPage2.Size = New System.Drawing.Size(613, 237)
		Me.SSTab1_TabPage2.TabIndex = 2
		Me.SSTab1_TabPage2.Text = "Seleção de Folhas"
		'
		'Label4
		'
		Me.Label4.Appearance = VBLibrary.VB6AppearanceConstants.Flat
		Me.Label4.AutoSize = True
		Me.Label4.BackColor = System.Drawing.SystemColors.Window
		Me.Label4.BackStyle = VBLibrary.VB6BackStyleConstants.Transparent
		Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label4.ForeColor = System.Drawing.SystemColors.WindowText
		Me.Label4.Location = New System.Drawing.Point(5, 4)
		Me.Label4.Name = "Label4"
		Me.Label4.Size = New System.Drawing.Size(69, 13)
		Me.Label4.TabIndex = 10
		Me.Label4.Text = "Competência"
		'
		'Label3
		'
		Me.Label3.Appearance = VBLibrary.VB6AppearanceConstants.Flat
		Me.Label3.AutoSize = True
		Me.Label3.BackColor = System.Drawing.SystemColors.Window
		Me.Label3.BackStyle = VBLibrary.VB6BackStyleConstants.Transparent
		Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label3.ForeColor = System.Drawing.SystemColors.WindowText
		Me.Label3.Location = New System.Drawing.Point(4, 47)
		Me.Label3.Name = "Label3"
		Me.Label3.Size = New System.Drawing.Size(78, 13)
		Me.Label3.TabIndex = 11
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
		Me.Label5.Location = New System.Drawing.Point(84, 47)
		Me.Label5.Name = "Label5"
		Me.Label5.Size = New System.Drawing.Size(166, 13)
		Me.Label5.TabIndex = 12
		Me.Label5.Text = "(Assinale a folha a ser apropriada)"
		'
		'txeCompet
		'
		Me.txeCompet.ClipMode = VBLibrary.MSMask.ClipModeConstants.mskExcludeLiterals
		Me.txeCompet.CutCopyMaskFormat = System.Windows.Forms.MaskFormat.ExcludePromptAndLiterals
		Me.txeCompet.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txeCompet.HidePromptOnLeave = True
		Me.txeCompet.Location = New System.Drawing.Point(8, 21)
		Me.txeCompet.Mask = "####\/##"
		Me.txeCompet.Name = "txeCompet"
		Me.txeCompet.ResetOnPrompt = False
		Me.txeCompet.ResetOnSpace = False
		Me.txeCompet.Size = New System.Drawing.Size(63, 20)
		Me.txeCompet.TabIndex = 9
		Me.txeCompet.TextMaskFormat = System.Windows.Forms.MaskFormat.ExcludePromptAndLiterals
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
		Me.grCot.GridLineWidth = 0
		Me.grCot.HighLight = VBLibrary.MSFlexGridLib.HighLightSettings.flexHighlightNever
		Me.grCot.Location = New System.Drawing.Point(7, 64)
		Me.grCot.Name = "grCot"
		Me.grCot.Redraw = False
		Me.grCot.ScrollBars = VBLibrary.MSFlexGridLib.ScrollBarsSettings.flexScrollBarVertical
		Me.grCot.SelectionMode = VBLibrary.MSFlexGridLib.SelectionModeSettings.flexSelectionByRow
		Me.grCot.Size = New System.Drawing.Size(599, 141)
		Me.grCot.TabIndex = 8
		'
		'picOk
		'
		Me.picOk.Appearance = VBLibrary.VB6AppearanceConstants.Flat
		Me.picOk.BackColor = System.Drawing.SystemColors.Window
		Me.picOk.BackgroundImage = CType(resources.GetObject("picOk.BackgroundImage"), System.Drawing.Image)
		Me.picOk.BorderStyle = VBLibrary.VB6BorderStyleConstants.FixedSingle
		Me.picOk.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.picOk.ForeColor = System.Drawing.SystemColors.WindowText
		Me.picOk.Location = New System.Drawing.Point(388, 20)
		Me.picOk.Name = "picOk"
		Me.picOk.Size = New System.Drawing.Size(25, 17)
		Me.picOk.TabIndex = 6
		Me.picOk.Visible = False
		'
		'cmdBuscaFolhas
		'
		Me.cmdBuscaFolhas.BackColor = System.Drawing.SystemColors.Control
		Me.cmdBuscaFolhas.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdBuscaFolhas.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdBuscaFolhas.Location = New System.Drawing.Point(76, 21)
		Me.cmdBuscaFolhas.Name = "cmdBuscaFolhas"
		Me.cmdBuscaFolhas.Size = New System.Drawing.Size(109, 22)
		Me.cmdBuscaFolhas.TabIndex = 7
		Me.cmdBuscaFolhas.Text = "&Busca Folhas"
		Me.cmdBuscaFolhas.UseVisualStyleBackColor = False
		'
		'CmdSelTodasFolhas
		'
		Me.CmdSelTodasFolhas.BackColor = System.Drawing.SystemColors.Control
		Me.CmdSelTodasFolhas.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.CmdSelTodasFolhas.ForeColor = System.Drawing.SystemColors.ControlText
		Me.CmdSelTodasFolhas.Location = New System.Drawing.Point(368, 212)
		Me.CmdSelTodasFolhas.Name = "CmdSelTodasFolhas"
		Me.CmdSelTodasFolhas.Size = New System.Drawing.Size(109, 22)
		Me.CmdSelTodasFolhas.TabIndex = 43
		Me.CmdSelTodasFolhas.Text = "&Seleciona Todos"
		Me.CmdSelTodasFolhas.UseVisualStyleBackColor = False
		'
		'CmdDesTodasFolhas
		'
		Me.CmdDesTodasFolhas.BackColor = System.Drawing.SystemColors.Control
		Me.CmdDesTodasFolhas.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.CmdDesTodasFolhas.ForeColor = System.Drawing.SystemColors.ControlText
		Me.CmdDesTodasFolhas.Location = New System.Drawing.Point(484, 212)
		Me.CmdDesTodasFolhas.Name = "CmdDesTodasFolhas"
		Me.CmdDesTodasFolhas.Size = New System.Drawing.Size(109, 22)
		Me.CmdDesTodasFolhas.TabIndex = 44
		Me.CmdDesTodasFolhas.Text = "&Desmarca Todos"
		Me.CmdDesTodasFolhas.UseVisualStyleBackColor = False
		'
		'SSTab1_TabPage3
		'
		Me.SSTab1_TabPage3.BackColor = System.Drawing.SystemColors.Control
		Me.SSTab1_TabPage3.Controls.Add(Me.cmdFolhaResumo)
		Me.SSTab1_TabPage3.Controls.Add(Me.cmdPLst_000)
		Me.SSTab1_TabPage3.Controls.Add(Me.txNomeProjeto)
		Me.SSTab1_TabPage3.Controls.Add(Me.Frame4)
		Me.SSTab1_TabPage3.Controls.Add(Me.Frame2)
		Me.SSTab1_TabPage3.Controls.Add(Me.Frame3)
		Me.SSTab1_TabPage3.Controls.Add(Me.PL1)
		Me.SSTab1_TabPage3.Controls.Add(Me.Label10)
		Me.SSTab1_TabPage3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.SSTab1_TabPage3.Location = New System.Drawing.Point(4, 24)
		Me.SSTab1_TabPage3.Name = "SSTab1_TabPage3"
		Me.SSTab1_TabPage3.Size = New System.Drawing.Size(613, 237)
		Me.SSTab1_TabPage3.TabIndex = 3
		Me.SSTab1_TabPage3.Text = "Opções de Emissão"
		'
		'cmdFolhaResumo
		'
		Me.cmdFolhaResumo.BackColor = System.Drawing.SystemColors.Control
		Me.cmdFolhaResumo.Enabled = False
		Me.cmdFolhaResumo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdFolhaResumo.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdFolhaResumo.Location = New System.Drawing.Point(12, 203)
		Me.cmdFolhaResumo.Name = "cmdFolhaResumo"
		Me.cmdFolhaResumo.Size = New System.Drawing.Size(197, 22)
		Me.cmdFolhaResumo.TabIndex = 46
		Me.cmdFolhaResumo.Text = "&Rateio Folha de Pagamento/Resumo"
		Me.cmdFolhaResumo.UseVisualStyleBackColor = False
		'
		'cmdPLst_000
		'
		Me.cmdPLst_000.BackColor = System.Drawing.SystemColors.Control
		Me.cmdPLst_000.DisabledPicture = CType(resources.GetObject("cmdPLst_000.DisabledPicture"), System.Drawing.Image)
		Me.cmdPLst_000.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdPLst_000.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdPLst_000.Location = New System.Drawing.Point(280, 35)
		Me.cmdPLst_000.Name = "cmdPLst_000"
		Me.cmdPLst_000.Size = New System.Drawing.Size(24, 22)
		Me.cmdPLst_000.Style = VBLibrary.VBRUN.ButtonConstants.vbButtonGraphical
		Me.cmdPLst_000.TabIndex = 36
		Me.cmdPLst_000.Text = "..."
		Me.cmdPLst_000.UseVisualStyleBackColor = False
		'
		'txNomeProjeto
		'
		Me.txNomeProjeto.Enabled = False
		Me.txNomeProjeto.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txNomeProjeto.Location = New System.Drawing.Point(12, 36)
		Me.txNomeProjeto.Name = "txNomeProjeto"
		Me.txNomeProjeto.Size = New System.Drawing.Size(261, 20)
		Me.txNomeProjeto.TabIndex = 34
		'
		'Frame4
		'
		Me.Frame4.BackColor = System.Drawing.SystemColors.Control
		Me.Frame4.Controls.Add(Me.txCodIndic)
		Me.Frame4.Controls.Add(Me.cmdCotacao)
		Me.Frame4.Controls.Add(Me.txValorCotac)
		Me.Frame4.Controls.Add(Me.txMultiplCotac)
		Me.Frame4.Controls.Add(Me.txDivisCotac)
		Me.Frame4.Controls.Add(Me.txNomeIndic)
		Me.Frame4.Controls.Add(Me.cmdPLst_001)
		Me.Frame4.Controls.Add(Me.txeDataCotac)
		Me.Frame4.Controls.Add(Me.Label9)
		Me.Frame4.Controls.Add(Me.Label7)
		Me.Frame4.Controls.Add(Me.Label2)
		Me.Frame4.Controls.Add(Me.Label1)
		Me.Frame4.Controls.Add(Me.Label6)
		Me.Frame4.Controls.Add(Me.Label8)
		Me.Frame4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Frame4.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Frame4.Location = New System.Drawing.Point(344, 20)
		Me.Frame4.Name = "Frame4"
		Me.Frame4.Size = New System.Drawing.Size(225, 185)
		Me.Frame4.TabIndex = 19
		Me.Frame4.TabStop = False
		Me.Frame4.Text = "Demonstração em Moeda Alternativa"
		'
		'txCodIndic
		'
		Me.txCodIndic.Enabled = False
		Me.txCodIndic.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txCodIndic.Location = New System.Drawing.Point(8, 36)
		Me.txCodIndic.MaxLength = 8
		Me.txCodIndic.Name = "txCodIndic"
		Me.txCodIndic.Size = New System.Drawing.Size(83, 20)
		Me.txCodIndic.TabIndex = 26
		Me.txCodIndic.TabStop = False
		Me.txCodIndic.Text = " "
		'
		'cmdCotacao
		'
		Me.cmdCotacao.BackColor = System.Drawing.SystemColors.Control
		Me.cmdCotacao.Enabled = False
		Me.cmdCotacao.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdCotacao.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdCotacao.Location = New System.Drawing.Point(132, 35)
		Me.cmdCotacao.Name = "cmdCotacao"
		Me.cmdCotacao.Size = New System.Drawing.Size(77, 22)
		Me.cmdCotacao.TabIndex = 25
		Me.cmdCotacao.Text = "Cotação"
		Me.cmdCotacao.UseVisualStyleBackColor = False
		'
		'txValorCotac
		'
		Me.txValorCotac.Enabled = False
		Me.txValorCotac.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txValorCotac.Location = New System.Drawing.Point(104, 116)
		Me.txValorCotac.Name = "txValorCotac"
		Me.txValorCotac.Size = New System.Drawing.Size(105, 20)
		Me.txValorCotac.TabIndex = 24
		'
		'txMultiplCotac
		'
		Me.txMultiplCotac.Enabled = False
		Me.txMultiplCotac.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txMultiplCotac.Location = New System.Drawing.Point(8, 156)
		Me.txMultiplCotac.Name = "txMultiplCotac"
		Me.txMultiplCotac.Size = New System.Drawing.Size(81, 20)
		Me.txMultiplCotac.TabIndex = 23
		'
		'txDivisCotac
		'
		Me.txDivisCotac.Enabled = False
		Me.txDivisCotac.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txDivisCotac.Location = New System.Drawing.Point(104, 156)
		Me.txDivisCotac.Name = "txDivisCotac"
		Me.txDivisCotac.Size = New System.Drawing.Size(77, 20)
		Me.txDivisCotac.TabIndex = 22
		'
		'txNomeIndic
		'
		Me.txNomeIndic.Enabled = False
		Me.txNomeIndic.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txNomeIndic.Location = New System.Drawing.Point(8, 76)
		Me.txNomeIndic.Name = "txNomeIndic"
		Me.txNomeIndic.Size = New System.Drawing.Size(201, 20)
		Me.txNomeIndic.TabIndex = 21
		'
		'cmdPLst_001
		'
		Me.cmdPLst_001.BackColor = System.Drawing.SystemColors.Control
		Me.cmdPLst_001.DisabledPicture = CType(resources.GetObject("cmdPLst_001.DisabledPicture"), System.Drawing.Image)
		Me.cmdPLst_001.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdPLst_001.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdPLst_001.Location = New System.Drawing.Point(96, 35)
		Me.cmdPLst_001.Name = "cmdPLst_001"
		Me.cmdPLst_001.Size = New System.Drawing.Size(24, 22)
		Me.cmdPLst_001.Style = VBLibrary.VBRUN.ButtonConstants.vbButtonGraphical
		Me.cmdPLst_001.TabIndex = 20
		Me.cmdPLst_001.Text = "..."
		Me.cmdPLst_001.UseVisualStyleBackColor = False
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
		Me.txeDataCotac.TabIndex = 27
		Me.txeDataCotac.TextMaskFormat = System.Windows.Forms.MaskFormat.IncludePromptAndLiterals
		'
		'Label9
		'
		Me.Label9.AutoSize = True
		Me.Label9.BackColor = System.Drawing.SystemColors.Control
		Me.Label9.BackStyle = VBLibrary.VB6BackStyleConstants.Transparent
		Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label9.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label9.Location = New System.Drawing.Point(5, 19)
		Me.Label9.Name = "Label9"
		Me.Label9.Size = New System.Drawing.Size(87, 13)
		Me.Label9.TabIndex = 33
		Me.Label9.Text = "Codigo Indicador"
		'
		'Label7
		'
		Me.Label7.AutoSize = True
		Me.Label7.BackColor = System.Drawing.SystemColors.Control
		Me.Label7.BackStyle = VBLibrary.VB6BackStyleConstants.Transparent
		Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label7.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label7.Location = New System.Drawing.Point(5, 99)
		Me.Label7.Name = "Label7"
		Me.Label7.Size = New System.Drawing.Size(30, 13)
		Me.Label7.TabIndex = 32
		Me.Label7.Text = "Data"
		'
		'Label2
		'
		Me.Label2.AutoSize = True
		Me.Label2.BackColor = System.Drawing.SystemColors.Control
		Me.Label2.BackStyle = VBLibrary.VB6BackStyleConstants.Transparent
		Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label2.Location = New System.Drawing.Point(101, 99)
		Me.Label2.Name = "Label2"
		Me.Label2.Size = New System.Drawing.Size(31, 13)
		Me.Label2.TabIndex = 31
		Me.Label2.Text = "Valor"
		'
		'Label1
		'
		Me.Label1.AutoSize = True
		Me.Label1.BackColor = System.Drawing.SystemColors.Control
		Me.Label1.BackStyle = VBLibrary.VB6BackStyleConstants.Transparent
		Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label1.Location = New System.Drawing.Point(5, 139)
		Me.Label1.Name = "Label1"
		Me.Label1.Size = New System.Drawing.Size(66, 13)
		Me.Label1.TabIndex = 30
		Me.Label1.Text = "Multiplicador"
		'
		'Label6
		'
		Me.Label6.AutoSize = True
		Me.Label6.BackColor = System.Drawing.SystemColors.Control
		Me.Label6.BackStyle = VBLibrary.VB6BackStyleConstants.Transparent
		Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label6.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label6.Location = New System.Drawing.Point(101, 139)
		Me.Label6.Name = "Label6"
		Me.Label6.Size = New System.Drawing.Size(39, 13)
		Me.Label6.TabIndex = 29
		Me.Label6.Text = "Divisor"
		'
		'Label8
		'
		Me.Label8.AutoSize = True
		Me.Label8.BackColor = System.Drawing.SystemColors.Control
		Me.Label8.BackStyle = VBLibrary.VB6BackStyleConstants.Transparent
		Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label8.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label8.Location = New System.Drawing.Point(5, 59)
		Me.Label8.Name = "Label8"
		Me.Label8.Size = New System.Drawing.Size(73, 13)
		Me.Label8.TabIndex = 28
		Me.Label8.Text = "Denominação"
		'
		'Frame2
		'
		Me.Frame2.BackColor = System.Drawing.SystemColors.Control
		Me.Frame2.Controls.Add(Me.optOpc_001)
		Me.Frame2.Controls.Add(Me.optOpc_000)
		Me.Frame2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Frame2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Frame2.Location = New System.Drawing.Point(12, 64)
		Me.Frame2.Name = "Frame2"
		Me.Frame2.Size = New System.Drawing.Size(145, 61)
		Me.Frame2.TabIndex = 16
		Me.Frame2.TabStop = False
		Me.Frame2.Text = "Opções de Emissão"
		'
		'optOpc_001
		'
		Me.optOpc_001.BackColor = System.Drawing.SystemColors.Control
		Me.optOpc_001.Enabled = False
		Me.optOpc_001.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.optOpc_001.ForeColor = System.Drawing.SystemColors.ControlText
		Me.optOpc_001.Location = New System.Drawing.Point(12, 38)
		Me.optOpc_001.Name = "optOpc_001"
		Me.optOpc_001.Size = New System.Drawing.Size(128, 17)
		Me.optOpc_001.TabIndex = 18
		Me.optOpc_001.TabStop = True
		Me.optOpc_001.Text = "Projeto  Específico"
		Me.optOpc_001.UseVisualStyleBackColor = False
		'
		'optOpc_000
		'
		Me.optOpc_000.BackColor = System.Drawing.SystemColors.Control
		Me.optOpc_000.Checked = True
		Me.optOpc_000.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.optOpc_000.ForeColor = System.Drawing.SystemColors.ControlText
		Me.optOpc_000.Location = New System.Drawing.Point(12, 18)
		Me.optOpc_000.Name = "optOpc_000"
		Me.optOpc_000.Size = New System.Drawing.Size(76, 17)
		Me.optOpc_000.TabIndex = 17
		Me.optOpc_000.TabStop = True
		Me.optOpc_000.Text = "Empresa"
		Me.optOpc_000.UseVisualStyleBackColor = False
		'
		'Frame3
		'
		Me.Frame3.BackColor = System.Drawing.SystemColors.Control
		Me.Frame3.Controls.Add(Me.opRes_001)
		Me.Frame3.Controls.Add(Me.opRes_000)
		Me.Frame3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Frame3.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Frame3.Location = New System.Drawing.Point(164, 64)
		Me.Frame3.Name = "Frame3"
		Me.Frame3.Size = New System.Drawing.Size(133, 61)
		Me.Frame3.TabIndex = 13
		Me.Frame3.TabStop = False
		Me.Frame3.Text = "Resumos por"
		'
		'opRes_001
		'
		Me.opRes_001.BackColor = System.Drawing.SystemColors.Control
		Me.opRes_001.Checked = True
		Me.opRes_001.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.opRes_001.ForeColor = System.Drawing.SystemColors.ControlText
		Me.opRes_001.Location = New System.Drawing.Point(12, 38)
		Me.opRes_001.Name = "opRes_001"
		Me.opRes_001.Size = New System.Drawing.Size(93, 17)
		Me.opRes_001.TabIndex = 15
		Me.opRes_001.TabStop = True
		Me.opRes_001.Text = "Projeto"
		Me.opRes_001.UseVisualStyleBackColor = False
		'
		'opRes_000
		'
		Me.opRes_000.BackColor = System.Drawing.SystemColors.Control
		Me.opRes_000.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.opRes_000.ForeColor = System.Drawing.SystemColors.ControlText
		Me.opRes_000.Location = New System.Drawing.Point(12, 18)
		Me.opRes_000.Name = "opRes_000"
		Me.opRes_000.Size = New System.Drawing.Size(101, 17)
		Me.opRes_000.TabIndex = 14
		Me.opRes_000.TabStop = True
		Me.opRes_000.Text = "Empresa"
		Me.opRes_000.UseVisualStyleBackColor = False
		'
		'PL1
		'
		Me.PL1.BackColor = System.Drawing.SystemColors.Control
		Me.PL1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.PL1.InvisibleAtRuntime = True
		Me.PL1.KeyPreview = True
		Me.PL1.Location = New System.Drawing.Point(296, 164)
		Me.PL1.Name = "PL1"
		Me.PL1.Size = New System.Drawing.Size(22, 22)
		Me.PL1.TabIndex = 37
		'
		'Label10
		'
		Me.Label10.AutoSize = True
		Me.Label10.BackColor = System.Drawing.SystemColors.Control
		Me.Label10.BackStyle = VBLibrary.VB6BackStyleConstants.Transparent
		Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label10.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label10.Location = New System.Drawing.Point(9, 20)
		Me.Label10.Name = "Label10"
		Me.Label10.Size = New System.Drawing.Size(40, 13)
		Me.Label10.TabIndex = 35
		Me.Label10.Text = "Projeto"
		'
		'cmdGeraRateio
		'
		Me.cmdGeraRateio.BackColor = System.Drawing.SystemColors.Control
		Me.cmdGeraRateio.Enabled = False
		Me.cmdGeraRateio.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdGeraRateio.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdGeraRateio.Location = New System.Drawing.Point(485, 366)
		Me.cmdGeraRateio.Name = "cmdGeraRateio"
		Me.cmdGeraRateio.Size = New System.Drawing.Size(141, 22)
		Me.cmdGeraRateio.TabIndex = 0
		Me.cmdGeraRateio.Text = "&Cálculo da Apropriação"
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
		Me.CRTBAR1.Size = New System.Drawing.Size(633, 39)
		Me.CRTBAR1.TabIndex = 5
		'
		'f77ApropriaProjetoLotac
		'
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
		Me.AutoSize = True
		Me.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
		Me.BorderStyle = VBLibrary.VBRUN.FormBorderStyleConstants.vbFixedSingle
		Me.ClientSize = New System.Drawing.Size(633, 395)
		Me.Controls.Add(Me.CRTBAR1)
		Me.Controls.Add(Me.Picture1)
		Me.Controls.Add(Me.SSTab1)
		Me.Controls.Add(Me.cmdGeraRateio)
		Me.HelpContextID = 120201000
		Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
		Me.Location = New System.Drawing.Point(442, 199)
		Me.MaxButton = False
		Me.MDIChild = True
		Me.MinButton = False
		Me.MinimizeBox = False
		Me.Name = "f77ApropriaProjetoLotac"
		Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
		Me.Text = "Cálculo Apropriação por Projeto"
		CType(Me.Picture1, System.ComponentModel.ISupportInitialize).EndInit()
		Me.Picture1.ResumeLayout(False)
		Me.Picture1.PerformLayout()
		CType(Me.SSTab1, System.ComponentModel.ISupportInitialize).EndInit()
		Me.SSTab1.ResumeLayout(False)
		Me.SSTab1_TabPage0.ResumeLayout(False)
		Me.SSTab1_TabPage1.ResumeLayout(False)
		Me.SSTab1_TabPage2.ResumeLayout(False)
		Me.SSTab1_TabPage2.PerformLayout()
		CType(Me.grCot, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.picOk, System.ComponentModel.ISupportInitialize).EndInit()
		Me.SSTab1_TabPage3.ResumeLayout(False)
		Me.SSTab1_TabPage3.PerformLayout()
		Me.Frame4.ResumeLayout(False)
		Me.Frame4.PerformLayout()
		Me.Frame2.ResumeLayout(False)
		Me.Frame3.ResumeLayout(False)
		CType(Me.PL1, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.CRTBAR1, System.ComponentModel.ISupportInitialize).EndInit()
		Me.ResumeLayout(False)

	End Sub
#End Region 
End Class
