Partial Friend Class f77MovimentoFinDet
    Inherits VBLibrary.VB6Form
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(f77MovimentoFinDet))
        Me.PL1 = New CRPLst80.PL()
        Me.GridDet = New VBLibrary.VB6MSFlexGrid()
        Me.SSTab = New VBLibrary.VB6SSTab()
        Me.SSTab_TabPage0 = New System.Windows.Forms.TabPage()
        Me.cmdPLst_008 = New VBLibrary.VB6CommandButton()
        Me.cmdPLst_007 = New VBLibrary.VB6CommandButton()
        Me.TxDetalhe_053 = New VBLibrary.VB6TextBox()
        Me.TxDetalhe_066 = New VBLibrary.VB6TextBox()
        Me.TxDetalhe_054 = New VBLibrary.VB6TextBox()
        Me.cmdPLst_006 = New VBLibrary.VB6CommandButton()
        Me.TxDetalhe_023 = New VBLibrary.VB6TextBox()
        Me.TxDetalhe_024 = New VBLibrary.VB6TextBox()
        Me.TxDetalhe_025 = New VBLibrary.VB6TextBox()
        Me.TxDetalhe_026 = New VBLibrary.VB6TextBox()
        Me.TxDetalhe_027 = New VBLibrary.VB6TextBox()
        Me.TxDetalhe_028 = New VBLibrary.VB6TextBox()
        Me.TxDetalhe_029 = New VBLibrary.VB6TextBox()
        Me.TxDetalhe_030 = New VBLibrary.VB6TextBox()
        Me.cmdPLst_003 = New VBLibrary.VB6CommandButton()
        Me.TxDetalhe_022 = New VBLibrary.VB6TextBox()
        Me.TxDetalhe_065 = New VBLibrary.VB6TextBox()
        Me.TxDetalhe_064 = New VBLibrary.VB6TextBox()
        Me.TxDetalhe_063 = New VBLibrary.VB6TextBox()
        Me.cmdPLst_002 = New VBLibrary.VB6CommandButton()
        Me.cmdPLst_001 = New VBLibrary.VB6CommandButton()
        Me.cmdPLst_000 = New VBLibrary.VB6CommandButton()
        Me.TxDetalhe_021 = New VBLibrary.VB6TextBox()
        Me.TxDetalhe_020 = New VBLibrary.VB6TextBox()
        Me.TxDetalhe_019 = New VBLibrary.VB6TextBox()
        Me.TxDetalhe_018 = New VBLibrary.VB6TextBox()
        Me.TxDetalhe_017 = New VBLibrary.VB6TextBox()
        Me.TxDetalhe_016 = New VBLibrary.VB6TextBox()
        Me.TxDetalhe_015 = New VBLibrary.VB6TextBox()
        Me.TxDetalhe_014 = New VBLibrary.VB6TextBox()
        Me.TxDetalhe_013 = New VBLibrary.VB6TextBox()
        Me.TxDetalhe_002 = New VBLibrary.VB6TextBox()
        Me.TxDetalhe_012 = New VBLibrary.VB6TextBox()
        Me.TxDetalhe_011 = New VBLibrary.VB6TextBox()
        Me.TxDetalhe_010 = New VBLibrary.VB6TextBox()
        Me.TxDetalhe_009 = New VBLibrary.VB6TextBox()
        Me.TxDetalhe_008 = New VBLibrary.VB6TextBox()
        Me.TxDetalhe_007 = New VBLibrary.VB6TextBox()
        Me.TxDetalhe_006 = New VBLibrary.VB6TextBox()
        Me.TxDetalhe_005 = New VBLibrary.VB6TextBox()
        Me.TxDetalhe_004 = New VBLibrary.VB6TextBox()
        Me.TxDetalhe_003 = New VBLibrary.VB6TextBox()
        Me.TxDetalhe_001 = New VBLibrary.VB6TextBox()
        Me.TxDetalhe_000 = New VBLibrary.VB6TextBox()
        Me.Label1_053 = New VBLibrary.VB6Label()
        Me.Label4 = New VBLibrary.VB6Label()
        Me.Label1_054 = New VBLibrary.VB6Label()
        Me.Label1_023 = New VBLibrary.VB6Label()
        Me.Label1_024 = New VBLibrary.VB6Label()
        Me.Label1_025 = New VBLibrary.VB6Label()
        Me.Label1_026 = New VBLibrary.VB6Label()
        Me.Label1_027 = New VBLibrary.VB6Label()
        Me.Label1_028 = New VBLibrary.VB6Label()
        Me.Label1_029 = New VBLibrary.VB6Label()
        Me.Label1_030 = New VBLibrary.VB6Label()
        Me.Label1_022 = New VBLibrary.VB6Label()
        Me.Label3 = New VBLibrary.VB6Label()
        Me.Label6 = New VBLibrary.VB6Label()
        Me.Label5 = New VBLibrary.VB6Label()
        Me.Label1_002 = New VBLibrary.VB6Label()
        Me.Label1_021 = New VBLibrary.VB6Label()
        Me.Label1_020 = New VBLibrary.VB6Label()
        Me.Label1_019 = New VBLibrary.VB6Label()
        Me.Label1_018 = New VBLibrary.VB6Label()
        Me.Label1_017 = New VBLibrary.VB6Label()
        Me.Label1_016 = New VBLibrary.VB6Label()
        Me.Label1_015 = New VBLibrary.VB6Label()
        Me.Label1_014 = New VBLibrary.VB6Label()
        Me.Label1_013 = New VBLibrary.VB6Label()
        Me.Label1_012 = New VBLibrary.VB6Label()
        Me.Label1_011 = New VBLibrary.VB6Label()
        Me.Label1_010 = New VBLibrary.VB6Label()
        Me.Label1_009 = New VBLibrary.VB6Label()
        Me.Label1_008 = New VBLibrary.VB6Label()
        Me.Label1_007 = New VBLibrary.VB6Label()
        Me.Label1_006 = New VBLibrary.VB6Label()
        Me.Label1_005 = New VBLibrary.VB6Label()
        Me.Label1_004 = New VBLibrary.VB6Label()
        Me.Label1_003 = New VBLibrary.VB6Label()
        Me.Label1_001 = New VBLibrary.VB6Label()
        Me.Label1_000 = New VBLibrary.VB6Label()
        Me.SSTab_TabPage1 = New System.Windows.Forms.TabPage()
        Me.cmdPLst_018 = New VBLibrary.VB6CommandButton()
        Me.TxDetalhe_068 = New VBLibrary.VB6TextBox()
        Me.cmdPLst_017 = New VBLibrary.VB6CommandButton()
        Me.cmdPLst_016 = New VBLibrary.VB6CommandButton()
        Me.cmdPLst_015 = New VBLibrary.VB6CommandButton()
        Me.cmdPLst_014 = New VBLibrary.VB6CommandButton()
        Me.cmdPLst_013 = New VBLibrary.VB6CommandButton()
        Me.cmdPLst_012 = New VBLibrary.VB6CommandButton()
        Me.cmdPLst_011 = New VBLibrary.VB6CommandButton()
        Me.cmdPLst_010 = New VBLibrary.VB6CommandButton()
        Me.cmdPLst_009 = New VBLibrary.VB6CommandButton()
        Me.TxDetalhe_055 = New VBLibrary.VB6TextBox()
        Me.TxDetalhe_056 = New VBLibrary.VB6TextBox()
        Me.TxDetalhe_057 = New VBLibrary.VB6TextBox()
        Me.TxDetalhe_058 = New VBLibrary.VB6TextBox()
        Me.TxDetalhe_059 = New VBLibrary.VB6TextBox()
        Me.TxDetalhe_060 = New VBLibrary.VB6TextBox()
        Me.TxDetalhe_061 = New VBLibrary.VB6TextBox()
        Me.TxDetalhe_062 = New VBLibrary.VB6TextBox()
        Me.cmdPLst_005 = New VBLibrary.VB6CommandButton()
        Me.TxDetalhe_044 = New VBLibrary.VB6TextBox()
        Me.TxDetalhe_045 = New VBLibrary.VB6TextBox()
        Me.TxDetalhe_046 = New VBLibrary.VB6TextBox()
        Me.TxDetalhe_047 = New VBLibrary.VB6TextBox()
        Me.TxDetalhe_048 = New VBLibrary.VB6TextBox()
        Me.TxDetalhe_049 = New VBLibrary.VB6TextBox()
        Me.TxDetalhe_050 = New VBLibrary.VB6TextBox()
        Me.TxDetalhe_051 = New VBLibrary.VB6TextBox()
        Me.TxDetalhe_052 = New VBLibrary.VB6TextBox()
        Me.TxDetalhe_067 = New VBLibrary.VB6TextBox()
        Me.TxDetalhe_038 = New VBLibrary.VB6TextBox()
        Me.TxDetalhe_031 = New VBLibrary.VB6TextBox()
        Me.TxDetalhe_032 = New VBLibrary.VB6TextBox()
        Me.cmdPLst_004 = New VBLibrary.VB6CommandButton()
        Me.TxDetalhe_043 = New VBLibrary.VB6TextBox()
        Me.TxDetalhe_042 = New VBLibrary.VB6TextBox()
        Me.TxDetalhe_041 = New VBLibrary.VB6TextBox()
        Me.TxDetalhe_040 = New VBLibrary.VB6TextBox()
        Me.TxDetalhe_039 = New VBLibrary.VB6TextBox()
        Me.TxDetalhe_037 = New VBLibrary.VB6TextBox()
        Me.TxDetalhe_036 = New VBLibrary.VB6TextBox()
        Me.TxDetalhe_035 = New VBLibrary.VB6TextBox()
        Me.TxDetalhe_034 = New VBLibrary.VB6TextBox()
        Me.TxDetalhe_033 = New VBLibrary.VB6TextBox()
        Me.Label1_038 = New VBLibrary.VB6Label()
        Me.Label1_055 = New VBLibrary.VB6Label()
        Me.Label1_056 = New VBLibrary.VB6Label()
        Me.Label1_057 = New VBLibrary.VB6Label()
        Me.Label1_058 = New VBLibrary.VB6Label()
        Me.Label1_059 = New VBLibrary.VB6Label()
        Me.Label1_060 = New VBLibrary.VB6Label()
        Me.Label1_061 = New VBLibrary.VB6Label()
        Me.Label1_062 = New VBLibrary.VB6Label()
        Me.Label1_044 = New VBLibrary.VB6Label()
        Me.Label1_045 = New VBLibrary.VB6Label()
        Me.Label1_046 = New VBLibrary.VB6Label()
        Me.Label1_047 = New VBLibrary.VB6Label()
        Me.Label1_048 = New VBLibrary.VB6Label()
        Me.Label1_049 = New VBLibrary.VB6Label()
        Me.Label1_050 = New VBLibrary.VB6Label()
        Me.Label1_051 = New VBLibrary.VB6Label()
        Me.Label1_052 = New VBLibrary.VB6Label()
        Me.Label1_065 = New VBLibrary.VB6Label()
        Me.Label1_064 = New VBLibrary.VB6Label()
        Me.Label1_031 = New VBLibrary.VB6Label()
        Me.Label1_032 = New VBLibrary.VB6Label()
        Me.Label1_043 = New VBLibrary.VB6Label()
        Me.Label1_042 = New VBLibrary.VB6Label()
        Me.Label1_041 = New VBLibrary.VB6Label()
        Me.Label1_040 = New VBLibrary.VB6Label()
        Me.Label1_039 = New VBLibrary.VB6Label()
        Me.Label1_037 = New VBLibrary.VB6Label()
        Me.Label1_036 = New VBLibrary.VB6Label()
        Me.Label1_035 = New VBLibrary.VB6Label()
        Me.Label1_034 = New VBLibrary.VB6Label()
        Me.Label1_033 = New VBLibrary.VB6Label()
        Me.Label2 = New VBLibrary.VB6Label()
        Me.Label1_063 = New VBLibrary.VB6Label()
        Me.Picture1 = New VBLibrary.VB6PictureBox()
        Me.CRTBAR1 = New CRToolBar80.CRTBAR()
        CType(Me.PL1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridDet, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SSTab, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SSTab.SuspendLayout()
        Me.SSTab_TabPage0.SuspendLayout()
        Me.SSTab_TabPage1.SuspendLayout()
        CType(Me.Picture1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Picture1.SuspendLayout()
        CType(Me.CRTBAR1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'PL1
        '
        Me.PL1.BackColor = System.Drawing.SystemColors.Control
        Me.PL1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PL1.InvisibleAtRuntime = True
        Me.PL1.KeyPreview = True
        Me.PL1.Location = New System.Drawing.Point(684, 552)
        Me.PL1.Name = "PL1"
        Me.PL1.Size = New System.Drawing.Size(22, 22)
        Me.PL1.TabIndex = 0
        '
        'GridDet
        '
        Me.GridDet.AllowBigSelection = False
        Me.GridDet.AllowUserResizing = VBLibrary.MSFlexGridLib.AllowUserResizeSettings.flexResizeColumns
        Me.GridDet.Appearance = VBLibrary.MSFlexGridLib.AppearanceSettings.flexFlat
        Me.GridDet.BackColorBkg = System.Drawing.Color.Empty
        Me.GridDet.BackColorFixed = System.Drawing.Color.Empty
        Me.GridDet.BackColorSel = System.Drawing.Color.Empty
        Me.GridDet.BorderStyle = VBLibrary.MSFlexGridLib.BorderStyleSettings.flexBorderNone
        Me.GridDet.Cols = 7
        Me.GridDet.FixedCols = 0
        Me.GridDet.FocusRect = VBLibrary.MSFlexGridLib.FocusRectSettings.flexFocusNone
        Me.GridDet.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GridDet.ForeColorFixed = System.Drawing.Color.Empty
        Me.GridDet.ForeColorSel = System.Drawing.Color.Empty
        Me.GridDet.FormatString = Nothing
        Me.GridDet.GridColor = System.Drawing.Color.Empty
        Me.GridDet.GridColorFixed = System.Drawing.Color.Empty
        Me.GridDet.GridLines = VBLibrary.MSFlexGridLib.GridLineSettings.flexGridNone
        Me.GridDet.GridLinesFixed = VBLibrary.MSFlexGridLib.GridLineSettings.flexGridNone
        Me.GridDet.GridLineWidth = CType(0, Short)
        Me.GridDet.HighLight = VBLibrary.MSFlexGridLib.HighLightSettings.flexHighlightNever
        Me.GridDet.Location = New System.Drawing.Point(8, 92)
        Me.GridDet.Name = "GridDet"
        Me.GridDet.Redraw = False
        Me.GridDet.SelectionMode = VBLibrary.MSFlexGridLib.SelectionModeSettings.flexSelectionByRow
        Me.GridDet.Size = New System.Drawing.Size(969, 189)
        Me.GridDet.TabIndex = 66
        '
        'SSTab
        '
        Me.SSTab.Controls.Add(Me.SSTab_TabPage0)
        Me.SSTab.Controls.Add(Me.SSTab_TabPage1)
        Me.SSTab.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SSTab.ItemSize = New System.Drawing.Size(62, 20)
        Me.SSTab.Location = New System.Drawing.Point(8, 284)
        Me.SSTab.Multiline = True
        Me.SSTab.Name = "SSTab"
        Me.SSTab.SelectedIndex = 0
        Me.SSTab.ShowToolTips = True
        Me.SSTab.Size = New System.Drawing.Size(973, 325)
        Me.SSTab.SizeMode = System.Windows.Forms.TabSizeMode.FillToRight
        Me.SSTab.Tab = 0
        Me.SSTab.TabCaptionAlignment = System.Drawing.StringAlignment.Center
        Me.SSTab.TabIndex = 0
        Me.SSTab.TabMaxWidth = 0.0!
        '
        'SSTab_TabPage0
        '
        Me.SSTab_TabPage0.BackColor = System.Drawing.SystemColors.Control
        Me.SSTab_TabPage0.Controls.Add(Me.cmdPLst_008)
        Me.SSTab_TabPage0.Controls.Add(Me.cmdPLst_007)
        Me.SSTab_TabPage0.Controls.Add(Me.TxDetalhe_053)
        Me.SSTab_TabPage0.Controls.Add(Me.TxDetalhe_066)
        Me.SSTab_TabPage0.Controls.Add(Me.TxDetalhe_054)
        Me.SSTab_TabPage0.Controls.Add(Me.cmdPLst_006)
        Me.SSTab_TabPage0.Controls.Add(Me.TxDetalhe_023)
        Me.SSTab_TabPage0.Controls.Add(Me.TxDetalhe_024)
        Me.SSTab_TabPage0.Controls.Add(Me.TxDetalhe_025)
        Me.SSTab_TabPage0.Controls.Add(Me.TxDetalhe_026)
        Me.SSTab_TabPage0.Controls.Add(Me.TxDetalhe_027)
        Me.SSTab_TabPage0.Controls.Add(Me.TxDetalhe_028)
        Me.SSTab_TabPage0.Controls.Add(Me.TxDetalhe_029)
        Me.SSTab_TabPage0.Controls.Add(Me.TxDetalhe_030)
        Me.SSTab_TabPage0.Controls.Add(Me.cmdPLst_003)
        Me.SSTab_TabPage0.Controls.Add(Me.TxDetalhe_022)
        Me.SSTab_TabPage0.Controls.Add(Me.TxDetalhe_065)
        Me.SSTab_TabPage0.Controls.Add(Me.TxDetalhe_064)
        Me.SSTab_TabPage0.Controls.Add(Me.TxDetalhe_063)
        Me.SSTab_TabPage0.Controls.Add(Me.cmdPLst_002)
        Me.SSTab_TabPage0.Controls.Add(Me.cmdPLst_001)
        Me.SSTab_TabPage0.Controls.Add(Me.cmdPLst_000)
        Me.SSTab_TabPage0.Controls.Add(Me.TxDetalhe_021)
        Me.SSTab_TabPage0.Controls.Add(Me.TxDetalhe_020)
        Me.SSTab_TabPage0.Controls.Add(Me.TxDetalhe_019)
        Me.SSTab_TabPage0.Controls.Add(Me.TxDetalhe_018)
        Me.SSTab_TabPage0.Controls.Add(Me.TxDetalhe_017)
        Me.SSTab_TabPage0.Controls.Add(Me.TxDetalhe_016)
        Me.SSTab_TabPage0.Controls.Add(Me.TxDetalhe_015)
        Me.SSTab_TabPage0.Controls.Add(Me.TxDetalhe_014)
        Me.SSTab_TabPage0.Controls.Add(Me.TxDetalhe_013)
        Me.SSTab_TabPage0.Controls.Add(Me.TxDetalhe_002)
        Me.SSTab_TabPage0.Controls.Add(Me.TxDetalhe_012)
        Me.SSTab_TabPage0.Controls.Add(Me.TxDetalhe_011)
        Me.SSTab_TabPage0.Controls.Add(Me.TxDetalhe_010)
        Me.SSTab_TabPage0.Controls.Add(Me.TxDetalhe_009)
        Me.SSTab_TabPage0.Controls.Add(Me.TxDetalhe_008)
        Me.SSTab_TabPage0.Controls.Add(Me.TxDetalhe_007)
        Me.SSTab_TabPage0.Controls.Add(Me.TxDetalhe_006)
        Me.SSTab_TabPage0.Controls.Add(Me.TxDetalhe_005)
        Me.SSTab_TabPage0.Controls.Add(Me.TxDetalhe_004)
        Me.SSTab_TabPage0.Controls.Add(Me.TxDetalhe_003)
        Me.SSTab_TabPage0.Controls.Add(Me.TxDetalhe_001)
        Me.SSTab_TabPage0.Controls.Add(Me.TxDetalhe_000)
        Me.SSTab_TabPage0.Controls.Add(Me.Label1_053)
        Me.SSTab_TabPage0.Controls.Add(Me.Label4)
        Me.SSTab_TabPage0.Controls.Add(Me.Label1_054)
        Me.SSTab_TabPage0.Controls.Add(Me.Label1_023)
        Me.SSTab_TabPage0.Controls.Add(Me.Label1_024)
        Me.SSTab_TabPage0.Controls.Add(Me.Label1_025)
        Me.SSTab_TabPage0.Controls.Add(Me.Label1_026)
        Me.SSTab_TabPage0.Controls.Add(Me.Label1_027)
        Me.SSTab_TabPage0.Controls.Add(Me.Label1_028)
        Me.SSTab_TabPage0.Controls.Add(Me.Label1_029)
        Me.SSTab_TabPage0.Controls.Add(Me.Label1_030)
        Me.SSTab_TabPage0.Controls.Add(Me.Label1_022)
        Me.SSTab_TabPage0.Controls.Add(Me.Label3)
        Me.SSTab_TabPage0.Controls.Add(Me.Label6)
        Me.SSTab_TabPage0.Controls.Add(Me.Label5)
        Me.SSTab_TabPage0.Controls.Add(Me.Label1_002)
        Me.SSTab_TabPage0.Controls.Add(Me.Label1_021)
        Me.SSTab_TabPage0.Controls.Add(Me.Label1_020)
        Me.SSTab_TabPage0.Controls.Add(Me.Label1_019)
        Me.SSTab_TabPage0.Controls.Add(Me.Label1_018)
        Me.SSTab_TabPage0.Controls.Add(Me.Label1_017)
        Me.SSTab_TabPage0.Controls.Add(Me.Label1_016)
        Me.SSTab_TabPage0.Controls.Add(Me.Label1_015)
        Me.SSTab_TabPage0.Controls.Add(Me.Label1_014)
        Me.SSTab_TabPage0.Controls.Add(Me.Label1_013)
        Me.SSTab_TabPage0.Controls.Add(Me.Label1_012)
        Me.SSTab_TabPage0.Controls.Add(Me.Label1_011)
        Me.SSTab_TabPage0.Controls.Add(Me.Label1_010)
        Me.SSTab_TabPage0.Controls.Add(Me.Label1_009)
        Me.SSTab_TabPage0.Controls.Add(Me.Label1_008)
        Me.SSTab_TabPage0.Controls.Add(Me.Label1_007)
        Me.SSTab_TabPage0.Controls.Add(Me.Label1_006)
        Me.SSTab_TabPage0.Controls.Add(Me.Label1_005)
        Me.SSTab_TabPage0.Controls.Add(Me.Label1_004)
        Me.SSTab_TabPage0.Controls.Add(Me.Label1_003)
        Me.SSTab_TabPage0.Controls.Add(Me.Label1_001)
        Me.SSTab_TabPage0.Controls.Add(Me.Label1_000)
        Me.SSTab_TabPage0.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SSTab_TabPage0.Location = New System.Drawing.Point(4, 24)
        Me.SSTab_TabPage0.Name = "SSTab_TabPage0"
        Me.SSTab_TabPage0.Size = New System.Drawing.Size(965, 297)
        Me.SSTab_TabPage0.TabIndex = 0
        Me.SSTab_TabPage0.Text = "Detalhes do Título Parte 1"
        '
        'cmdPLst_008
        '
        Me.cmdPLst_008.BackColor = System.Drawing.SystemColors.Control
        Me.cmdPLst_008.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdPLst_008.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdPLst_008.Location = New System.Drawing.Point(935, 141)
        Me.cmdPLst_008.Name = "cmdPLst_008"
        Me.cmdPLst_008.Picture = CType(resources.GetObject("cmdPLst_008.Picture"), System.Drawing.Image)
        Me.cmdPLst_008.Size = New System.Drawing.Size(24, 22)
        Me.cmdPLst_008.TabIndex = 151
        Me.cmdPLst_008.Text = "..."
        Me.cmdPLst_008.UseVisualStyleBackColor = False
        Me.cmdPLst_008.Visible = False
        '
        'cmdPLst_007
        '
        Me.cmdPLst_007.BackColor = System.Drawing.SystemColors.Control
        Me.cmdPLst_007.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdPLst_007.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdPLst_007.Location = New System.Drawing.Point(620, 183)
        Me.cmdPLst_007.Name = "cmdPLst_007"
        Me.cmdPLst_007.Picture = CType(resources.GetObject("cmdPLst_007.Picture"), System.Drawing.Image)
        Me.cmdPLst_007.Size = New System.Drawing.Size(24, 22)
        Me.cmdPLst_007.TabIndex = 150
        Me.cmdPLst_007.Text = "..."
        Me.cmdPLst_007.UseVisualStyleBackColor = False
        '
        'TxDetalhe_053
        '
        Me.TxDetalhe_053.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxDetalhe_053.Location = New System.Drawing.Point(780, 226)
        Me.TxDetalhe_053.Name = "TxDetalhe_053"
        Me.TxDetalhe_053.Size = New System.Drawing.Size(178, 20)
        Me.TxDetalhe_053.TabIndex = 104
        '
        'TxDetalhe_066
        '
        Me.TxDetalhe_066.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.TxDetalhe_066.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxDetalhe_066.Location = New System.Drawing.Point(780, 205)
        Me.TxDetalhe_066.Name = "TxDetalhe_066"
        Me.TxDetalhe_066.ReadOnly = True
        Me.TxDetalhe_066.Size = New System.Drawing.Size(178, 20)
        Me.TxDetalhe_066.TabIndex = 102
        '
        'TxDetalhe_054
        '
        Me.TxDetalhe_054.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxDetalhe_054.Location = New System.Drawing.Point(780, 184)
        Me.TxDetalhe_054.Name = "TxDetalhe_054"
        Me.TxDetalhe_054.Size = New System.Drawing.Size(153, 20)
        Me.TxDetalhe_054.TabIndex = 100
        '
        'cmdPLst_006
        '
        Me.cmdPLst_006.BackColor = System.Drawing.SystemColors.Control
        Me.cmdPLst_006.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdPLst_006.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdPLst_006.Location = New System.Drawing.Point(935, 183)
        Me.cmdPLst_006.Name = "cmdPLst_006"
        Me.cmdPLst_006.Picture = CType(resources.GetObject("cmdPLst_006.Picture"), System.Drawing.Image)
        Me.cmdPLst_006.Size = New System.Drawing.Size(24, 22)
        Me.cmdPLst_006.TabIndex = 99
        Me.cmdPLst_006.Text = "..."
        Me.cmdPLst_006.UseVisualStyleBackColor = False
        '
        'TxDetalhe_023
        '
        Me.TxDetalhe_023.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxDetalhe_023.Location = New System.Drawing.Point(780, 16)
        Me.TxDetalhe_023.Name = "TxDetalhe_023"
        Me.TxDetalhe_023.Size = New System.Drawing.Size(153, 20)
        Me.TxDetalhe_023.TabIndex = 90
        '
        'TxDetalhe_024
        '
        Me.TxDetalhe_024.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.TxDetalhe_024.Enabled = False
        Me.TxDetalhe_024.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxDetalhe_024.Location = New System.Drawing.Point(780, 37)
        Me.TxDetalhe_024.Name = "TxDetalhe_024"
        Me.TxDetalhe_024.Size = New System.Drawing.Size(178, 20)
        Me.TxDetalhe_024.TabIndex = 89
        '
        'TxDetalhe_025
        '
        Me.TxDetalhe_025.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxDetalhe_025.Location = New System.Drawing.Point(780, 79)
        Me.TxDetalhe_025.Name = "TxDetalhe_025"
        Me.TxDetalhe_025.Size = New System.Drawing.Size(178, 20)
        Me.TxDetalhe_025.TabIndex = 88
        '
        'TxDetalhe_026
        '
        Me.TxDetalhe_026.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxDetalhe_026.Location = New System.Drawing.Point(780, 100)
        Me.TxDetalhe_026.Name = "TxDetalhe_026"
        Me.TxDetalhe_026.Size = New System.Drawing.Size(178, 20)
        Me.TxDetalhe_026.TabIndex = 87
        '
        'TxDetalhe_027
        '
        Me.TxDetalhe_027.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxDetalhe_027.Location = New System.Drawing.Point(780, 121)
        Me.TxDetalhe_027.Name = "TxDetalhe_027"
        Me.TxDetalhe_027.Size = New System.Drawing.Size(178, 20)
        Me.TxDetalhe_027.TabIndex = 86
        '
        'TxDetalhe_028
        '
        Me.TxDetalhe_028.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxDetalhe_028.Location = New System.Drawing.Point(780, 142)
        Me.TxDetalhe_028.Name = "TxDetalhe_028"
        Me.TxDetalhe_028.Size = New System.Drawing.Size(153, 20)
        Me.TxDetalhe_028.TabIndex = 85
        '
        'TxDetalhe_029
        '
        Me.TxDetalhe_029.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.TxDetalhe_029.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxDetalhe_029.Location = New System.Drawing.Point(780, 163)
        Me.TxDetalhe_029.Name = "TxDetalhe_029"
        Me.TxDetalhe_029.Size = New System.Drawing.Size(178, 20)
        Me.TxDetalhe_029.TabIndex = 84
        '
        'TxDetalhe_030
        '
        Me.TxDetalhe_030.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.TxDetalhe_030.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxDetalhe_030.Location = New System.Drawing.Point(780, 58)
        Me.TxDetalhe_030.Name = "TxDetalhe_030"
        Me.TxDetalhe_030.Size = New System.Drawing.Size(178, 20)
        Me.TxDetalhe_030.TabIndex = 83
        '
        'cmdPLst_003
        '
        Me.cmdPLst_003.BackColor = System.Drawing.SystemColors.Control
        Me.cmdPLst_003.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdPLst_003.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdPLst_003.Location = New System.Drawing.Point(935, 15)
        Me.cmdPLst_003.Name = "cmdPLst_003"
        Me.cmdPLst_003.Picture = CType(resources.GetObject("cmdPLst_003.Picture"), System.Drawing.Image)
        Me.cmdPLst_003.Size = New System.Drawing.Size(24, 22)
        Me.cmdPLst_003.TabIndex = 82
        Me.cmdPLst_003.Text = "..."
        Me.cmdPLst_003.UseVisualStyleBackColor = False
        '
        'TxDetalhe_022
        '
        Me.TxDetalhe_022.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxDetalhe_022.Location = New System.Drawing.Point(463, 268)
        Me.TxDetalhe_022.Name = "TxDetalhe_022"
        Me.TxDetalhe_022.Size = New System.Drawing.Size(180, 20)
        Me.TxDetalhe_022.TabIndex = 80
        '
        'TxDetalhe_065
        '
        Me.TxDetalhe_065.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.TxDetalhe_065.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxDetalhe_065.Location = New System.Drawing.Point(463, 163)
        Me.TxDetalhe_065.Name = "TxDetalhe_065"
        Me.TxDetalhe_065.ReadOnly = True
        Me.TxDetalhe_065.Size = New System.Drawing.Size(180, 20)
        Me.TxDetalhe_065.TabIndex = 78
        '
        'TxDetalhe_064
        '
        Me.TxDetalhe_064.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.TxDetalhe_064.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxDetalhe_064.Location = New System.Drawing.Point(463, 121)
        Me.TxDetalhe_064.Name = "TxDetalhe_064"
        Me.TxDetalhe_064.ReadOnly = True
        Me.TxDetalhe_064.Size = New System.Drawing.Size(180, 20)
        Me.TxDetalhe_064.TabIndex = 76
        '
        'TxDetalhe_063
        '
        Me.TxDetalhe_063.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.TxDetalhe_063.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxDetalhe_063.Location = New System.Drawing.Point(145, 100)
        Me.TxDetalhe_063.Name = "TxDetalhe_063"
        Me.TxDetalhe_063.ReadOnly = True
        Me.TxDetalhe_063.Size = New System.Drawing.Size(180, 20)
        Me.TxDetalhe_063.TabIndex = 74
        '
        'cmdPLst_002
        '
        Me.cmdPLst_002.BackColor = System.Drawing.SystemColors.Control
        Me.cmdPLst_002.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdPLst_002.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdPLst_002.Location = New System.Drawing.Point(302, 78)
        Me.cmdPLst_002.Name = "cmdPLst_002"
        Me.cmdPLst_002.Picture = CType(resources.GetObject("cmdPLst_002.Picture"), System.Drawing.Image)
        Me.cmdPLst_002.Size = New System.Drawing.Size(24, 22)
        Me.cmdPLst_002.TabIndex = 73
        Me.cmdPLst_002.Text = "..."
        Me.cmdPLst_002.UseVisualStyleBackColor = False
        '
        'cmdPLst_001
        '
        Me.cmdPLst_001.BackColor = System.Drawing.SystemColors.Control
        Me.cmdPLst_001.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdPLst_001.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdPLst_001.Location = New System.Drawing.Point(620, 141)
        Me.cmdPLst_001.Name = "cmdPLst_001"
        Me.cmdPLst_001.Picture = CType(resources.GetObject("cmdPLst_001.Picture"), System.Drawing.Image)
        Me.cmdPLst_001.Size = New System.Drawing.Size(24, 22)
        Me.cmdPLst_001.TabIndex = 72
        Me.cmdPLst_001.Text = "..."
        Me.cmdPLst_001.UseVisualStyleBackColor = False
        '
        'cmdPLst_000
        '
        Me.cmdPLst_000.BackColor = System.Drawing.SystemColors.Control
        Me.cmdPLst_000.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdPLst_000.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdPLst_000.Location = New System.Drawing.Point(620, 99)
        Me.cmdPLst_000.Name = "cmdPLst_000"
        Me.cmdPLst_000.Picture = CType(resources.GetObject("cmdPLst_000.Picture"), System.Drawing.Image)
        Me.cmdPLst_000.Size = New System.Drawing.Size(24, 22)
        Me.cmdPLst_000.TabIndex = 71
        Me.cmdPLst_000.Text = "..."
        Me.cmdPLst_000.UseVisualStyleBackColor = False
        '
        'TxDetalhe_021
        '
        Me.TxDetalhe_021.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxDetalhe_021.Location = New System.Drawing.Point(463, 247)
        Me.TxDetalhe_021.Name = "TxDetalhe_021"
        Me.TxDetalhe_021.Size = New System.Drawing.Size(180, 20)
        Me.TxDetalhe_021.TabIndex = 54
        '
        'TxDetalhe_020
        '
        Me.TxDetalhe_020.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxDetalhe_020.Location = New System.Drawing.Point(463, 226)
        Me.TxDetalhe_020.Name = "TxDetalhe_020"
        Me.TxDetalhe_020.Size = New System.Drawing.Size(180, 20)
        Me.TxDetalhe_020.TabIndex = 53
        '
        'TxDetalhe_019
        '
        Me.TxDetalhe_019.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.TxDetalhe_019.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxDetalhe_019.Location = New System.Drawing.Point(463, 205)
        Me.TxDetalhe_019.Name = "TxDetalhe_019"
        Me.TxDetalhe_019.Size = New System.Drawing.Size(180, 20)
        Me.TxDetalhe_019.TabIndex = 52
        '
        'TxDetalhe_018
        '
        Me.TxDetalhe_018.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxDetalhe_018.Location = New System.Drawing.Point(463, 184)
        Me.TxDetalhe_018.Name = "TxDetalhe_018"
        Me.TxDetalhe_018.Size = New System.Drawing.Size(156, 20)
        Me.TxDetalhe_018.TabIndex = 51
        '
        'TxDetalhe_017
        '
        Me.TxDetalhe_017.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxDetalhe_017.Location = New System.Drawing.Point(145, 79)
        Me.TxDetalhe_017.Name = "TxDetalhe_017"
        Me.TxDetalhe_017.Size = New System.Drawing.Size(155, 20)
        Me.TxDetalhe_017.TabIndex = 50
        '
        'TxDetalhe_016
        '
        Me.TxDetalhe_016.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.TxDetalhe_016.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxDetalhe_016.Location = New System.Drawing.Point(145, 58)
        Me.TxDetalhe_016.Name = "TxDetalhe_016"
        Me.TxDetalhe_016.Size = New System.Drawing.Size(180, 20)
        Me.TxDetalhe_016.TabIndex = 49
        '
        'TxDetalhe_015
        '
        Me.TxDetalhe_015.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxDetalhe_015.Location = New System.Drawing.Point(463, 142)
        Me.TxDetalhe_015.Name = "TxDetalhe_015"
        Me.TxDetalhe_015.Size = New System.Drawing.Size(156, 20)
        Me.TxDetalhe_015.TabIndex = 48
        '
        'TxDetalhe_014
        '
        Me.TxDetalhe_014.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxDetalhe_014.Location = New System.Drawing.Point(463, 100)
        Me.TxDetalhe_014.Name = "TxDetalhe_014"
        Me.TxDetalhe_014.Size = New System.Drawing.Size(156, 20)
        Me.TxDetalhe_014.TabIndex = 47
        '
        'TxDetalhe_013
        '
        Me.TxDetalhe_013.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.TxDetalhe_013.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxDetalhe_013.Location = New System.Drawing.Point(463, 79)
        Me.TxDetalhe_013.Name = "TxDetalhe_013"
        Me.TxDetalhe_013.Size = New System.Drawing.Size(180, 20)
        Me.TxDetalhe_013.TabIndex = 46
        '
        'TxDetalhe_002
        '
        Me.TxDetalhe_002.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.TxDetalhe_002.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxDetalhe_002.Location = New System.Drawing.Point(145, 121)
        Me.TxDetalhe_002.Name = "TxDetalhe_002"
        Me.TxDetalhe_002.Size = New System.Drawing.Size(180, 20)
        Me.TxDetalhe_002.TabIndex = 45
        '
        'TxDetalhe_012
        '
        Me.TxDetalhe_012.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.TxDetalhe_012.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxDetalhe_012.Location = New System.Drawing.Point(463, 58)
        Me.TxDetalhe_012.Name = "TxDetalhe_012"
        Me.TxDetalhe_012.Size = New System.Drawing.Size(180, 20)
        Me.TxDetalhe_012.TabIndex = 43
        '
        'TxDetalhe_011
        '
        Me.TxDetalhe_011.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.TxDetalhe_011.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxDetalhe_011.Location = New System.Drawing.Point(463, 37)
        Me.TxDetalhe_011.Name = "TxDetalhe_011"
        Me.TxDetalhe_011.Size = New System.Drawing.Size(180, 20)
        Me.TxDetalhe_011.TabIndex = 42
        '
        'TxDetalhe_010
        '
        Me.TxDetalhe_010.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxDetalhe_010.Location = New System.Drawing.Point(463, 16)
        Me.TxDetalhe_010.Name = "TxDetalhe_010"
        Me.TxDetalhe_010.Size = New System.Drawing.Size(180, 20)
        Me.TxDetalhe_010.TabIndex = 41
        '
        'TxDetalhe_009
        '
        Me.TxDetalhe_009.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxDetalhe_009.Location = New System.Drawing.Point(145, 268)
        Me.TxDetalhe_009.Name = "TxDetalhe_009"
        Me.TxDetalhe_009.Size = New System.Drawing.Size(180, 20)
        Me.TxDetalhe_009.TabIndex = 40
        '
        'TxDetalhe_008
        '
        Me.TxDetalhe_008.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.TxDetalhe_008.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxDetalhe_008.Location = New System.Drawing.Point(145, 247)
        Me.TxDetalhe_008.Name = "TxDetalhe_008"
        Me.TxDetalhe_008.Size = New System.Drawing.Size(180, 20)
        Me.TxDetalhe_008.TabIndex = 39
        '
        'TxDetalhe_007
        '
        Me.TxDetalhe_007.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.TxDetalhe_007.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxDetalhe_007.Location = New System.Drawing.Point(145, 226)
        Me.TxDetalhe_007.Name = "TxDetalhe_007"
        Me.TxDetalhe_007.Size = New System.Drawing.Size(180, 20)
        Me.TxDetalhe_007.TabIndex = 38
        '
        'TxDetalhe_006
        '
        Me.TxDetalhe_006.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxDetalhe_006.Location = New System.Drawing.Point(145, 205)
        Me.TxDetalhe_006.Name = "TxDetalhe_006"
        Me.TxDetalhe_006.Size = New System.Drawing.Size(180, 20)
        Me.TxDetalhe_006.TabIndex = 37
        '
        'TxDetalhe_005
        '
        Me.TxDetalhe_005.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxDetalhe_005.Location = New System.Drawing.Point(145, 184)
        Me.TxDetalhe_005.Name = "TxDetalhe_005"
        Me.TxDetalhe_005.Size = New System.Drawing.Size(180, 20)
        Me.TxDetalhe_005.TabIndex = 36
        '
        'TxDetalhe_004
        '
        Me.TxDetalhe_004.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxDetalhe_004.Location = New System.Drawing.Point(145, 163)
        Me.TxDetalhe_004.Name = "TxDetalhe_004"
        Me.TxDetalhe_004.Size = New System.Drawing.Size(180, 20)
        Me.TxDetalhe_004.TabIndex = 35
        '
        'TxDetalhe_003
        '
        Me.TxDetalhe_003.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.TxDetalhe_003.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxDetalhe_003.Location = New System.Drawing.Point(145, 142)
        Me.TxDetalhe_003.Name = "TxDetalhe_003"
        Me.TxDetalhe_003.Size = New System.Drawing.Size(180, 20)
        Me.TxDetalhe_003.TabIndex = 34
        '
        'TxDetalhe_001
        '
        Me.TxDetalhe_001.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.TxDetalhe_001.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxDetalhe_001.Location = New System.Drawing.Point(145, 37)
        Me.TxDetalhe_001.Name = "TxDetalhe_001"
        Me.TxDetalhe_001.Size = New System.Drawing.Size(180, 20)
        Me.TxDetalhe_001.TabIndex = 33
        '
        'TxDetalhe_000
        '
        Me.TxDetalhe_000.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.TxDetalhe_000.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxDetalhe_000.Location = New System.Drawing.Point(145, 16)
        Me.TxDetalhe_000.Name = "TxDetalhe_000"
        Me.TxDetalhe_000.Size = New System.Drawing.Size(180, 20)
        Me.TxDetalhe_000.TabIndex = 32
        '
        'Label1_053
        '
        Me.Label1_053.AutoSize = True
        Me.Label1_053.BackColor = System.Drawing.SystemColors.Control
        Me.Label1_053.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1_053.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1_053.Location = New System.Drawing.Point(649, 230)
        Me.Label1_053.Name = "Label1_053"
        Me.Label1_053.Size = New System.Drawing.Size(31, 13)
        Me.Label1_053.TabIndex = 105
        Me.Label1_053.Text = "Valor"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.BackColor = System.Drawing.SystemColors.Control
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label4.Location = New System.Drawing.Point(649, 209)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(106, 13)
        Me.Label4.TabIndex = 103
        Me.Label4.Text = "Descrição da Moeda"
        '
        'Label1_054
        '
        Me.Label1_054.AutoSize = True
        Me.Label1_054.BackColor = System.Drawing.SystemColors.Control
        Me.Label1_054.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1_054.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1_054.Location = New System.Drawing.Point(649, 188)
        Me.Label1_054.Name = "Label1_054"
        Me.Label1_054.Size = New System.Drawing.Size(94, 13)
        Me.Label1_054.TabIndex = 101
        Me.Label1_054.Text = "Código da  Moeda"
        '
        'Label1_023
        '
        Me.Label1_023.AutoSize = True
        Me.Label1_023.BackColor = System.Drawing.SystemColors.Control
        Me.Label1_023.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1_023.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1_023.Location = New System.Drawing.Point(649, 20)
        Me.Label1_023.Name = "Label1_023"
        Me.Label1_023.Size = New System.Drawing.Size(120, 13)
        Me.Label1_023.TabIndex = 98
        Me.Label1_023.Text = "Cód. Natureza Despesa"
        '
        'Label1_024
        '
        Me.Label1_024.AutoSize = True
        Me.Label1_024.BackColor = System.Drawing.SystemColors.Control
        Me.Label1_024.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1_024.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1_024.Location = New System.Drawing.Point(649, 41)
        Me.Label1_024.Name = "Label1_024"
        Me.Label1_024.Size = New System.Drawing.Size(129, 13)
        Me.Label1_024.TabIndex = 97
        Me.Label1_024.Text = "Descr. Natureza Despesa"
        '
        'Label1_025
        '
        Me.Label1_025.AutoSize = True
        Me.Label1_025.BackColor = System.Drawing.SystemColors.Control
        Me.Label1_025.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1_025.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1_025.Location = New System.Drawing.Point(649, 83)
        Me.Label1_025.Name = "Label1_025"
        Me.Label1_025.Size = New System.Drawing.Size(87, 13)
        Me.Label1_025.TabIndex = 96
        Me.Label1_025.Text = "Data da Emissão"
        '
        'Label1_026
        '
        Me.Label1_026.AutoSize = True
        Me.Label1_026.BackColor = System.Drawing.SystemColors.Control
        Me.Label1_026.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1_026.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1_026.Location = New System.Drawing.Point(649, 104)
        Me.Label1_026.Name = "Label1_026"
        Me.Label1_026.Size = New System.Drawing.Size(104, 13)
        Me.Label1_026.TabIndex = 95
        Me.Label1_026.Text = "Data do Vencimento"
        '
        'Label1_027
        '
        Me.Label1_027.AutoSize = True
        Me.Label1_027.BackColor = System.Drawing.SystemColors.Control
        Me.Label1_027.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1_027.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1_027.Location = New System.Drawing.Point(649, 125)
        Me.Label1_027.Name = "Label1_027"
        Me.Label1_027.Size = New System.Drawing.Size(42, 13)
        Me.Label1_027.TabIndex = 94
        Me.Label1_027.Text = "Invoice"
        '
        'Label1_028
        '
        Me.Label1_028.AutoSize = True
        Me.Label1_028.BackColor = System.Drawing.SystemColors.Control
        Me.Label1_028.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1_028.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1_028.Location = New System.Drawing.Point(649, 146)
        Me.Label1_028.Name = "Label1_028"
        Me.Label1_028.Size = New System.Drawing.Size(108, 13)
        Me.Label1_028.TabIndex = 93
        Me.Label1_028.Text = "Cód. Status do Título"
        '
        'Label1_029
        '
        Me.Label1_029.AutoSize = True
        Me.Label1_029.BackColor = System.Drawing.SystemColors.Control
        Me.Label1_029.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1_029.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1_029.Location = New System.Drawing.Point(649, 163)
        Me.Label1_029.Name = "Label1_029"
        Me.Label1_029.Size = New System.Drawing.Size(117, 13)
        Me.Label1_029.TabIndex = 92
        Me.Label1_029.Text = "Descr. Status do Título"
        '
        'Label1_030
        '
        Me.Label1_030.AutoSize = True
        Me.Label1_030.BackColor = System.Drawing.SystemColors.Control
        Me.Label1_030.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1_030.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1_030.Location = New System.Drawing.Point(649, 62)
        Me.Label1_030.Name = "Label1_030"
        Me.Label1_030.Size = New System.Drawing.Size(79, 13)
        Me.Label1_030.TabIndex = 91
        Me.Label1_030.Text = "Linha do Título"
        '
        'Label1_022
        '
        Me.Label1_022.AutoSize = True
        Me.Label1_022.BackColor = System.Drawing.SystemColors.Control
        Me.Label1_022.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1_022.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1_022.Location = New System.Drawing.Point(330, 272)
        Me.Label1_022.Name = "Label1_022"
        Me.Label1_022.Size = New System.Drawing.Size(107, 13)
        Me.Label1_022.TabIndex = 81
        Me.Label1_022.Text = "Flout (A-Ant./P-Post.)"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.SystemColors.Control
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label3.Location = New System.Drawing.Point(330, 167)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(113, 13)
        Me.Label3.TabIndex = 79
        Me.Label3.Text = "Descr. Sigla do Pagto."
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.BackColor = System.Drawing.SystemColors.Control
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label6.Location = New System.Drawing.Point(330, 125)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(104, 13)
        Me.Label6.TabIndex = 77
        Me.Label6.Text = "Descr. Sigla da Área"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.BackColor = System.Drawing.SystemColors.Control
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label5.Location = New System.Drawing.Point(5, 104)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(96, 13)
        Me.Label5.TabIndex = 75
        Me.Label5.Text = "Descr. Série Título"
        '
        'Label1_002
        '
        Me.Label1_002.AutoSize = True
        Me.Label1_002.BackColor = System.Drawing.SystemColors.Control
        Me.Label1_002.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1_002.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1_002.Location = New System.Drawing.Point(5, 125)
        Me.Label1_002.Name = "Label1_002"
        Me.Label1_002.Size = New System.Drawing.Size(121, 13)
        Me.Label1_002.TabIndex = 44
        Me.Label1_002.Text = "Cód. Empresa Humanus"
        '
        'Label1_021
        '
        Me.Label1_021.AutoSize = True
        Me.Label1_021.BackColor = System.Drawing.SystemColors.Control
        Me.Label1_021.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1_021.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1_021.Location = New System.Drawing.Point(330, 251)
        Me.Label1_021.Name = "Label1_021"
        Me.Label1_021.Size = New System.Drawing.Size(92, 13)
        Me.Label1_021.TabIndex = 21
        Me.Label1_021.Text = "Flout Sinal (+ ou -)"
        '
        'Label1_020
        '
        Me.Label1_020.AutoSize = True
        Me.Label1_020.BackColor = System.Drawing.SystemColors.Control
        Me.Label1_020.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1_020.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1_020.Location = New System.Drawing.Point(330, 230)
        Me.Label1_020.Name = "Label1_020"
        Me.Label1_020.Size = New System.Drawing.Size(30, 13)
        Me.Label1_020.TabIndex = 20
        Me.Label1_020.Text = "Flout"
        '
        'Label1_019
        '
        Me.Label1_019.AutoSize = True
        Me.Label1_019.BackColor = System.Drawing.SystemColors.Control
        Me.Label1_019.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1_019.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1_019.Location = New System.Drawing.Point(330, 209)
        Me.Label1_019.Name = "Label1_019"
        Me.Label1_019.Size = New System.Drawing.Size(91, 13)
        Me.Label1_019.TabIndex = 19
        Me.Label1_019.Text = "Descr. Calendário"
        '
        'Label1_018
        '
        Me.Label1_018.AutoSize = True
        Me.Label1_018.BackColor = System.Drawing.SystemColors.Control
        Me.Label1_018.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1_018.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1_018.Location = New System.Drawing.Point(330, 188)
        Me.Label1_018.Name = "Label1_018"
        Me.Label1_018.Size = New System.Drawing.Size(82, 13)
        Me.Label1_018.TabIndex = 18
        Me.Label1_018.Text = "Cód. Calendário"
        '
        'Label1_017
        '
        Me.Label1_017.AutoSize = True
        Me.Label1_017.BackColor = System.Drawing.SystemColors.Control
        Me.Label1_017.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1_017.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1_017.Location = New System.Drawing.Point(5, 83)
        Me.Label1_017.Name = "Label1_017"
        Me.Label1_017.Size = New System.Drawing.Size(102, 13)
        Me.Label1_017.TabIndex = 17
        Me.Label1_017.Text = "Cód. Série do Título"
        '
        'Label1_016
        '
        Me.Label1_016.AutoSize = True
        Me.Label1_016.BackColor = System.Drawing.SystemColors.Control
        Me.Label1_016.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1_016.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1_016.Location = New System.Drawing.Point(5, 62)
        Me.Label1_016.Name = "Label1_016"
        Me.Label1_016.Size = New System.Drawing.Size(90, 13)
        Me.Label1_016.TabIndex = 16
        Me.Label1_016.Text = "Número do Título"
        '
        'Label1_015
        '
        Me.Label1_015.AutoSize = True
        Me.Label1_015.BackColor = System.Drawing.SystemColors.Control
        Me.Label1_015.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1_015.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1_015.Location = New System.Drawing.Point(330, 146)
        Me.Label1_015.Name = "Label1_015"
        Me.Label1_015.Size = New System.Drawing.Size(127, 13)
        Me.Label1_015.TabIndex = 15
        Me.Label1_015.Text = "Cód. Sigla do Pagamento"
        '
        'Label1_014
        '
        Me.Label1_014.AutoSize = True
        Me.Label1_014.BackColor = System.Drawing.SystemColors.Control
        Me.Label1_014.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1_014.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1_014.Location = New System.Drawing.Point(330, 104)
        Me.Label1_014.Name = "Label1_014"
        Me.Label1_014.Size = New System.Drawing.Size(95, 13)
        Me.Label1_014.TabIndex = 14
        Me.Label1_014.Text = "Cód. Sigla da Área"
        '
        'Label1_013
        '
        Me.Label1_013.AutoSize = True
        Me.Label1_013.BackColor = System.Drawing.SystemColors.Control
        Me.Label1_013.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1_013.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1_013.Location = New System.Drawing.Point(330, 83)
        Me.Label1_013.Name = "Label1_013"
        Me.Label1_013.Size = New System.Drawing.Size(128, 13)
        Me.Label1_013.TabIndex = 13
        Me.Label1_013.Text = "Descr. Espécie de Pagto."
        '
        'Label1_012
        '
        Me.Label1_012.AutoSize = True
        Me.Label1_012.BackColor = System.Drawing.SystemColors.Control
        Me.Label1_012.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1_012.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1_012.Location = New System.Drawing.Point(330, 62)
        Me.Label1_012.Name = "Label1_012"
        Me.Label1_012.Size = New System.Drawing.Size(119, 13)
        Me.Label1_012.TabIndex = 12
        Me.Label1_012.Text = "Cód. Espécie de Pagto."
        '
        'Label1_011
        '
        Me.Label1_011.AutoSize = True
        Me.Label1_011.BackColor = System.Drawing.SystemColors.Control
        Me.Label1_011.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1_011.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1_011.Location = New System.Drawing.Point(330, 41)
        Me.Label1_011.Name = "Label1_011"
        Me.Label1_011.Size = New System.Drawing.Size(69, 13)
        Me.Label1_011.TabIndex = 11
        Me.Label1_011.Text = "Competência"
        '
        'Label1_010
        '
        Me.Label1_010.AutoSize = True
        Me.Label1_010.BackColor = System.Drawing.SystemColors.Control
        Me.Label1_010.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1_010.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1_010.Location = New System.Drawing.Point(330, 20)
        Me.Label1_010.Name = "Label1_010"
        Me.Label1_010.Size = New System.Drawing.Size(131, 13)
        Me.Label1_010.TabIndex = 10
        Me.Label1_010.Text = "Superv. Filial Ctbl./Financ."
        '
        'Label1_009
        '
        Me.Label1_009.AutoSize = True
        Me.Label1_009.BackColor = System.Drawing.SystemColors.Control
        Me.Label1_009.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1_009.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1_009.Location = New System.Drawing.Point(5, 272)
        Me.Label1_009.Name = "Label1_009"
        Me.Label1_009.Size = New System.Drawing.Size(116, 13)
        Me.Label1_009.TabIndex = 9
        Me.Label1_009.Text = "Cód. Filial Ctbl./Financ."
        '
        'Label1_008
        '
        Me.Label1_008.AutoSize = True
        Me.Label1_008.BackColor = System.Drawing.SystemColors.Control
        Me.Label1_008.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1_008.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1_008.Location = New System.Drawing.Point(5, 251)
        Me.Label1_008.Name = "Label1_008"
        Me.Label1_008.Size = New System.Drawing.Size(109, 13)
        Me.Label1_008.TabIndex = 8
        Me.Label1_008.Text = "Descr. Filial Humanus"
        '
        'Label1_007
        '
        Me.Label1_007.AutoSize = True
        Me.Label1_007.BackColor = System.Drawing.SystemColors.Control
        Me.Label1_007.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1_007.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1_007.Location = New System.Drawing.Point(5, 230)
        Me.Label1_007.Name = "Label1_007"
        Me.Label1_007.Size = New System.Drawing.Size(100, 13)
        Me.Label1_007.TabIndex = 7
        Me.Label1_007.Text = "Cód. Filial Humanus"
        '
        'Label1_006
        '
        Me.Label1_006.AutoSize = True
        Me.Label1_006.BackColor = System.Drawing.SystemColors.Control
        Me.Label1_006.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1_006.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1_006.Location = New System.Drawing.Point(5, 209)
        Me.Label1_006.Name = "Label1_006"
        Me.Label1_006.Size = New System.Drawing.Size(135, 13)
        Me.Label1_006.TabIndex = 6
        Me.Label1_006.Text = "Superv. Emp. Ctbl./Financ."
        '
        'Label1_005
        '
        Me.Label1_005.AutoSize = True
        Me.Label1_005.BackColor = System.Drawing.SystemColors.Control
        Me.Label1_005.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1_005.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1_005.Location = New System.Drawing.Point(5, 188)
        Me.Label1_005.Name = "Label1_005"
        Me.Label1_005.Size = New System.Drawing.Size(134, 13)
        Me.Label1_005.TabIndex = 5
        Me.Label1_005.Text = "Razão Social Ctbl./Financ."
        '
        'Label1_004
        '
        Me.Label1_004.AutoSize = True
        Me.Label1_004.BackColor = System.Drawing.SystemColors.Control
        Me.Label1_004.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1_004.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1_004.Location = New System.Drawing.Point(5, 167)
        Me.Label1_004.Name = "Label1_004"
        Me.Label1_004.Size = New System.Drawing.Size(120, 13)
        Me.Label1_004.TabIndex = 4
        Me.Label1_004.Text = "Cód. Emp. Ctbl./Financ."
        '
        'Label1_003
        '
        Me.Label1_003.AutoSize = True
        Me.Label1_003.BackColor = System.Drawing.SystemColors.Control
        Me.Label1_003.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1_003.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1_003.Location = New System.Drawing.Point(5, 146)
        Me.Label1_003.Name = "Label1_003"
        Me.Label1_003.Size = New System.Drawing.Size(118, 13)
        Me.Label1_003.TabIndex = 3
        Me.Label1_003.Text = "Razão Social Humanus"
        '
        'Label1_001
        '
        Me.Label1_001.AutoSize = True
        Me.Label1_001.BackColor = System.Drawing.SystemColors.Control
        Me.Label1_001.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1_001.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1_001.Location = New System.Drawing.Point(5, 41)
        Me.Label1_001.Name = "Label1_001"
        Me.Label1_001.Size = New System.Drawing.Size(89, 13)
        Me.Label1_001.TabIndex = 2
        Me.Label1_001.Text = "Hora da Geração"
        '
        'Label1_000
        '
        Me.Label1_000.AutoSize = True
        Me.Label1_000.BackColor = System.Drawing.SystemColors.Control
        Me.Label1_000.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1_000.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1_000.Location = New System.Drawing.Point(5, 20)
        Me.Label1_000.Name = "Label1_000"
        Me.Label1_000.Size = New System.Drawing.Size(89, 13)
        Me.Label1_000.TabIndex = 1
        Me.Label1_000.Text = "Data da Geração"
        '
        'SSTab_TabPage1
        '
        Me.SSTab_TabPage1.BackColor = System.Drawing.SystemColors.Control
        Me.SSTab_TabPage1.Controls.Add(Me.cmdPLst_018)
        Me.SSTab_TabPage1.Controls.Add(Me.TxDetalhe_068)
        Me.SSTab_TabPage1.Controls.Add(Me.cmdPLst_017)
        Me.SSTab_TabPage1.Controls.Add(Me.cmdPLst_016)
        Me.SSTab_TabPage1.Controls.Add(Me.cmdPLst_015)
        Me.SSTab_TabPage1.Controls.Add(Me.cmdPLst_014)
        Me.SSTab_TabPage1.Controls.Add(Me.cmdPLst_013)
        Me.SSTab_TabPage1.Controls.Add(Me.cmdPLst_012)
        Me.SSTab_TabPage1.Controls.Add(Me.cmdPLst_011)
        Me.SSTab_TabPage1.Controls.Add(Me.cmdPLst_010)
        Me.SSTab_TabPage1.Controls.Add(Me.cmdPLst_009)
        Me.SSTab_TabPage1.Controls.Add(Me.TxDetalhe_055)
        Me.SSTab_TabPage1.Controls.Add(Me.TxDetalhe_056)
        Me.SSTab_TabPage1.Controls.Add(Me.TxDetalhe_057)
        Me.SSTab_TabPage1.Controls.Add(Me.TxDetalhe_058)
        Me.SSTab_TabPage1.Controls.Add(Me.TxDetalhe_059)
        Me.SSTab_TabPage1.Controls.Add(Me.TxDetalhe_060)
        Me.SSTab_TabPage1.Controls.Add(Me.TxDetalhe_061)
        Me.SSTab_TabPage1.Controls.Add(Me.TxDetalhe_062)
        Me.SSTab_TabPage1.Controls.Add(Me.cmdPLst_005)
        Me.SSTab_TabPage1.Controls.Add(Me.TxDetalhe_044)
        Me.SSTab_TabPage1.Controls.Add(Me.TxDetalhe_045)
        Me.SSTab_TabPage1.Controls.Add(Me.TxDetalhe_046)
        Me.SSTab_TabPage1.Controls.Add(Me.TxDetalhe_047)
        Me.SSTab_TabPage1.Controls.Add(Me.TxDetalhe_048)
        Me.SSTab_TabPage1.Controls.Add(Me.TxDetalhe_049)
        Me.SSTab_TabPage1.Controls.Add(Me.TxDetalhe_050)
        Me.SSTab_TabPage1.Controls.Add(Me.TxDetalhe_051)
        Me.SSTab_TabPage1.Controls.Add(Me.TxDetalhe_052)
        Me.SSTab_TabPage1.Controls.Add(Me.TxDetalhe_067)
        Me.SSTab_TabPage1.Controls.Add(Me.TxDetalhe_038)
        Me.SSTab_TabPage1.Controls.Add(Me.TxDetalhe_031)
        Me.SSTab_TabPage1.Controls.Add(Me.TxDetalhe_032)
        Me.SSTab_TabPage1.Controls.Add(Me.cmdPLst_004)
        Me.SSTab_TabPage1.Controls.Add(Me.TxDetalhe_043)
        Me.SSTab_TabPage1.Controls.Add(Me.TxDetalhe_042)
        Me.SSTab_TabPage1.Controls.Add(Me.TxDetalhe_041)
        Me.SSTab_TabPage1.Controls.Add(Me.TxDetalhe_040)
        Me.SSTab_TabPage1.Controls.Add(Me.TxDetalhe_039)
        Me.SSTab_TabPage1.Controls.Add(Me.TxDetalhe_037)
        Me.SSTab_TabPage1.Controls.Add(Me.TxDetalhe_036)
        Me.SSTab_TabPage1.Controls.Add(Me.TxDetalhe_035)
        Me.SSTab_TabPage1.Controls.Add(Me.TxDetalhe_034)
        Me.SSTab_TabPage1.Controls.Add(Me.TxDetalhe_033)
        Me.SSTab_TabPage1.Controls.Add(Me.Label1_038)
        Me.SSTab_TabPage1.Controls.Add(Me.Label1_055)
        Me.SSTab_TabPage1.Controls.Add(Me.Label1_056)
        Me.SSTab_TabPage1.Controls.Add(Me.Label1_057)
        Me.SSTab_TabPage1.Controls.Add(Me.Label1_058)
        Me.SSTab_TabPage1.Controls.Add(Me.Label1_059)
        Me.SSTab_TabPage1.Controls.Add(Me.Label1_060)
        Me.SSTab_TabPage1.Controls.Add(Me.Label1_061)
        Me.SSTab_TabPage1.Controls.Add(Me.Label1_062)
        Me.SSTab_TabPage1.Controls.Add(Me.Label1_044)
        Me.SSTab_TabPage1.Controls.Add(Me.Label1_045)
        Me.SSTab_TabPage1.Controls.Add(Me.Label1_046)
        Me.SSTab_TabPage1.Controls.Add(Me.Label1_047)
        Me.SSTab_TabPage1.Controls.Add(Me.Label1_048)
        Me.SSTab_TabPage1.Controls.Add(Me.Label1_049)
        Me.SSTab_TabPage1.Controls.Add(Me.Label1_050)
        Me.SSTab_TabPage1.Controls.Add(Me.Label1_051)
        Me.SSTab_TabPage1.Controls.Add(Me.Label1_052)
        Me.SSTab_TabPage1.Controls.Add(Me.Label1_065)
        Me.SSTab_TabPage1.Controls.Add(Me.Label1_064)
        Me.SSTab_TabPage1.Controls.Add(Me.Label1_031)
        Me.SSTab_TabPage1.Controls.Add(Me.Label1_032)
        Me.SSTab_TabPage1.Controls.Add(Me.Label1_043)
        Me.SSTab_TabPage1.Controls.Add(Me.Label1_042)
        Me.SSTab_TabPage1.Controls.Add(Me.Label1_041)
        Me.SSTab_TabPage1.Controls.Add(Me.Label1_040)
        Me.SSTab_TabPage1.Controls.Add(Me.Label1_039)
        Me.SSTab_TabPage1.Controls.Add(Me.Label1_037)
        Me.SSTab_TabPage1.Controls.Add(Me.Label1_036)
        Me.SSTab_TabPage1.Controls.Add(Me.Label1_035)
        Me.SSTab_TabPage1.Controls.Add(Me.Label1_034)
        Me.SSTab_TabPage1.Controls.Add(Me.Label1_033)
        Me.SSTab_TabPage1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SSTab_TabPage1.Location = New System.Drawing.Point(4, 24)
        Me.SSTab_TabPage1.Name = "SSTab_TabPage1"
        Me.SSTab_TabPage1.Size = New System.Drawing.Size(965, 297)
        Me.SSTab_TabPage1.TabIndex = 1
        Me.SSTab_TabPage1.Text = "Detalhes do Título Parte 2"
        '
        'cmdPLst_018
        '
        Me.cmdPLst_018.BackColor = System.Drawing.SystemColors.Control
        Me.cmdPLst_018.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdPLst_018.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdPLst_018.Location = New System.Drawing.Point(922, 15)
        Me.cmdPLst_018.Name = "cmdPLst_018"
        Me.cmdPLst_018.Picture = CType(resources.GetObject("cmdPLst_018.Picture"), System.Drawing.Image)
        Me.cmdPLst_018.Size = New System.Drawing.Size(24, 22)
        Me.cmdPLst_018.TabIndex = 161
        Me.cmdPLst_018.Text = "..."
        Me.cmdPLst_018.UseVisualStyleBackColor = False
        '
        'TxDetalhe_068
        '
        Me.TxDetalhe_068.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxDetalhe_068.Location = New System.Drawing.Point(776, 16)
        Me.TxDetalhe_068.Name = "TxDetalhe_068"
        Me.TxDetalhe_068.Size = New System.Drawing.Size(145, 20)
        Me.TxDetalhe_068.TabIndex = 117
        '
        'cmdPLst_017
        '
        Me.cmdPLst_017.BackColor = System.Drawing.SystemColors.Control
        Me.cmdPLst_017.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdPLst_017.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdPLst_017.Location = New System.Drawing.Point(922, 99)
        Me.cmdPLst_017.Name = "cmdPLst_017"
        Me.cmdPLst_017.Picture = CType(resources.GetObject("cmdPLst_017.Picture"), System.Drawing.Image)
        Me.cmdPLst_017.Size = New System.Drawing.Size(24, 22)
        Me.cmdPLst_017.TabIndex = 160
        Me.cmdPLst_017.Text = "..."
        Me.cmdPLst_017.UseVisualStyleBackColor = False
        '
        'cmdPLst_016
        '
        Me.cmdPLst_016.BackColor = System.Drawing.SystemColors.Control
        Me.cmdPLst_016.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdPLst_016.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdPLst_016.Location = New System.Drawing.Point(922, 36)
        Me.cmdPLst_016.Name = "cmdPLst_016"
        Me.cmdPLst_016.Picture = CType(resources.GetObject("cmdPLst_016.Picture"), System.Drawing.Image)
        Me.cmdPLst_016.Size = New System.Drawing.Size(24, 22)
        Me.cmdPLst_016.TabIndex = 159
        Me.cmdPLst_016.Text = "..."
        Me.cmdPLst_016.UseVisualStyleBackColor = False
        '
        'cmdPLst_015
        '
        Me.cmdPLst_015.BackColor = System.Drawing.SystemColors.Control
        Me.cmdPLst_015.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdPLst_015.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdPLst_015.Location = New System.Drawing.Point(607, 204)
        Me.cmdPLst_015.Name = "cmdPLst_015"
        Me.cmdPLst_015.Picture = CType(resources.GetObject("cmdPLst_015.Picture"), System.Drawing.Image)
        Me.cmdPLst_015.Size = New System.Drawing.Size(24, 22)
        Me.cmdPLst_015.TabIndex = 158
        Me.cmdPLst_015.Text = "..."
        Me.cmdPLst_015.UseVisualStyleBackColor = False
        '
        'cmdPLst_014
        '
        Me.cmdPLst_014.BackColor = System.Drawing.SystemColors.Control
        Me.cmdPLst_014.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdPLst_014.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdPLst_014.Location = New System.Drawing.Point(607, 162)
        Me.cmdPLst_014.Name = "cmdPLst_014"
        Me.cmdPLst_014.Picture = CType(resources.GetObject("cmdPLst_014.Picture"), System.Drawing.Image)
        Me.cmdPLst_014.Size = New System.Drawing.Size(24, 22)
        Me.cmdPLst_014.TabIndex = 157
        Me.cmdPLst_014.Text = "..."
        Me.cmdPLst_014.UseVisualStyleBackColor = False
        '
        'cmdPLst_013
        '
        Me.cmdPLst_013.BackColor = System.Drawing.SystemColors.Control
        Me.cmdPLst_013.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdPLst_013.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdPLst_013.Location = New System.Drawing.Point(607, 78)
        Me.cmdPLst_013.Name = "cmdPLst_013"
        Me.cmdPLst_013.Picture = CType(resources.GetObject("cmdPLst_013.Picture"), System.Drawing.Image)
        Me.cmdPLst_013.Size = New System.Drawing.Size(24, 22)
        Me.cmdPLst_013.TabIndex = 156
        Me.cmdPLst_013.Text = "..."
        Me.cmdPLst_013.UseVisualStyleBackColor = False
        '
        'cmdPLst_012
        '
        Me.cmdPLst_012.BackColor = System.Drawing.SystemColors.Control
        Me.cmdPLst_012.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdPLst_012.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdPLst_012.Location = New System.Drawing.Point(607, 36)
        Me.cmdPLst_012.Name = "cmdPLst_012"
        Me.cmdPLst_012.Picture = CType(resources.GetObject("cmdPLst_012.Picture"), System.Drawing.Image)
        Me.cmdPLst_012.Size = New System.Drawing.Size(24, 22)
        Me.cmdPLst_012.TabIndex = 155
        Me.cmdPLst_012.Text = "..."
        Me.cmdPLst_012.UseVisualStyleBackColor = False
        '
        'cmdPLst_011
        '
        Me.cmdPLst_011.BackColor = System.Drawing.SystemColors.Control
        Me.cmdPLst_011.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdPLst_011.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdPLst_011.Location = New System.Drawing.Point(294, 162)
        Me.cmdPLst_011.Name = "cmdPLst_011"
        Me.cmdPLst_011.Picture = CType(resources.GetObject("cmdPLst_011.Picture"), System.Drawing.Image)
        Me.cmdPLst_011.Size = New System.Drawing.Size(24, 22)
        Me.cmdPLst_011.TabIndex = 154
        Me.cmdPLst_011.Text = "..."
        Me.cmdPLst_011.UseVisualStyleBackColor = False
        '
        'cmdPLst_010
        '
        Me.cmdPLst_010.BackColor = System.Drawing.SystemColors.Control
        Me.cmdPLst_010.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdPLst_010.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdPLst_010.Location = New System.Drawing.Point(294, 99)
        Me.cmdPLst_010.Name = "cmdPLst_010"
        Me.cmdPLst_010.Picture = CType(resources.GetObject("cmdPLst_010.Picture"), System.Drawing.Image)
        Me.cmdPLst_010.Size = New System.Drawing.Size(24, 22)
        Me.cmdPLst_010.TabIndex = 153
        Me.cmdPLst_010.Text = "..."
        Me.cmdPLst_010.UseVisualStyleBackColor = False
        '
        'cmdPLst_009
        '
        Me.cmdPLst_009.BackColor = System.Drawing.SystemColors.Control
        Me.cmdPLst_009.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdPLst_009.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdPLst_009.Location = New System.Drawing.Point(294, 78)
        Me.cmdPLst_009.Name = "cmdPLst_009"
        Me.cmdPLst_009.Picture = CType(resources.GetObject("cmdPLst_009.Picture"), System.Drawing.Image)
        Me.cmdPLst_009.Size = New System.Drawing.Size(24, 22)
        Me.cmdPLst_009.TabIndex = 152
        Me.cmdPLst_009.Text = "..."
        Me.cmdPLst_009.UseVisualStyleBackColor = False
        '
        'TxDetalhe_055
        '
        Me.TxDetalhe_055.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxDetalhe_055.Location = New System.Drawing.Point(776, 37)
        Me.TxDetalhe_055.Name = "TxDetalhe_055"
        Me.TxDetalhe_055.Size = New System.Drawing.Size(145, 20)
        Me.TxDetalhe_055.TabIndex = 141
        '
        'TxDetalhe_056
        '
        Me.TxDetalhe_056.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.TxDetalhe_056.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxDetalhe_056.Location = New System.Drawing.Point(776, 58)
        Me.TxDetalhe_056.Name = "TxDetalhe_056"
        Me.TxDetalhe_056.Size = New System.Drawing.Size(169, 20)
        Me.TxDetalhe_056.TabIndex = 140
        '
        'TxDetalhe_057
        '
        Me.TxDetalhe_057.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxDetalhe_057.Location = New System.Drawing.Point(776, 79)
        Me.TxDetalhe_057.Name = "TxDetalhe_057"
        Me.TxDetalhe_057.Size = New System.Drawing.Size(169, 20)
        Me.TxDetalhe_057.TabIndex = 139
        '
        'TxDetalhe_058
        '
        Me.TxDetalhe_058.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxDetalhe_058.Location = New System.Drawing.Point(776, 100)
        Me.TxDetalhe_058.Name = "TxDetalhe_058"
        Me.TxDetalhe_058.Size = New System.Drawing.Size(145, 20)
        Me.TxDetalhe_058.TabIndex = 138
        '
        'TxDetalhe_059
        '
        Me.TxDetalhe_059.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.TxDetalhe_059.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxDetalhe_059.Location = New System.Drawing.Point(776, 121)
        Me.TxDetalhe_059.Name = "TxDetalhe_059"
        Me.TxDetalhe_059.Size = New System.Drawing.Size(169, 20)
        Me.TxDetalhe_059.TabIndex = 137
        '
        'TxDetalhe_060
        '
        Me.TxDetalhe_060.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxDetalhe_060.Location = New System.Drawing.Point(776, 142)
        Me.TxDetalhe_060.Name = "TxDetalhe_060"
        Me.TxDetalhe_060.Size = New System.Drawing.Size(169, 20)
        Me.TxDetalhe_060.TabIndex = 136
        '
        'TxDetalhe_061
        '
        Me.TxDetalhe_061.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxDetalhe_061.Location = New System.Drawing.Point(776, 163)
        Me.TxDetalhe_061.Multiline = True
        Me.TxDetalhe_061.Name = "TxDetalhe_061"
        Me.TxDetalhe_061.Size = New System.Drawing.Size(169, 78)
        Me.TxDetalhe_061.TabIndex = 135
        '
        'TxDetalhe_062
        '
        Me.TxDetalhe_062.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxDetalhe_062.Location = New System.Drawing.Point(776, 247)
        Me.TxDetalhe_062.Name = "TxDetalhe_062"
        Me.TxDetalhe_062.Size = New System.Drawing.Size(169, 20)
        Me.TxDetalhe_062.TabIndex = 134
        '
        'cmdPLst_005
        '
        Me.cmdPLst_005.BackColor = System.Drawing.SystemColors.Control
        Me.cmdPLst_005.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdPLst_005.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdPLst_005.Location = New System.Drawing.Point(607, 120)
        Me.cmdPLst_005.Name = "cmdPLst_005"
        Me.cmdPLst_005.Picture = CType(resources.GetObject("cmdPLst_005.Picture"), System.Drawing.Image)
        Me.cmdPLst_005.Size = New System.Drawing.Size(24, 22)
        Me.cmdPLst_005.TabIndex = 133
        Me.cmdPLst_005.Text = "..."
        Me.cmdPLst_005.UseVisualStyleBackColor = False
        '
        'TxDetalhe_044
        '
        Me.TxDetalhe_044.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxDetalhe_044.Location = New System.Drawing.Point(148, 247)
        Me.TxDetalhe_044.Name = "TxDetalhe_044"
        Me.TxDetalhe_044.Size = New System.Drawing.Size(482, 20)
        Me.TxDetalhe_044.TabIndex = 62
        '
        'TxDetalhe_045
        '
        Me.TxDetalhe_045.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxDetalhe_045.Location = New System.Drawing.Point(461, 79)
        Me.TxDetalhe_045.Name = "TxDetalhe_045"
        Me.TxDetalhe_045.Size = New System.Drawing.Size(145, 20)
        Me.TxDetalhe_045.TabIndex = 123
        '
        'TxDetalhe_046
        '
        Me.TxDetalhe_046.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.TxDetalhe_046.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxDetalhe_046.Location = New System.Drawing.Point(461, 100)
        Me.TxDetalhe_046.Name = "TxDetalhe_046"
        Me.TxDetalhe_046.Size = New System.Drawing.Size(169, 20)
        Me.TxDetalhe_046.TabIndex = 122
        '
        'TxDetalhe_047
        '
        Me.TxDetalhe_047.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxDetalhe_047.Location = New System.Drawing.Point(461, 121)
        Me.TxDetalhe_047.Name = "TxDetalhe_047"
        Me.TxDetalhe_047.Size = New System.Drawing.Size(145, 20)
        Me.TxDetalhe_047.TabIndex = 121
        '
        'TxDetalhe_048
        '
        Me.TxDetalhe_048.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.TxDetalhe_048.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxDetalhe_048.Location = New System.Drawing.Point(461, 142)
        Me.TxDetalhe_048.Name = "TxDetalhe_048"
        Me.TxDetalhe_048.Size = New System.Drawing.Size(169, 20)
        Me.TxDetalhe_048.TabIndex = 120
        '
        'TxDetalhe_049
        '
        Me.TxDetalhe_049.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxDetalhe_049.Location = New System.Drawing.Point(461, 163)
        Me.TxDetalhe_049.Name = "TxDetalhe_049"
        Me.TxDetalhe_049.Size = New System.Drawing.Size(145, 20)
        Me.TxDetalhe_049.TabIndex = 119
        '
        'TxDetalhe_050
        '
        Me.TxDetalhe_050.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.TxDetalhe_050.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxDetalhe_050.Location = New System.Drawing.Point(461, 184)
        Me.TxDetalhe_050.Name = "TxDetalhe_050"
        Me.TxDetalhe_050.Size = New System.Drawing.Size(169, 20)
        Me.TxDetalhe_050.TabIndex = 118
        '
        'TxDetalhe_051
        '
        Me.TxDetalhe_051.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxDetalhe_051.Location = New System.Drawing.Point(461, 205)
        Me.TxDetalhe_051.Name = "TxDetalhe_051"
        Me.TxDetalhe_051.Size = New System.Drawing.Size(145, 20)
        Me.TxDetalhe_051.TabIndex = 116
        '
        'TxDetalhe_052
        '
        Me.TxDetalhe_052.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.TxDetalhe_052.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxDetalhe_052.Location = New System.Drawing.Point(461, 226)
        Me.TxDetalhe_052.Name = "TxDetalhe_052"
        Me.TxDetalhe_052.Size = New System.Drawing.Size(169, 20)
        Me.TxDetalhe_052.TabIndex = 115
        '
        'TxDetalhe_067
        '
        Me.TxDetalhe_067.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.TxDetalhe_067.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxDetalhe_067.Location = New System.Drawing.Point(148, 121)
        Me.TxDetalhe_067.Name = "TxDetalhe_067"
        Me.TxDetalhe_067.Size = New System.Drawing.Size(169, 20)
        Me.TxDetalhe_067.TabIndex = 113
        '
        'TxDetalhe_038
        '
        Me.TxDetalhe_038.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.TxDetalhe_038.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxDetalhe_038.Location = New System.Drawing.Point(148, 58)
        Me.TxDetalhe_038.Name = "TxDetalhe_038"
        Me.TxDetalhe_038.Size = New System.Drawing.Size(169, 20)
        Me.TxDetalhe_038.TabIndex = 111
        '
        'TxDetalhe_031
        '
        Me.TxDetalhe_031.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxDetalhe_031.Location = New System.Drawing.Point(148, 16)
        Me.TxDetalhe_031.Name = "TxDetalhe_031"
        Me.TxDetalhe_031.Size = New System.Drawing.Size(169, 20)
        Me.TxDetalhe_031.TabIndex = 108
        '
        'TxDetalhe_032
        '
        Me.TxDetalhe_032.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxDetalhe_032.Location = New System.Drawing.Point(148, 37)
        Me.TxDetalhe_032.Name = "TxDetalhe_032"
        Me.TxDetalhe_032.Size = New System.Drawing.Size(149, 20)
        Me.TxDetalhe_032.TabIndex = 107
        '
        'cmdPLst_004
        '
        Me.cmdPLst_004.BackColor = System.Drawing.SystemColors.Control
        Me.cmdPLst_004.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdPLst_004.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdPLst_004.Location = New System.Drawing.Point(294, 36)
        Me.cmdPLst_004.Name = "cmdPLst_004"
        Me.cmdPLst_004.Picture = CType(resources.GetObject("cmdPLst_004.Picture"), System.Drawing.Image)
        Me.cmdPLst_004.Size = New System.Drawing.Size(24, 22)
        Me.cmdPLst_004.TabIndex = 106
        Me.cmdPLst_004.Text = "..."
        Me.cmdPLst_004.UseVisualStyleBackColor = False
        '
        'TxDetalhe_043
        '
        Me.TxDetalhe_043.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.TxDetalhe_043.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxDetalhe_043.Location = New System.Drawing.Point(461, 58)
        Me.TxDetalhe_043.Name = "TxDetalhe_043"
        Me.TxDetalhe_043.Size = New System.Drawing.Size(169, 20)
        Me.TxDetalhe_043.TabIndex = 65
        '
        'TxDetalhe_042
        '
        Me.TxDetalhe_042.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxDetalhe_042.Location = New System.Drawing.Point(461, 37)
        Me.TxDetalhe_042.Name = "TxDetalhe_042"
        Me.TxDetalhe_042.Size = New System.Drawing.Size(145, 20)
        Me.TxDetalhe_042.TabIndex = 64
        '
        'TxDetalhe_041
        '
        Me.TxDetalhe_041.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxDetalhe_041.Location = New System.Drawing.Point(461, 16)
        Me.TxDetalhe_041.Name = "TxDetalhe_041"
        Me.TxDetalhe_041.Size = New System.Drawing.Size(169, 20)
        Me.TxDetalhe_041.TabIndex = 63
        '
        'TxDetalhe_040
        '
        Me.TxDetalhe_040.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxDetalhe_040.Location = New System.Drawing.Point(148, 226)
        Me.TxDetalhe_040.Name = "TxDetalhe_040"
        Me.TxDetalhe_040.Size = New System.Drawing.Size(169, 20)
        Me.TxDetalhe_040.TabIndex = 61
        '
        'TxDetalhe_039
        '
        Me.TxDetalhe_039.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxDetalhe_039.Location = New System.Drawing.Point(148, 205)
        Me.TxDetalhe_039.Name = "TxDetalhe_039"
        Me.TxDetalhe_039.Size = New System.Drawing.Size(169, 20)
        Me.TxDetalhe_039.TabIndex = 60
        '
        'TxDetalhe_037
        '
        Me.TxDetalhe_037.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.TxDetalhe_037.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxDetalhe_037.Location = New System.Drawing.Point(148, 184)
        Me.TxDetalhe_037.Name = "TxDetalhe_037"
        Me.TxDetalhe_037.Size = New System.Drawing.Size(169, 20)
        Me.TxDetalhe_037.TabIndex = 59
        '
        'TxDetalhe_036
        '
        Me.TxDetalhe_036.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxDetalhe_036.Location = New System.Drawing.Point(148, 163)
        Me.TxDetalhe_036.Name = "TxDetalhe_036"
        Me.TxDetalhe_036.Size = New System.Drawing.Size(145, 20)
        Me.TxDetalhe_036.TabIndex = 58
        '
        'TxDetalhe_035
        '
        Me.TxDetalhe_035.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxDetalhe_035.Location = New System.Drawing.Point(148, 142)
        Me.TxDetalhe_035.Name = "TxDetalhe_035"
        Me.TxDetalhe_035.Size = New System.Drawing.Size(169, 20)
        Me.TxDetalhe_035.TabIndex = 57
        '
        'TxDetalhe_034
        '
        Me.TxDetalhe_034.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxDetalhe_034.Location = New System.Drawing.Point(148, 100)
        Me.TxDetalhe_034.Name = "TxDetalhe_034"
        Me.TxDetalhe_034.Size = New System.Drawing.Size(145, 20)
        Me.TxDetalhe_034.TabIndex = 56
        '
        'TxDetalhe_033
        '
        Me.TxDetalhe_033.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxDetalhe_033.Location = New System.Drawing.Point(148, 79)
        Me.TxDetalhe_033.Name = "TxDetalhe_033"
        Me.TxDetalhe_033.Size = New System.Drawing.Size(145, 20)
        Me.TxDetalhe_033.TabIndex = 55
        '
        'Label1_038
        '
        Me.Label1_038.AutoSize = True
        Me.Label1_038.BackColor = System.Drawing.SystemColors.Control
        Me.Label1_038.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1_038.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1_038.Location = New System.Drawing.Point(643, 20)
        Me.Label1_038.Name = "Label1_038"
        Me.Label1_038.Size = New System.Drawing.Size(127, 13)
        Me.Label1_038.TabIndex = 162
        Me.Label1_038.Text = "Cód. Patrimônio Afetação"
        '
        'Label1_055
        '
        Me.Label1_055.AutoSize = True
        Me.Label1_055.BackColor = System.Drawing.SystemColors.Control
        Me.Label1_055.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1_055.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1_055.Location = New System.Drawing.Point(643, 41)
        Me.Label1_055.Name = "Label1_055"
        Me.Label1_055.Size = New System.Drawing.Size(110, 13)
        Me.Label1_055.TabIndex = 149
        Me.Label1_055.Text = "Código do  Aprovador"
        '
        'Label1_056
        '
        Me.Label1_056.AutoSize = True
        Me.Label1_056.BackColor = System.Drawing.SystemColors.Control
        Me.Label1_056.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1_056.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1_056.Location = New System.Drawing.Point(643, 62)
        Me.Label1_056.Name = "Label1_056"
        Me.Label1_056.Size = New System.Drawing.Size(87, 13)
        Me.Label1_056.TabIndex = 148
        Me.Label1_056.Text = "Nome Aprovador"
        '
        'Label1_057
        '
        Me.Label1_057.AutoSize = True
        Me.Label1_057.BackColor = System.Drawing.SystemColors.Control
        Me.Label1_057.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1_057.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1_057.Location = New System.Drawing.Point(643, 83)
        Me.Label1_057.Name = "Label1_057"
        Me.Label1_057.Size = New System.Drawing.Size(87, 13)
        Me.Label1_057.TabIndex = 147
        Me.Label1_057.Text = "E-mail Aprovador"
        '
        'Label1_058
        '
        Me.Label1_058.AutoSize = True
        Me.Label1_058.BackColor = System.Drawing.SystemColors.Control
        Me.Label1_058.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1_058.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1_058.Location = New System.Drawing.Point(643, 104)
        Me.Label1_058.Name = "Label1_058"
        Me.Label1_058.Size = New System.Drawing.Size(116, 13)
        Me.Label1_058.TabIndex = 146
        Me.Label1_058.Text = "Cód. Usuário Humanus"
        '
        'Label1_059
        '
        Me.Label1_059.AutoSize = True
        Me.Label1_059.BackColor = System.Drawing.SystemColors.Control
        Me.Label1_059.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1_059.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1_059.Location = New System.Drawing.Point(643, 125)
        Me.Label1_059.Name = "Label1_059"
        Me.Label1_059.Size = New System.Drawing.Size(122, 13)
        Me.Label1_059.TabIndex = 145
        Me.Label1_059.Text = "Nome Usuário Humanus"
        '
        'Label1_060
        '
        Me.Label1_060.AutoSize = True
        Me.Label1_060.BackColor = System.Drawing.SystemColors.Control
        Me.Label1_060.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1_060.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1_060.Location = New System.Drawing.Point(643, 146)
        Me.Label1_060.Name = "Label1_060"
        Me.Label1_060.Size = New System.Drawing.Size(89, 13)
        Me.Label1_060.TabIndex = 144
        Me.Label1_060.Text = "E-mail do Usuário"
        '
        'Label1_061
        '
        Me.Label1_061.AutoSize = True
        Me.Label1_061.BackColor = System.Drawing.SystemColors.Control
        Me.Label1_061.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1_061.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1_061.Location = New System.Drawing.Point(643, 167)
        Me.Label1_061.Name = "Label1_061"
        Me.Label1_061.Size = New System.Drawing.Size(71, 13)
        Me.Label1_061.TabIndex = 143
        Me.Label1_061.Text = "Texto de Erro"
        '
        'Label1_062
        '
        Me.Label1_062.AutoSize = True
        Me.Label1_062.BackColor = System.Drawing.SystemColors.Control
        Me.Label1_062.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1_062.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1_062.Location = New System.Drawing.Point(643, 251)
        Me.Label1_062.Name = "Label1_062"
        Me.Label1_062.Size = New System.Drawing.Size(85, 13)
        Me.Label1_062.TabIndex = 142
        Me.Label1_062.Text = "Data do Sistema"
        '
        'Label1_044
        '
        Me.Label1_044.AutoSize = True
        Me.Label1_044.BackColor = System.Drawing.SystemColors.Control
        Me.Label1_044.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1_044.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1_044.Location = New System.Drawing.Point(8, 251)
        Me.Label1_044.Name = "Label1_044"
        Me.Label1_044.Size = New System.Drawing.Size(89, 13)
        Me.Label1_044.TabIndex = 132
        Me.Label1_044.Text = "Histórico Contábil"
        '
        'Label1_045
        '
        Me.Label1_045.AutoSize = True
        Me.Label1_045.BackColor = System.Drawing.SystemColors.Control
        Me.Label1_045.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1_045.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1_045.Location = New System.Drawing.Point(333, 83)
        Me.Label1_045.Name = "Label1_045"
        Me.Label1_045.Size = New System.Drawing.Size(94, 13)
        Me.Label1_045.TabIndex = 131
        Me.Label1_045.Text = "Cód. Mão de Obra"
        '
        'Label1_046
        '
        Me.Label1_046.AutoSize = True
        Me.Label1_046.BackColor = System.Drawing.SystemColors.Control
        Me.Label1_046.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1_046.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1_046.Location = New System.Drawing.Point(333, 104)
        Me.Label1_046.Name = "Label1_046"
        Me.Label1_046.Size = New System.Drawing.Size(103, 13)
        Me.Label1_046.TabIndex = 130
        Me.Label1_046.Text = "Descr. Mão de Obra"
        '
        'Label1_047
        '
        Me.Label1_047.AutoSize = True
        Me.Label1_047.BackColor = System.Drawing.SystemColors.Control
        Me.Label1_047.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1_047.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1_047.Location = New System.Drawing.Point(333, 125)
        Me.Label1_047.Name = "Label1_047"
        Me.Label1_047.Size = New System.Drawing.Size(55, 13)
        Me.Label1_047.TabIndex = 129
        Me.Label1_047.Text = "Cód. Time"
        '
        'Label1_048
        '
        Me.Label1_048.AutoSize = True
        Me.Label1_048.BackColor = System.Drawing.SystemColors.Control
        Me.Label1_048.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1_048.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1_048.Location = New System.Drawing.Point(333, 146)
        Me.Label1_048.Name = "Label1_048"
        Me.Label1_048.Size = New System.Drawing.Size(64, 13)
        Me.Label1_048.TabIndex = 128
        Me.Label1_048.Text = "Descr. Time"
        '
        'Label1_049
        '
        Me.Label1_049.AutoSize = True
        Me.Label1_049.BackColor = System.Drawing.SystemColors.Control
        Me.Label1_049.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1_049.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1_049.Location = New System.Drawing.Point(333, 167)
        Me.Label1_049.Name = "Label1_049"
        Me.Label1_049.Size = New System.Drawing.Size(65, 13)
        Me.Label1_049.TabIndex = 127
        Me.Label1_049.Text = "Cód. Projeto"
        '
        'Label1_050
        '
        Me.Label1_050.AutoSize = True
        Me.Label1_050.BackColor = System.Drawing.SystemColors.Control
        Me.Label1_050.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1_050.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1_050.Location = New System.Drawing.Point(333, 188)
        Me.Label1_050.Name = "Label1_050"
        Me.Label1_050.Size = New System.Drawing.Size(74, 13)
        Me.Label1_050.TabIndex = 126
        Me.Label1_050.Text = "Descr. Projeto"
        '
        'Label1_051
        '
        Me.Label1_051.AutoSize = True
        Me.Label1_051.BackColor = System.Drawing.SystemColors.Control
        Me.Label1_051.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1_051.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1_051.Location = New System.Drawing.Point(333, 209)
        Me.Label1_051.Name = "Label1_051"
        Me.Label1_051.Size = New System.Drawing.Size(112, 13)
        Me.Label1_051.TabIndex = 125
        Me.Label1_051.Text = "Cód. Atividade Projeto"
        '
        'Label1_052
        '
        Me.Label1_052.AutoSize = True
        Me.Label1_052.BackColor = System.Drawing.SystemColors.Control
        Me.Label1_052.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1_052.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1_052.Location = New System.Drawing.Point(333, 230)
        Me.Label1_052.Name = "Label1_052"
        Me.Label1_052.Size = New System.Drawing.Size(121, 13)
        Me.Label1_052.TabIndex = 124
        Me.Label1_052.Text = "Descr. Atividade Projeto"
        '
        'Label1_065
        '
        Me.Label1_065.AutoSize = True
        Me.Label1_065.BackColor = System.Drawing.SystemColors.Control
        Me.Label1_065.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1_065.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1_065.Location = New System.Drawing.Point(8, 125)
        Me.Label1_065.Name = "Label1_065"
        Me.Label1_065.Size = New System.Drawing.Size(110, 13)
        Me.Label1_065.TabIndex = 114
        Me.Label1_065.Text = "Nome do Colaborador"
        '
        'Label1_064
        '
        Me.Label1_064.AutoSize = True
        Me.Label1_064.BackColor = System.Drawing.SystemColors.Control
        Me.Label1_064.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1_064.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1_064.Location = New System.Drawing.Point(8, 62)
        Me.Label1_064.Name = "Label1_064"
        Me.Label1_064.Size = New System.Drawing.Size(107, 13)
        Me.Label1_064.TabIndex = 112
        Me.Label1_064.Text = "Nome do Fornecedor"
        '
        'Label1_031
        '
        Me.Label1_031.AutoSize = True
        Me.Label1_031.BackColor = System.Drawing.SystemColors.Control
        Me.Label1_031.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1_031.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1_031.Location = New System.Drawing.Point(8, 20)
        Me.Label1_031.Name = "Label1_031"
        Me.Label1_031.Size = New System.Drawing.Size(123, 13)
        Me.Label1_031.TabIndex = 110
        Me.Label1_031.Text = "Tipo Fornecedor (I ou G)"
        '
        'Label1_032
        '
        Me.Label1_032.AutoSize = True
        Me.Label1_032.BackColor = System.Drawing.SystemColors.Control
        Me.Label1_032.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1_032.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1_032.Location = New System.Drawing.Point(8, 41)
        Me.Label1_032.Name = "Label1_032"
        Me.Label1_032.Size = New System.Drawing.Size(86, 13)
        Me.Label1_032.TabIndex = 109
        Me.Label1_032.Text = "Cód. Fornecedor"
        '
        'Label1_043
        '
        Me.Label1_043.AutoSize = True
        Me.Label1_043.BackColor = System.Drawing.SystemColors.Control
        Me.Label1_043.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1_043.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1_043.Location = New System.Drawing.Point(333, 62)
        Me.Label1_043.Name = "Label1_043"
        Me.Label1_043.Size = New System.Drawing.Size(117, 13)
        Me.Label1_043.TabIndex = 31
        Me.Label1_043.Text = "Descr. Centro de Custo"
        '
        'Label1_042
        '
        Me.Label1_042.AutoSize = True
        Me.Label1_042.BackColor = System.Drawing.SystemColors.Control
        Me.Label1_042.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1_042.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1_042.Location = New System.Drawing.Point(333, 41)
        Me.Label1_042.Name = "Label1_042"
        Me.Label1_042.Size = New System.Drawing.Size(108, 13)
        Me.Label1_042.TabIndex = 30
        Me.Label1_042.Text = "Cód. Centro de Custo"
        '
        'Label1_041
        '
        Me.Label1_041.AutoSize = True
        Me.Label1_041.BackColor = System.Drawing.SystemColors.Control
        Me.Label1_041.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1_041.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1_041.Location = New System.Drawing.Point(333, 20)
        Me.Label1_041.Name = "Label1_041"
        Me.Label1_041.Size = New System.Drawing.Size(115, 13)
        Me.Label1_041.TabIndex = 29
        Me.Label1_041.Text = "Cod. Classe Financeira"
        '
        'Label1_040
        '
        Me.Label1_040.AutoSize = True
        Me.Label1_040.BackColor = System.Drawing.SystemColors.Control
        Me.Label1_040.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1_040.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1_040.Location = New System.Drawing.Point(8, 230)
        Me.Label1_040.Name = "Label1_040"
        Me.Label1_040.Size = New System.Drawing.Size(76, 13)
        Me.Label1_040.TabIndex = 28
        Me.Label1_040.Text = "Conta Contábil"
        '
        'Label1_039
        '
        Me.Label1_039.AutoSize = True
        Me.Label1_039.BackColor = System.Drawing.SystemColors.Control
        Me.Label1_039.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1_039.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1_039.Location = New System.Drawing.Point(8, 209)
        Me.Label1_039.Name = "Label1_039"
        Me.Label1_039.Size = New System.Drawing.Size(95, 13)
        Me.Label1_039.TabIndex = 27
        Me.Label1_039.Text = "Natureza (1-D 2-C)"
        '
        'Label1_037
        '
        Me.Label1_037.AutoSize = True
        Me.Label1_037.BackColor = System.Drawing.SystemColors.Control
        Me.Label1_037.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1_037.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1_037.Location = New System.Drawing.Point(8, 188)
        Me.Label1_037.Name = "Label1_037"
        Me.Label1_037.Size = New System.Drawing.Size(116, 13)
        Me.Label1_037.TabIndex = 26
        Me.Label1_037.Text = "Descr. Situação Colab."
        '
        'Label1_036
        '
        Me.Label1_036.AutoSize = True
        Me.Label1_036.BackColor = System.Drawing.SystemColors.Control
        Me.Label1_036.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1_036.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1_036.Location = New System.Drawing.Point(8, 167)
        Me.Label1_036.Name = "Label1_036"
        Me.Label1_036.Size = New System.Drawing.Size(107, 13)
        Me.Label1_036.TabIndex = 25
        Me.Label1_036.Text = "Cód. Situação Colab."
        '
        'Label1_035
        '
        Me.Label1_035.AutoSize = True
        Me.Label1_035.BackColor = System.Drawing.SystemColors.Control
        Me.Label1_035.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1_035.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1_035.Location = New System.Drawing.Point(8, 146)
        Me.Label1_035.Name = "Label1_035"
        Me.Label1_035.Size = New System.Drawing.Size(102, 13)
        Me.Label1_035.TabIndex = 24
        Me.Label1_035.Text = "CPF do Colaborador"
        '
        'Label1_034
        '
        Me.Label1_034.AutoSize = True
        Me.Label1_034.BackColor = System.Drawing.SystemColors.Control
        Me.Label1_034.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1_034.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1_034.Location = New System.Drawing.Point(8, 104)
        Me.Label1_034.Name = "Label1_034"
        Me.Label1_034.Size = New System.Drawing.Size(127, 13)
        Me.Label1_034.TabIndex = 23
        Me.Label1_034.Text = "Matrícula do Colaborador"
        '
        'Label1_033
        '
        Me.Label1_033.AutoSize = True
        Me.Label1_033.BackColor = System.Drawing.SystemColors.Control
        Me.Label1_033.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1_033.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1_033.Location = New System.Drawing.Point(8, 83)
        Me.Label1_033.Name = "Label1_033"
        Me.Label1_033.Size = New System.Drawing.Size(126, 13)
        Me.Label1_033.TabIndex = 22
        Me.Label1_033.Text = "Tipo Pessoa Colaborador"
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.SystemColors.Control
        Me.Label2.BackStyle = VBLibrary.VB6BackStyleConstants.vbTransparent
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2.Location = New System.Drawing.Point(32, 24)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(323, 21)
        Me.Label2.TabIndex = 68
        Me.Label2.Text = "Detalhes dos títulos a pagar gerados."
        '
        'Label1_063
        '
        Me.Label1_063.AutoSize = True
        Me.Label1_063.BackColor = System.Drawing.SystemColors.Control
        Me.Label1_063.BackStyle = VBLibrary.VB6BackStyleConstants.vbTransparent
        Me.Label1_063.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1_063.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1_063.Location = New System.Drawing.Point(8, 4)
        Me.Label1_063.Name = "Label1_063"
        Me.Label1_063.Size = New System.Drawing.Size(191, 13)
        Me.Label1_063.TabIndex = 69
        Me.Label1_063.Text = "Ocorrências dos Títulos a Pagar"
        '
        'Picture1
        '
        Me.Picture1.BackColor = System.Drawing.SystemColors.Window
        Me.Picture1.BorderStyle = VBLibrary.VB6BorderStyleConstants.vbFixedSingle
        Me.Picture1.Controls.Add(Me.Label1_063)
        Me.Picture1.Controls.Add(Me.Label2)
        Me.Picture1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Picture1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Picture1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Picture1.Location = New System.Drawing.Point(0, 0)
        Me.Picture1.Name = "Picture1"
        Me.Picture1.Size = New System.Drawing.Size(986, 49)
        Me.Picture1.TabIndex = 67
        '
        'CRTBAR1
        '
        Me.CRTBAR1.Align = VBLibrary.VBRUN.AlignConstants.vbAlignTop
        Me.CRTBAR1.BackColor = System.Drawing.SystemColors.Control
        Me.CRTBAR1.Dock = System.Windows.Forms.DockStyle.Top
        Me.CRTBAR1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CRTBAR1.Location = New System.Drawing.Point(0, 49)
        Me.CRTBAR1.Name = "CRTBAR1"
        Me.CRTBAR1.Size = New System.Drawing.Size(986, 39)
        Me.CRTBAR1.TabIndex = 68
        '
        'f77MovimentoFinDet
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.AutoSize = True
        Me.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.BorderStyle = VBLibrary.VBRUN.FormBorderStyleConstants.vbFixedSingle
        Me.ClientSize = New System.Drawing.Size(986, 615)
        Me.Controls.Add(Me.CRTBAR1)
        Me.Controls.Add(Me.Picture1)
        Me.Controls.Add(Me.PL1)
        Me.Controls.Add(Me.GridDet)
        Me.Controls.Add(Me.SSTab)
        Me.HelpContextID = 120307000
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Location = New System.Drawing.Point(0, 4)
        Me.MaxButton = False
        Me.MinButton = False
        Me.MinimizeBox = False
        Me.Name = "f77MovimentoFinDet"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Detalhes dos Títulos"
        CType(Me.PL1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridDet, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SSTab, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SSTab.ResumeLayout(False)
        Me.SSTab_TabPage0.ResumeLayout(False)
        Me.SSTab_TabPage0.PerformLayout()
        Me.SSTab_TabPage1.ResumeLayout(False)
        Me.SSTab_TabPage1.PerformLayout()
        CType(Me.Picture1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Picture1.ResumeLayout(False)
        Me.Picture1.PerformLayout()
        CType(Me.CRTBAR1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
#End Region
End Class
