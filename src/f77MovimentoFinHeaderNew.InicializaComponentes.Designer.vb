Partial Class f77MovimentoFinHeaderNew
    Inherits VBLibrary.VB6Form

    'NOTA: o conteúdo deste procedimento é requerido pelo Windows Form Designer
    'Pode ser modificado usando o Windows Form Designer.  
    'Não o modifique usando o editor de códigos.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(f77MovimentoFinHeaderNew))
        Me.TxCampo_039 = New VBLibrary.VB6TextBox()
        Me.TxCampo_038 = New VBLibrary.VB6TextBox()
        Me.TxCampo_037 = New VBLibrary.VB6TextBox()
        Me.cmdDePara = New VBLibrary.VB6CommandButton()
        Me.frExportacao = New VBLibrary.VB6Frame()
        Me.cmdGeraExportacao = New VBLibrary.VB6CommandButton()
        Me.cmdFechaExportacao = New VBLibrary.VB6CommandButton()
        Me.cmdDesmFilTodos = New VBLibrary.VB6CommandButton()
        Me.cmdSelFilTodos = New VBLibrary.VB6CommandButton()
        Me.lstTitulos = New VBLibrary.VB6CheckedListBox()
        Me.Label36 = New VBLibrary.VB6Label()
        Me.cmdExportacao = New VBLibrary.VB6CommandButton()
        Me.cmdPLst_006 = New VBLibrary.VB6CommandButton()
        Me.TxCampo_036 = New VBLibrary.VB6TextBox()
        Me.cmdPLst_005 = New VBLibrary.VB6CommandButton()
        Me.TxCampo_019 = New VBLibrary.VB6TextBox()
        Me.cmdPLst_004 = New VBLibrary.VB6CommandButton()
        Me.TxCampo_035 = New VBLibrary.VB6TextBox()
        Me.TxCampo_034 = New VBLibrary.VB6TextBox()
        Me.TxCampo_033 = New VBLibrary.VB6TextBox()
        Me.TxCampo_032 = New VBLibrary.VB6TextBox()
        Me.TxCampo_009 = New VBLibrary.VB6TextBox()
        Me.TxCampo_010 = New VBLibrary.VB6TextBox()
        Me.TxCampo_007 = New VBLibrary.VB6TextBox()
        Me.TxCampo_008 = New VBLibrary.VB6TextBox()
        Me.PL1 = New CRPLst80.PL()
        Me.cmdPLst_003 = New VBLibrary.VB6CommandButton()
        Me.cmdPLst_001 = New VBLibrary.VB6CommandButton()
        Me.cmdPLst_000 = New VBLibrary.VB6CommandButton()
        Me.cmdPLst_002 = New VBLibrary.VB6CommandButton()
        Me.CbLista = New VBLibrary.VB6ComboBox()
        Me.CmdDetalhes = New VBLibrary.VB6CommandButton()
        Me.TxCampo_031 = New VBLibrary.VB6TextBox()
        Me.TxCampo_030 = New VBLibrary.VB6TextBox()
        Me.TxCampo_029 = New VBLibrary.VB6TextBox()
        Me.TxCampo_028 = New VBLibrary.VB6TextBox()
        Me.TxCampo_027 = New VBLibrary.VB6TextBox()
        Me.TxCampo_026 = New VBLibrary.VB6TextBox()
        Me.TxCampo_025 = New VBLibrary.VB6TextBox()
        Me.TxCampo_024 = New VBLibrary.VB6TextBox()
        Me.TxCampo_023 = New VBLibrary.VB6TextBox()
        Me.TxCampo_022 = New VBLibrary.VB6TextBox()
        Me.TxCampo_021 = New VBLibrary.VB6TextBox()
        Me.TxCampo_020 = New VBLibrary.VB6TextBox()
        Me.TxCampo_018 = New VBLibrary.VB6TextBox()
        Me.TxCampo_017 = New VBLibrary.VB6TextBox()
        Me.TxCampo_016 = New VBLibrary.VB6TextBox()
        Me.TxCampo_015 = New VBLibrary.VB6TextBox()
        Me.TxCampo_014 = New VBLibrary.VB6TextBox()
        Me.TxCampo_013 = New VBLibrary.VB6TextBox()
        Me.TxCampo_012 = New VBLibrary.VB6TextBox()
        Me.TxCampo_011 = New VBLibrary.VB6TextBox()
        Me.TxCampo_006 = New VBLibrary.VB6TextBox()
        Me.TxCampo_005 = New VBLibrary.VB6TextBox()
        Me.TxCampo_004 = New VBLibrary.VB6TextBox()
        Me.TxCampo_003 = New VBLibrary.VB6TextBox()
        Me.TxCampo_002 = New VBLibrary.VB6TextBox()
        Me.TxCampo_001 = New VBLibrary.VB6TextBox()
        Me.TxCampo_000 = New VBLibrary.VB6TextBox()
        Me.CmdBusca = New VBLibrary.VB6CommandButton()
        Me.MskCompet = New VBLibrary.VB6MaskEdBox()
        Me.GridHeader = New VBLibrary.VB6MSFlexGrid()
        Me.CRTBAR1 = New CRToolBar80.CRTBAR()
        Me.Picture1 = New VBLibrary.VB6PictureBox()
        Me.Label1_000 = New VBLibrary.VB6Label()
        Me.Label2 = New VBLibrary.VB6Label()
        Me.CommonDialog1_old = New VBLibrary.VB6CommonDialog()
        Me.Label40 = New VBLibrary.VB6Label()
        Me.Label39 = New VBLibrary.VB6Label()
        Me.Label38 = New VBLibrary.VB6Label()
        Me.Label37 = New VBLibrary.VB6Label()
        Me.Label1_044 = New VBLibrary.VB6Label()
        Me.Label25 = New VBLibrary.VB6Label()
        Me.Label13 = New VBLibrary.VB6Label()
        Me.Label6 = New VBLibrary.VB6Label()
        Me.Label5 = New VBLibrary.VB6Label()
        Me.Label1_009 = New VBLibrary.VB6Label()
        Me.Label1_010 = New VBLibrary.VB6Label()
        Me.Label1_007 = New VBLibrary.VB6Label()
        Me.Label1_008 = New VBLibrary.VB6Label()
        Me.Label35 = New VBLibrary.VB6Label()
        Me.Label34 = New VBLibrary.VB6Label()
        Me.Label33 = New VBLibrary.VB6Label()
        Me.Label32 = New VBLibrary.VB6Label()
        Me.Label31 = New VBLibrary.VB6Label()
        Me.Label30 = New VBLibrary.VB6Label()
        Me.Label29 = New VBLibrary.VB6Label()
        Me.Label28 = New VBLibrary.VB6Label()
        Me.Label27 = New VBLibrary.VB6Label()
        Me.Label26 = New VBLibrary.VB6Label()
        Me.Label24 = New VBLibrary.VB6Label()
        Me.Label23 = New VBLibrary.VB6Label()
        Me.Label22 = New VBLibrary.VB6Label()
        Me.Label21 = New VBLibrary.VB6Label()
        Me.Label20 = New VBLibrary.VB6Label()
        Me.Label19 = New VBLibrary.VB6Label()
        Me.Label18 = New VBLibrary.VB6Label()
        Me.Label17 = New VBLibrary.VB6Label()
        Me.Label16 = New VBLibrary.VB6Label()
        Me.Label15 = New VBLibrary.VB6Label()
        Me.Label14 = New VBLibrary.VB6Label()
        Me.Label12 = New VBLibrary.VB6Label()
        Me.Label11 = New VBLibrary.VB6Label()
        Me.Label10 = New VBLibrary.VB6Label()
        Me.Label9 = New VBLibrary.VB6Label()
        Me.Label8 = New VBLibrary.VB6Label()
        Me.Label7 = New VBLibrary.VB6Label()
        Me.Label4 = New VBLibrary.VB6Label()
        Me.Label3 = New VBLibrary.VB6Label()
        Me.frExportacao.SuspendLayout()
        CType(Me.PL1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridHeader, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CRTBAR1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Picture1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Picture1.SuspendLayout()
        Me.SuspendLayout()
        '
        'TxCampo_039
        '
        Me.TxCampo_039.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxCampo_039.Location = New System.Drawing.Point(793, 588)
        Me.TxCampo_039.Name = "TxCampo_039"
        Me.TxCampo_039.Size = New System.Drawing.Size(180, 20)
        Me.TxCampo_039.TabIndex = 71
        '
        'TxCampo_038
        '
        Me.TxCampo_038.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxCampo_038.Location = New System.Drawing.Point(793, 567)
        Me.TxCampo_038.Name = "TxCampo_038"
        Me.TxCampo_038.Size = New System.Drawing.Size(180, 20)
        Me.TxCampo_038.TabIndex = 70
        '
        'TxCampo_037
        '
        Me.TxCampo_037.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxCampo_037.Location = New System.Drawing.Point(793, 546)
        Me.TxCampo_037.Name = "TxCampo_037"
        Me.TxCampo_037.Size = New System.Drawing.Size(60, 20)
        Me.TxCampo_037.TabIndex = 69
        '
        'cmdDePara
        '
        Me.cmdDePara.BackColor = System.Drawing.SystemColors.Control
        Me.cmdDePara.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdDePara.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdDePara.Location = New System.Drawing.Point(901, 66)
        Me.cmdDePara.Name = "cmdDePara"
        Me.cmdDePara.Size = New System.Drawing.Size(73, 23)
        Me.cmdDePara.TabIndex = 102
        Me.cmdDePara.Text = "De-Para"
        Me.cmdDePara.UseVisualStyleBackColor = False
        Me.cmdDePara.Visible = False
        '
        'frExportacao
        '
        Me.frExportacao.BackColor = System.Drawing.SystemColors.Control
        Me.frExportacao.Controls.Add(Me.cmdGeraExportacao)
        Me.frExportacao.Controls.Add(Me.cmdFechaExportacao)
        Me.frExportacao.Controls.Add(Me.cmdDesmFilTodos)
        Me.frExportacao.Controls.Add(Me.cmdSelFilTodos)
        Me.frExportacao.Controls.Add(Me.lstTitulos)
        Me.frExportacao.Controls.Add(Me.Label36)
        Me.frExportacao.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.frExportacao.ForeColor = System.Drawing.SystemColors.ControlText
        Me.frExportacao.Location = New System.Drawing.Point(340, 132)
        Me.frExportacao.Name = "frExportacao"
        Me.frExportacao.Size = New System.Drawing.Size(613, 261)
        Me.frExportacao.TabIndex = 95
        Me.frExportacao.TabStop = False
        Me.frExportacao.Text = "Exportação Movimento"
        Me.frExportacao.Visible = False
        '
        'cmdGeraExportacao
        '
        Me.cmdGeraExportacao.BackColor = System.Drawing.SystemColors.Control
        Me.cmdGeraExportacao.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdGeraExportacao.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdGeraExportacao.Location = New System.Drawing.Point(532, 232)
        Me.cmdGeraExportacao.Name = "cmdGeraExportacao"
        Me.cmdGeraExportacao.Size = New System.Drawing.Size(73, 21)
        Me.cmdGeraExportacao.TabIndex = 101
        Me.cmdGeraExportacao.Text = "Exporta"
        Me.cmdGeraExportacao.UseVisualStyleBackColor = False
        '
        'cmdFechaExportacao
        '
        Me.cmdFechaExportacao.BackColor = System.Drawing.SystemColors.Control
        Me.cmdFechaExportacao.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdFechaExportacao.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdFechaExportacao.Location = New System.Drawing.Point(456, 232)
        Me.cmdFechaExportacao.Name = "cmdFechaExportacao"
        Me.cmdFechaExportacao.Size = New System.Drawing.Size(73, 21)
        Me.cmdFechaExportacao.TabIndex = 99
        Me.cmdFechaExportacao.Text = "Sai"
        Me.cmdFechaExportacao.UseVisualStyleBackColor = False
        '
        'cmdDesmFilTodos
        '
        Me.cmdDesmFilTodos.BackColor = System.Drawing.SystemColors.Control
        Me.cmdDesmFilTodos.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdDesmFilTodos.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdDesmFilTodos.Location = New System.Drawing.Point(400, 203)
        Me.cmdDesmFilTodos.Name = "cmdDesmFilTodos"
        Me.cmdDesmFilTodos.Size = New System.Drawing.Size(100, 21)
        Me.cmdDesmFilTodos.TabIndex = 98
        Me.cmdDesmFilTodos.Text = "&Desmarca Todos"
        Me.cmdDesmFilTodos.UseVisualStyleBackColor = False
        '
        'cmdSelFilTodos
        '
        Me.cmdSelFilTodos.BackColor = System.Drawing.SystemColors.Control
        Me.cmdSelFilTodos.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSelFilTodos.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdSelFilTodos.Location = New System.Drawing.Point(505, 203)
        Me.cmdSelFilTodos.Name = "cmdSelFilTodos"
        Me.cmdSelFilTodos.Size = New System.Drawing.Size(100, 21)
        Me.cmdSelFilTodos.TabIndex = 97
        Me.cmdSelFilTodos.Text = "&Seleciona Todos"
        Me.cmdSelFilTodos.UseVisualStyleBackColor = False
        '
        'lstTitulos
        '
        Me.lstTitulos.CheckOnClick = True
        Me.lstTitulos.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lstTitulos.ItemDataValues = "lstTitulos\r0"
        Me.lstTitulos.Location = New System.Drawing.Point(8, 36)
        Me.lstTitulos.Name = "lstTitulos"
        Me.lstTitulos.Size = New System.Drawing.Size(597, 154)
        Me.lstTitulos.TabIndex = 96
        '
        'Label36
        '
        Me.Label36.AutoSize = True
        Me.Label36.BackColor = System.Drawing.SystemColors.Control
        Me.Label36.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label36.ForeColor = System.Drawing.Color.Blue
        Me.Label36.Location = New System.Drawing.Point(5, 20)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(137, 13)
        Me.Label36.TabIndex = 100
        Me.Label36.Text = "Empresa - Títulos - Espécie"
        '
        'cmdExportacao
        '
        Me.cmdExportacao.BackColor = System.Drawing.SystemColors.Control
        Me.cmdExportacao.Enabled = False
        Me.cmdExportacao.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdExportacao.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdExportacao.Location = New System.Drawing.Point(854, 92)
        Me.cmdExportacao.Name = "cmdExportacao"
        Me.cmdExportacao.Size = New System.Drawing.Size(120, 23)
        Me.cmdExportacao.TabIndex = 94
        Me.cmdExportacao.Text = "Exportação Movimento"
        Me.cmdExportacao.UseVisualStyleBackColor = False
        Me.cmdExportacao.Visible = False
        '
        'cmdPLst_006
        '
        Me.cmdPLst_006.BackColor = System.Drawing.SystemColors.Control
        Me.cmdPLst_006.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdPLst_006.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdPLst_006.Location = New System.Drawing.Point(950, 524)
        Me.cmdPLst_006.Name = "cmdPLst_006"
        Me.cmdPLst_006.Picture = CType(resources.GetObject("cmdPLst_006.Picture"), System.Drawing.Image)
        Me.cmdPLst_006.Size = New System.Drawing.Size(24, 22)
        Me.cmdPLst_006.TabIndex = 93
        Me.cmdPLst_006.Text = "..."
        Me.cmdPLst_006.UseVisualStyleBackColor = False
        '
        'TxCampo_036
        '
        Me.TxCampo_036.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxCampo_036.Location = New System.Drawing.Point(793, 525)
        Me.TxCampo_036.Name = "TxCampo_036"
        Me.TxCampo_036.Size = New System.Drawing.Size(155, 20)
        Me.TxCampo_036.TabIndex = 68
        '
        'cmdPLst_005
        '
        Me.cmdPLst_005.BackColor = System.Drawing.SystemColors.Control
        Me.cmdPLst_005.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdPLst_005.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdPLst_005.Location = New System.Drawing.Point(950, 419)
        Me.cmdPLst_005.Name = "cmdPLst_005"
        Me.cmdPLst_005.Picture = CType(resources.GetObject("cmdPLst_005.Picture"), System.Drawing.Image)
        Me.cmdPLst_005.Size = New System.Drawing.Size(24, 22)
        Me.cmdPLst_005.TabIndex = 91
        Me.cmdPLst_005.Text = "..."
        Me.cmdPLst_005.UseVisualStyleBackColor = False
        '
        'TxCampo_019
        '
        Me.TxCampo_019.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.TxCampo_019.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxCampo_019.Location = New System.Drawing.Point(471, 504)
        Me.TxCampo_019.Name = "TxCampo_019"
        Me.TxCampo_019.ReadOnly = True
        Me.TxCampo_019.Size = New System.Drawing.Size(180, 20)
        Me.TxCampo_019.TabIndex = 90
        '
        'cmdPLst_004
        '
        Me.cmdPLst_004.BackColor = System.Drawing.SystemColors.Control
        Me.cmdPLst_004.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdPLst_004.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdPLst_004.Location = New System.Drawing.Point(628, 482)
        Me.cmdPLst_004.Name = "cmdPLst_004"
        Me.cmdPLst_004.Picture = CType(resources.GetObject("cmdPLst_004.Picture"), System.Drawing.Image)
        Me.cmdPLst_004.Size = New System.Drawing.Size(24, 22)
        Me.cmdPLst_004.TabIndex = 89
        Me.cmdPLst_004.Text = "..."
        Me.cmdPLst_004.UseVisualStyleBackColor = False
        '
        'TxCampo_035
        '
        Me.TxCampo_035.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.TxCampo_035.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxCampo_035.Location = New System.Drawing.Point(793, 441)
        Me.TxCampo_035.Name = "TxCampo_035"
        Me.TxCampo_035.Size = New System.Drawing.Size(180, 20)
        Me.TxCampo_035.TabIndex = 87
        '
        'TxCampo_034
        '
        Me.TxCampo_034.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.TxCampo_034.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxCampo_034.Location = New System.Drawing.Point(471, 462)
        Me.TxCampo_034.Name = "TxCampo_034"
        Me.TxCampo_034.ReadOnly = True
        Me.TxCampo_034.Size = New System.Drawing.Size(180, 20)
        Me.TxCampo_034.TabIndex = 86
        '
        'TxCampo_033
        '
        Me.TxCampo_033.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.TxCampo_033.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxCampo_033.Location = New System.Drawing.Point(471, 420)
        Me.TxCampo_033.Name = "TxCampo_033"
        Me.TxCampo_033.ReadOnly = True
        Me.TxCampo_033.Size = New System.Drawing.Size(180, 20)
        Me.TxCampo_033.TabIndex = 84
        '
        'TxCampo_032
        '
        Me.TxCampo_032.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.TxCampo_032.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxCampo_032.Location = New System.Drawing.Point(146, 399)
        Me.TxCampo_032.Name = "TxCampo_032"
        Me.TxCampo_032.ReadOnly = True
        Me.TxCampo_032.Size = New System.Drawing.Size(180, 20)
        Me.TxCampo_032.TabIndex = 82
        '
        'TxCampo_009
        '
        Me.TxCampo_009.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxCampo_009.Location = New System.Drawing.Point(146, 567)
        Me.TxCampo_009.Name = "TxCampo_009"
        Me.TxCampo_009.Size = New System.Drawing.Size(180, 20)
        Me.TxCampo_009.TabIndex = 53
        '
        'TxCampo_010
        '
        Me.TxCampo_010.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxCampo_010.Location = New System.Drawing.Point(471, 315)
        Me.TxCampo_010.Name = "TxCampo_010"
        Me.TxCampo_010.Size = New System.Drawing.Size(180, 20)
        Me.TxCampo_010.TabIndex = 54
        '
        'TxCampo_007
        '
        Me.TxCampo_007.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.TxCampo_007.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxCampo_007.Location = New System.Drawing.Point(146, 525)
        Me.TxCampo_007.Name = "TxCampo_007"
        Me.TxCampo_007.Size = New System.Drawing.Size(180, 20)
        Me.TxCampo_007.TabIndex = 51
        '
        'TxCampo_008
        '
        Me.TxCampo_008.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.TxCampo_008.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxCampo_008.Location = New System.Drawing.Point(146, 546)
        Me.TxCampo_008.Name = "TxCampo_008"
        Me.TxCampo_008.Size = New System.Drawing.Size(180, 20)
        Me.TxCampo_008.TabIndex = 52
        '
        'PL1
        '
        Me.PL1.BackColor = System.Drawing.SystemColors.Control
        Me.PL1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PL1.InvisibleAtRuntime = True
        Me.PL1.KeyPreview = True
        Me.PL1.Location = New System.Drawing.Point(741, 461)
        Me.PL1.Name = "PL1"
        Me.PL1.Size = New System.Drawing.Size(22, 22)
        Me.PL1.TabIndex = 103
        '
        'cmdPLst_003
        '
        Me.cmdPLst_003.BackColor = System.Drawing.SystemColors.Control
        Me.cmdPLst_003.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdPLst_003.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdPLst_003.Location = New System.Drawing.Point(950, 314)
        Me.cmdPLst_003.Name = "cmdPLst_003"
        Me.cmdPLst_003.Picture = CType(resources.GetObject("cmdPLst_003.Picture"), System.Drawing.Image)
        Me.cmdPLst_003.Size = New System.Drawing.Size(24, 22)
        Me.cmdPLst_003.TabIndex = 76
        Me.cmdPLst_003.Text = "..."
        Me.cmdPLst_003.UseVisualStyleBackColor = False
        '
        'cmdPLst_001
        '
        Me.cmdPLst_001.BackColor = System.Drawing.SystemColors.Control
        Me.cmdPLst_001.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdPLst_001.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdPLst_001.Location = New System.Drawing.Point(628, 440)
        Me.cmdPLst_001.Name = "cmdPLst_001"
        Me.cmdPLst_001.Picture = CType(resources.GetObject("cmdPLst_001.Picture"), System.Drawing.Image)
        Me.cmdPLst_001.Size = New System.Drawing.Size(24, 22)
        Me.cmdPLst_001.TabIndex = 75
        Me.cmdPLst_001.Text = "..."
        Me.cmdPLst_001.UseVisualStyleBackColor = False
        '
        'cmdPLst_000
        '
        Me.cmdPLst_000.BackColor = System.Drawing.SystemColors.Control
        Me.cmdPLst_000.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdPLst_000.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdPLst_000.Location = New System.Drawing.Point(628, 398)
        Me.cmdPLst_000.Name = "cmdPLst_000"
        Me.cmdPLst_000.Picture = CType(resources.GetObject("cmdPLst_000.Picture"), System.Drawing.Image)
        Me.cmdPLst_000.Size = New System.Drawing.Size(24, 22)
        Me.cmdPLst_000.TabIndex = 74
        Me.cmdPLst_000.Text = "..."
        Me.cmdPLst_000.UseVisualStyleBackColor = False
        '
        'cmdPLst_002
        '
        Me.cmdPLst_002.BackColor = System.Drawing.SystemColors.Control
        Me.cmdPLst_002.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdPLst_002.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdPLst_002.Location = New System.Drawing.Point(303, 377)
        Me.cmdPLst_002.Name = "cmdPLst_002"
        Me.cmdPLst_002.Picture = CType(resources.GetObject("cmdPLst_002.Picture"), System.Drawing.Image)
        Me.cmdPLst_002.Size = New System.Drawing.Size(24, 22)
        Me.cmdPLst_002.TabIndex = 73
        Me.cmdPLst_002.Text = "..."
        Me.cmdPLst_002.UseVisualStyleBackColor = False
        '
        'CbLista
        '
        Me.CbLista.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CbLista.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CbLista.Location = New System.Drawing.Point(168, 92)
        Me.CbLista.Name = "CbLista"
        Me.CbLista.Size = New System.Drawing.Size(553, 21)
        Me.CbLista.Style = VBLibrary.VBRUN.ComboBoxConstants.vbComboDropdownList
        Me.CbLista.TabIndex = 7
        '
        'CmdDetalhes
        '
        Me.CmdDetalhes.BackColor = System.Drawing.SystemColors.Control
        Me.CmdDetalhes.Enabled = False
        Me.CmdDetalhes.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CmdDetalhes.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CmdDetalhes.Location = New System.Drawing.Point(829, 612)
        Me.CmdDetalhes.Name = "CmdDetalhes"
        Me.CmdDetalhes.Size = New System.Drawing.Size(145, 23)
        Me.CmdDetalhes.TabIndex = 72
        Me.CmdDetalhes.Text = "Detalhes do Título"
        Me.CmdDetalhes.UseVisualStyleBackColor = False
        '
        'TxCampo_031
        '
        Me.TxCampo_031.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxCampo_031.Location = New System.Drawing.Point(793, 504)
        Me.TxCampo_031.Name = "TxCampo_031"
        Me.TxCampo_031.Size = New System.Drawing.Size(180, 20)
        Me.TxCampo_031.TabIndex = 67
        '
        'TxCampo_030
        '
        Me.TxCampo_030.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxCampo_030.Location = New System.Drawing.Point(793, 483)
        Me.TxCampo_030.Name = "TxCampo_030"
        Me.TxCampo_030.Size = New System.Drawing.Size(180, 20)
        Me.TxCampo_030.TabIndex = 66
        '
        'TxCampo_029
        '
        Me.TxCampo_029.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxCampo_029.Location = New System.Drawing.Point(793, 462)
        Me.TxCampo_029.Name = "TxCampo_029"
        Me.TxCampo_029.Size = New System.Drawing.Size(180, 20)
        Me.TxCampo_029.TabIndex = 65
        '
        'TxCampo_028
        '
        Me.TxCampo_028.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxCampo_028.Location = New System.Drawing.Point(793, 420)
        Me.TxCampo_028.Name = "TxCampo_028"
        Me.TxCampo_028.Size = New System.Drawing.Size(155, 20)
        Me.TxCampo_028.TabIndex = 64
        '
        'TxCampo_027
        '
        Me.TxCampo_027.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxCampo_027.Location = New System.Drawing.Point(793, 399)
        Me.TxCampo_027.Name = "TxCampo_027"
        Me.TxCampo_027.Size = New System.Drawing.Size(180, 20)
        Me.TxCampo_027.TabIndex = 63
        '
        'TxCampo_026
        '
        Me.TxCampo_026.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxCampo_026.Location = New System.Drawing.Point(793, 378)
        Me.TxCampo_026.Name = "TxCampo_026"
        Me.TxCampo_026.Size = New System.Drawing.Size(180, 20)
        Me.TxCampo_026.TabIndex = 62
        '
        'TxCampo_025
        '
        Me.TxCampo_025.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxCampo_025.Location = New System.Drawing.Point(793, 357)
        Me.TxCampo_025.Name = "TxCampo_025"
        Me.TxCampo_025.Size = New System.Drawing.Size(180, 20)
        Me.TxCampo_025.TabIndex = 61
        '
        'TxCampo_024
        '
        Me.TxCampo_024.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.TxCampo_024.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxCampo_024.Location = New System.Drawing.Point(793, 336)
        Me.TxCampo_024.Name = "TxCampo_024"
        Me.TxCampo_024.Size = New System.Drawing.Size(180, 20)
        Me.TxCampo_024.TabIndex = 60
        '
        'TxCampo_023
        '
        Me.TxCampo_023.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxCampo_023.Location = New System.Drawing.Point(793, 315)
        Me.TxCampo_023.Name = "TxCampo_023"
        Me.TxCampo_023.Size = New System.Drawing.Size(155, 20)
        Me.TxCampo_023.TabIndex = 59
        '
        'TxCampo_022
        '
        Me.TxCampo_022.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxCampo_022.Location = New System.Drawing.Point(471, 567)
        Me.TxCampo_022.Name = "TxCampo_022"
        Me.TxCampo_022.Size = New System.Drawing.Size(180, 20)
        Me.TxCampo_022.TabIndex = 58
        '
        'TxCampo_021
        '
        Me.TxCampo_021.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxCampo_021.Location = New System.Drawing.Point(471, 546)
        Me.TxCampo_021.Name = "TxCampo_021"
        Me.TxCampo_021.Size = New System.Drawing.Size(180, 20)
        Me.TxCampo_021.TabIndex = 57
        '
        'TxCampo_020
        '
        Me.TxCampo_020.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxCampo_020.Location = New System.Drawing.Point(471, 525)
        Me.TxCampo_020.Name = "TxCampo_020"
        Me.TxCampo_020.Size = New System.Drawing.Size(180, 20)
        Me.TxCampo_020.TabIndex = 56
        '
        'TxCampo_018
        '
        Me.TxCampo_018.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxCampo_018.Location = New System.Drawing.Point(471, 483)
        Me.TxCampo_018.Name = "TxCampo_018"
        Me.TxCampo_018.Size = New System.Drawing.Size(155, 20)
        Me.TxCampo_018.TabIndex = 55
        '
        'TxCampo_017
        '
        Me.TxCampo_017.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxCampo_017.Location = New System.Drawing.Point(146, 378)
        Me.TxCampo_017.Name = "TxCampo_017"
        Me.TxCampo_017.Size = New System.Drawing.Size(155, 20)
        Me.TxCampo_017.TabIndex = 50
        '
        'TxCampo_016
        '
        Me.TxCampo_016.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.TxCampo_016.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxCampo_016.Location = New System.Drawing.Point(146, 357)
        Me.TxCampo_016.Name = "TxCampo_016"
        Me.TxCampo_016.Size = New System.Drawing.Size(180, 20)
        Me.TxCampo_016.TabIndex = 49
        '
        'TxCampo_015
        '
        Me.TxCampo_015.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxCampo_015.Location = New System.Drawing.Point(471, 441)
        Me.TxCampo_015.Name = "TxCampo_015"
        Me.TxCampo_015.Size = New System.Drawing.Size(155, 20)
        Me.TxCampo_015.TabIndex = 48
        '
        'TxCampo_014
        '
        Me.TxCampo_014.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxCampo_014.Location = New System.Drawing.Point(471, 399)
        Me.TxCampo_014.Name = "TxCampo_014"
        Me.TxCampo_014.Size = New System.Drawing.Size(155, 20)
        Me.TxCampo_014.TabIndex = 47
        '
        'TxCampo_013
        '
        Me.TxCampo_013.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.TxCampo_013.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxCampo_013.Location = New System.Drawing.Point(471, 378)
        Me.TxCampo_013.Name = "TxCampo_013"
        Me.TxCampo_013.Size = New System.Drawing.Size(180, 20)
        Me.TxCampo_013.TabIndex = 46
        '
        'TxCampo_012
        '
        Me.TxCampo_012.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.TxCampo_012.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxCampo_012.Location = New System.Drawing.Point(471, 357)
        Me.TxCampo_012.Name = "TxCampo_012"
        Me.TxCampo_012.ReadOnly = True
        Me.TxCampo_012.Size = New System.Drawing.Size(180, 20)
        Me.TxCampo_012.TabIndex = 45
        '
        'TxCampo_011
        '
        Me.TxCampo_011.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.TxCampo_011.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxCampo_011.Location = New System.Drawing.Point(471, 336)
        Me.TxCampo_011.Name = "TxCampo_011"
        Me.TxCampo_011.ReadOnly = True
        Me.TxCampo_011.Size = New System.Drawing.Size(180, 20)
        Me.TxCampo_011.TabIndex = 44
        '
        'TxCampo_006
        '
        Me.TxCampo_006.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxCampo_006.Location = New System.Drawing.Point(146, 504)
        Me.TxCampo_006.Name = "TxCampo_006"
        Me.TxCampo_006.Size = New System.Drawing.Size(180, 20)
        Me.TxCampo_006.TabIndex = 43
        '
        'TxCampo_005
        '
        Me.TxCampo_005.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxCampo_005.Location = New System.Drawing.Point(146, 483)
        Me.TxCampo_005.Name = "TxCampo_005"
        Me.TxCampo_005.Size = New System.Drawing.Size(180, 20)
        Me.TxCampo_005.TabIndex = 42
        '
        'TxCampo_004
        '
        Me.TxCampo_004.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxCampo_004.Location = New System.Drawing.Point(146, 462)
        Me.TxCampo_004.Name = "TxCampo_004"
        Me.TxCampo_004.Size = New System.Drawing.Size(180, 20)
        Me.TxCampo_004.TabIndex = 41
        '
        'TxCampo_003
        '
        Me.TxCampo_003.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.TxCampo_003.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxCampo_003.Location = New System.Drawing.Point(146, 441)
        Me.TxCampo_003.Name = "TxCampo_003"
        Me.TxCampo_003.Size = New System.Drawing.Size(180, 20)
        Me.TxCampo_003.TabIndex = 40
        '
        'TxCampo_002
        '
        Me.TxCampo_002.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.TxCampo_002.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxCampo_002.Location = New System.Drawing.Point(146, 420)
        Me.TxCampo_002.Name = "TxCampo_002"
        Me.TxCampo_002.ReadOnly = True
        Me.TxCampo_002.Size = New System.Drawing.Size(180, 20)
        Me.TxCampo_002.TabIndex = 39
        '
        'TxCampo_001
        '
        Me.TxCampo_001.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.TxCampo_001.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxCampo_001.Location = New System.Drawing.Point(146, 336)
        Me.TxCampo_001.Name = "TxCampo_001"
        Me.TxCampo_001.ReadOnly = True
        Me.TxCampo_001.Size = New System.Drawing.Size(180, 20)
        Me.TxCampo_001.TabIndex = 38
        '
        'TxCampo_000
        '
        Me.TxCampo_000.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.TxCampo_000.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxCampo_000.Location = New System.Drawing.Point(146, 315)
        Me.TxCampo_000.Name = "TxCampo_000"
        Me.TxCampo_000.ReadOnly = True
        Me.TxCampo_000.Size = New System.Drawing.Size(180, 20)
        Me.TxCampo_000.TabIndex = 37
        '
        'CmdBusca
        '
        Me.CmdBusca.BackColor = System.Drawing.SystemColors.Control
        Me.CmdBusca.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CmdBusca.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CmdBusca.Location = New System.Drawing.Point(731, 92)
        Me.CmdBusca.Name = "CmdBusca"
        Me.CmdBusca.Size = New System.Drawing.Size(118, 23)
        Me.CmdBusca.TabIndex = 8
        Me.CmdBusca.Text = "Busca"
        Me.CmdBusca.UseVisualStyleBackColor = False
        '
        'MskCompet
        '
        Me.MskCompet.AllowPromptAsInput = False
        Me.MskCompet.ClipMode = VBLibrary.MSMask.ClipModeConstants.mskExcludeLiterals
        Me.MskCompet.CutCopyMaskFormat = System.Windows.Forms.MaskFormat.ExcludePromptAndLiterals
        Me.MskCompet.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MskCompet.HidePromptOnLeave = True
        Me.MskCompet.Location = New System.Drawing.Point(88, 92)
        Me.MskCompet.Mask = "##/####"
        Me.MskCompet.Name = "MskCompet"
        Me.MskCompet.ResetOnPrompt = False
        Me.MskCompet.ResetOnSpace = False
        Me.MskCompet.Size = New System.Drawing.Size(73, 20)
        Me.MskCompet.TabIndex = 0
        Me.MskCompet.TextMaskFormat = System.Windows.Forms.MaskFormat.IncludePromptAndLiterals
        '
        'GridHeader
        '
        Me.GridHeader.AllowBigSelection = False
        Me.GridHeader.AllowUserResizing = VBLibrary.MSFlexGridLib.AllowUserResizeSettings.flexResizeColumns
        Me.GridHeader.Appearance = VBLibrary.MSFlexGridLib.AppearanceSettings.flexFlat
        Me.GridHeader.BackColorBkg = System.Drawing.Color.Empty
        Me.GridHeader.BackColorFixed = System.Drawing.Color.Empty
        Me.GridHeader.BackColorSel = System.Drawing.Color.Empty
        Me.GridHeader.BorderStyle = VBLibrary.MSFlexGridLib.BorderStyleSettings.flexBorderNone
        Me.GridHeader.Cols = 34
        Me.GridHeader.FixedCols = 0
        Me.GridHeader.FocusRect = VBLibrary.MSFlexGridLib.FocusRectSettings.flexFocusNone
        Me.GridHeader.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GridHeader.ForeColorFixed = System.Drawing.Color.Empty
        Me.GridHeader.ForeColorSel = System.Drawing.Color.Empty
        Me.GridHeader.FormatString = Nothing
        Me.GridHeader.GridColor = System.Drawing.Color.Empty
        Me.GridHeader.GridColorFixed = System.Drawing.Color.Empty
        Me.GridHeader.GridLines = VBLibrary.MSFlexGridLib.GridLineSettings.flexGridNone
        Me.GridHeader.GridLinesFixed = VBLibrary.MSFlexGridLib.GridLineSettings.flexGridNone
        Me.GridHeader.GridLineWidth = CType(0, Short)
        Me.GridHeader.HighLight = VBLibrary.MSFlexGridLib.HighLightSettings.flexHighlightNever
        Me.GridHeader.Location = New System.Drawing.Point(4, 118)
        Me.GridHeader.Name = "GridHeader"
        Me.GridHeader.Redraw = False
        Me.GridHeader.SelectionMode = VBLibrary.MSFlexGridLib.SelectionModeSettings.flexSelectionByRow
        Me.GridHeader.Size = New System.Drawing.Size(969, 189)
        Me.GridHeader.TabIndex = 5
        '
        'CRTBAR1
        '
        Me.CRTBAR1.Align = VBLibrary.VBRUN.AlignConstants.vbAlignTop
        Me.CRTBAR1.BackColor = System.Drawing.SystemColors.Control
        Me.CRTBAR1.Dock = System.Windows.Forms.DockStyle.Top
        Me.CRTBAR1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CRTBAR1.Location = New System.Drawing.Point(0, 49)
        Me.CRTBAR1.Name = "CRTBAR1"
        Me.CRTBAR1.Size = New System.Drawing.Size(979, 39)
        Me.CRTBAR1.TabIndex = 4
        '
        'Picture1
        '
        Me.Picture1.BackColor = System.Drawing.SystemColors.Window
        Me.Picture1.BorderStyle = VBLibrary.VB6BorderStyleConstants.ccFixedSingle
        Me.Picture1.Controls.Add(Me.Label1_000)
        Me.Picture1.Controls.Add(Me.Label2)
        Me.Picture1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Picture1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Picture1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Picture1.Location = New System.Drawing.Point(0, 0)
        Me.Picture1.Name = "Picture1"
        Me.Picture1.Size = New System.Drawing.Size(979, 49)
        Me.Picture1.TabIndex = 1
        '
        'Label1_000
        '
        Me.Label1_000.AutoSize = True
        Me.Label1_000.BackColor = System.Drawing.SystemColors.Control
        Me.Label1_000.BackStyle = VBLibrary.VB6BackStyleConstants.ccTransparent
        Me.Label1_000.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1_000.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1_000.Location = New System.Drawing.Point(8, 4)
        Me.Label1_000.Name = "Label1_000"
        Me.Label1_000.Size = New System.Drawing.Size(95, 13)
        Me.Label1_000.TabIndex = 2
        Me.Label1_000.Text = "Títulos a Pagar"
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.SystemColors.Control
        Me.Label2.BackStyle = VBLibrary.VB6BackStyleConstants.ccTransparent
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2.Location = New System.Drawing.Point(32, 24)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(323, 21)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "Esta rotina exibe a relação de títulos a pagar gerados."
        '
        'CommonDialog1_old
        '
        Me.CommonDialog1_old.ColorDialog = Nothing
        Me.CommonDialog1_old.FontDialog = Nothing
        Me.CommonDialog1_old.FontSize = 8.0!
        Me.CommonDialog1_old.Name = "CommonDialog1"
        Me.CommonDialog1_old.Name6 = "CommonDialog1"
        Me.CommonDialog1_old.OpenFileDialog = Nothing
        Me.CommonDialog1_old.ParentForm = Me
        Me.CommonDialog1_old.PrintDialog = Nothing
        Me.CommonDialog1_old.SaveFileDialog = Nothing
        '
        'Label40
        '
        Me.Label40.AutoSize = True
        Me.Label40.BackColor = System.Drawing.SystemColors.Control
        Me.Label40.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label40.ForeColor = System.Drawing.Color.Blue
        Me.Label40.Location = New System.Drawing.Point(861, 550)
        Me.Label40.Name = "Label40"
        Me.Label40.Size = New System.Drawing.Size(71, 13)
        Me.Label40.TabIndex = 106
        Me.Label40.Text = "(0-Não 1-Sim)"
        '
        'Label39
        '
        Me.Label39.AutoSize = True
        Me.Label39.BackColor = System.Drawing.SystemColors.Control
        Me.Label39.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label39.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label39.Location = New System.Drawing.Point(661, 592)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(100, 13)
        Me.Label39.TabIndex = 105
        Me.Label39.Text = "Sequencia Registro"
        '
        'Label38
        '
        Me.Label38.AutoSize = True
        Me.Label38.BackColor = System.Drawing.SystemColors.Control
        Me.Label38.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label38.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label38.Location = New System.Drawing.Point(661, 571)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(105, 13)
        Me.Label38.TabIndex = 104
        Me.Label38.Text = "Sequencia Processo"
        '
        'Label37
        '
        Me.Label37.AutoSize = True
        Me.Label37.BackColor = System.Drawing.SystemColors.Control
        Me.Label37.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label37.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label37.Location = New System.Drawing.Point(661, 550)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(95, 13)
        Me.Label37.TabIndex = 103
        Me.Label37.Text = "Anexa Documento"
        '
        'Label1_044
        '
        Me.Label1_044.AutoSize = True
        Me.Label1_044.BackColor = System.Drawing.SystemColors.Control
        Me.Label1_044.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1_044.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1_044.Location = New System.Drawing.Point(661, 529)
        Me.Label1_044.Name = "Label1_044"
        Me.Label1_044.Size = New System.Drawing.Size(127, 13)
        Me.Label1_044.TabIndex = 92
        Me.Label1_044.Text = "Cód. Patrimônio Afetação"
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.BackColor = System.Drawing.SystemColors.Control
        Me.Label25.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label25.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label25.Location = New System.Drawing.Point(661, 445)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(117, 13)
        Me.Label25.TabIndex = 88
        Me.Label25.Text = "Descr. Status do Título"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.BackColor = System.Drawing.SystemColors.Control
        Me.Label13.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label13.Location = New System.Drawing.Point(337, 466)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(113, 13)
        Me.Label13.TabIndex = 85
        Me.Label13.Text = "Descr. Sigla do Pagto."
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.BackColor = System.Drawing.SystemColors.Control
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label6.Location = New System.Drawing.Point(337, 424)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(104, 13)
        Me.Label6.TabIndex = 83
        Me.Label6.Text = "Descr. Sigla da Área"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.BackColor = System.Drawing.SystemColors.Control
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label5.Location = New System.Drawing.Point(8, 405)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(96, 13)
        Me.Label5.TabIndex = 81
        Me.Label5.Text = "Descr. Série Título"
        '
        'Label1_009
        '
        Me.Label1_009.AutoSize = True
        Me.Label1_009.BackColor = System.Drawing.SystemColors.Control
        Me.Label1_009.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1_009.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1_009.Location = New System.Drawing.Point(8, 571)
        Me.Label1_009.Name = "Label1_009"
        Me.Label1_009.Size = New System.Drawing.Size(116, 13)
        Me.Label1_009.TabIndex = 80
        Me.Label1_009.Text = "Cód. Filial Ctbl./Financ."
        '
        'Label1_010
        '
        Me.Label1_010.AutoSize = True
        Me.Label1_010.BackColor = System.Drawing.SystemColors.Control
        Me.Label1_010.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1_010.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1_010.Location = New System.Drawing.Point(337, 319)
        Me.Label1_010.Name = "Label1_010"
        Me.Label1_010.Size = New System.Drawing.Size(131, 13)
        Me.Label1_010.TabIndex = 79
        Me.Label1_010.Text = "Superv. Filial Ctbl./Financ."
        '
        'Label1_007
        '
        Me.Label1_007.AutoSize = True
        Me.Label1_007.BackColor = System.Drawing.SystemColors.Control
        Me.Label1_007.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1_007.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1_007.Location = New System.Drawing.Point(8, 529)
        Me.Label1_007.Name = "Label1_007"
        Me.Label1_007.Size = New System.Drawing.Size(100, 13)
        Me.Label1_007.TabIndex = 78
        Me.Label1_007.Text = "Cód. Filial Humanus"
        '
        'Label1_008
        '
        Me.Label1_008.AutoSize = True
        Me.Label1_008.BackColor = System.Drawing.SystemColors.Control
        Me.Label1_008.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1_008.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1_008.Location = New System.Drawing.Point(8, 550)
        Me.Label1_008.Name = "Label1_008"
        Me.Label1_008.Size = New System.Drawing.Size(109, 13)
        Me.Label1_008.TabIndex = 77
        Me.Label1_008.Text = "Descr. Filial Humanus"
        '
        'Label35
        '
        Me.Label35.AutoSize = True
        Me.Label35.BackColor = System.Drawing.SystemColors.Control
        Me.Label35.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label35.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label35.Location = New System.Drawing.Point(661, 508)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(85, 13)
        Me.Label35.TabIndex = 36
        Me.Label35.Text = "Data do Sistema"
        '
        'Label34
        '
        Me.Label34.AutoSize = True
        Me.Label34.BackColor = System.Drawing.SystemColors.Control
        Me.Label34.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label34.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label34.Location = New System.Drawing.Point(661, 487)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(71, 13)
        Me.Label34.TabIndex = 35
        Me.Label34.Text = "Texto de Erro"
        '
        'Label33
        '
        Me.Label33.AutoSize = True
        Me.Label33.BackColor = System.Drawing.SystemColors.Control
        Me.Label33.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label33.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label33.Location = New System.Drawing.Point(661, 424)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(108, 13)
        Me.Label33.TabIndex = 34
        Me.Label33.Text = "Cód. Status do Título"
        '
        'Label32
        '
        Me.Label32.AutoSize = True
        Me.Label32.BackColor = System.Drawing.SystemColors.Control
        Me.Label32.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label32.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label32.Location = New System.Drawing.Point(661, 382)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(104, 13)
        Me.Label32.TabIndex = 33
        Me.Label32.Text = "Data do Vencimento"
        '
        'Label31
        '
        Me.Label31.AutoSize = True
        Me.Label31.BackColor = System.Drawing.SystemColors.Control
        Me.Label31.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label31.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label31.Location = New System.Drawing.Point(661, 403)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(42, 13)
        Me.Label31.TabIndex = 32
        Me.Label31.Text = "Invoice"
        '
        'Label30
        '
        Me.Label30.AutoSize = True
        Me.Label30.BackColor = System.Drawing.SystemColors.Control
        Me.Label30.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label30.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label30.Location = New System.Drawing.Point(661, 466)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(77, 13)
        Me.Label30.TabIndex = 31
        Me.Label30.Text = "Valor do Título"
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.BackColor = System.Drawing.SystemColors.Control
        Me.Label29.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label29.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label29.Location = New System.Drawing.Point(661, 361)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(87, 13)
        Me.Label29.TabIndex = 30
        Me.Label29.Text = "Data da Emissão"
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.BackColor = System.Drawing.SystemColors.Control
        Me.Label28.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label28.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label28.Location = New System.Drawing.Point(661, 340)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(129, 13)
        Me.Label28.TabIndex = 29
        Me.Label28.Text = "Descr. Natureza Despesa"
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.BackColor = System.Drawing.SystemColors.Control
        Me.Label27.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label27.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label27.Location = New System.Drawing.Point(661, 319)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(120, 13)
        Me.Label27.TabIndex = 28
        Me.Label27.Text = "Cód. Natureza Despesa"
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.BackColor = System.Drawing.SystemColors.Control
        Me.Label26.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label26.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label26.Location = New System.Drawing.Point(337, 340)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(69, 13)
        Me.Label26.TabIndex = 27
        Me.Label26.Text = "Competência"
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.BackColor = System.Drawing.SystemColors.Control
        Me.Label24.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label24.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label24.Location = New System.Drawing.Point(337, 529)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(30, 13)
        Me.Label24.TabIndex = 26
        Me.Label24.Text = "Flout"
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.BackColor = System.Drawing.SystemColors.Control
        Me.Label23.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label23.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label23.Location = New System.Drawing.Point(337, 361)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(119, 13)
        Me.Label23.TabIndex = 25
        Me.Label23.Text = "Cód. Espécie de Pagto."
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.BackColor = System.Drawing.SystemColors.Control
        Me.Label22.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label22.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label22.Location = New System.Drawing.Point(8, 361)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(90, 13)
        Me.Label22.TabIndex = 24
        Me.Label22.Text = "Número do Título"
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.BackColor = System.Drawing.SystemColors.Control
        Me.Label21.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label21.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label21.Location = New System.Drawing.Point(337, 487)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(97, 13)
        Me.Label21.TabIndex = 23
        Me.Label21.Text = "Cód. do Calendário"
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.BackColor = System.Drawing.SystemColors.Control
        Me.Label20.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label20.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label20.Location = New System.Drawing.Point(337, 382)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(128, 13)
        Me.Label20.TabIndex = 22
        Me.Label20.Text = "Descr. Espécie de Pagto."
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.BackColor = System.Drawing.SystemColors.Control
        Me.Label19.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label19.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label19.Location = New System.Drawing.Point(337, 508)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(106, 13)
        Me.Label19.TabIndex = 21
        Me.Label19.Text = "Descr. do Calendário"
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.BackColor = System.Drawing.SystemColors.Control
        Me.Label18.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label18.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label18.Location = New System.Drawing.Point(337, 571)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(107, 13)
        Me.Label18.TabIndex = 20
        Me.Label18.Text = "Flout (A-Ant./P-Post.)"
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.BackColor = System.Drawing.SystemColors.Control
        Me.Label17.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label17.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label17.Location = New System.Drawing.Point(337, 403)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(95, 13)
        Me.Label17.TabIndex = 19
        Me.Label17.Text = "Cód. Sigla da Área"
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.BackColor = System.Drawing.SystemColors.Control
        Me.Label16.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label16.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label16.Location = New System.Drawing.Point(8, 382)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(102, 13)
        Me.Label16.TabIndex = 18
        Me.Label16.Text = "Cód. Série do Título"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.BackColor = System.Drawing.SystemColors.Control
        Me.Label15.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label15.Location = New System.Drawing.Point(337, 445)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(127, 13)
        Me.Label15.TabIndex = 17
        Me.Label15.Text = "Cód. Sigla do Pagamento"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.BackColor = System.Drawing.SystemColors.Control
        Me.Label14.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label14.Location = New System.Drawing.Point(337, 550)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(92, 13)
        Me.Label14.TabIndex = 16
        Me.Label14.Text = "Flout Sinal (+ ou -)"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.BackColor = System.Drawing.SystemColors.Control
        Me.Label12.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label12.Location = New System.Drawing.Point(8, 487)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(134, 13)
        Me.Label12.TabIndex = 15
        Me.Label12.Text = "Razão Social Ctbl./Financ."
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.BackColor = System.Drawing.SystemColors.Control
        Me.Label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label11.Location = New System.Drawing.Point(8, 466)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(120, 13)
        Me.Label11.TabIndex = 14
        Me.Label11.Text = "Cód. Emp. Ctbl./Financ."
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.BackColor = System.Drawing.SystemColors.Control
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label10.Location = New System.Drawing.Point(8, 445)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(118, 13)
        Me.Label10.TabIndex = 13
        Me.Label10.Text = "Razão Social Humanus"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.BackColor = System.Drawing.SystemColors.Control
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label9.Location = New System.Drawing.Point(8, 424)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(121, 13)
        Me.Label9.TabIndex = 12
        Me.Label9.Text = "Cód. Empresa Humanus"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.BackColor = System.Drawing.SystemColors.Control
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label8.Location = New System.Drawing.Point(8, 340)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(89, 13)
        Me.Label8.TabIndex = 11
        Me.Label8.Text = "Hora da Geração"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.BackColor = System.Drawing.SystemColors.Control
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label7.Location = New System.Drawing.Point(8, 319)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(89, 13)
        Me.Label7.TabIndex = 10
        Me.Label7.Text = "Data da Geração"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.BackColor = System.Drawing.SystemColors.Control
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label4.Location = New System.Drawing.Point(8, 508)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(135, 13)
        Me.Label4.TabIndex = 9
        Me.Label4.Text = "Superv. Emp. Ctbl./Financ."
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.SystemColors.Control
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label3.Location = New System.Drawing.Point(15, 95)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(69, 13)
        Me.Label3.TabIndex = 6
        Me.Label3.Text = "Competência"
        '
        'f77MovimentoFinHeaderNew
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.AutoSize = True
        Me.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.BackgroundImage = CType(resources.GetObject("$this.BackgroundImage"), System.Drawing.Image)
        Me.BorderStyle = VBLibrary.VBRUN.FormBorderStyleConstants.vbFixedSingle
        Me.ClientSize = New System.Drawing.Size(979, 641)
        Me.Controls.Add(Me.TxCampo_039)
        Me.Controls.Add(Me.frExportacao)
        Me.Controls.Add(Me.TxCampo_038)
        Me.Controls.Add(Me.TxCampo_037)
        Me.Controls.Add(Me.cmdDePara)
        Me.Controls.Add(Me.cmdExportacao)
        Me.Controls.Add(Me.cmdPLst_006)
        Me.Controls.Add(Me.TxCampo_036)
        Me.Controls.Add(Me.cmdPLst_005)
        Me.Controls.Add(Me.TxCampo_019)
        Me.Controls.Add(Me.cmdPLst_004)
        Me.Controls.Add(Me.TxCampo_035)
        Me.Controls.Add(Me.TxCampo_034)
        Me.Controls.Add(Me.TxCampo_033)
        Me.Controls.Add(Me.TxCampo_032)
        Me.Controls.Add(Me.TxCampo_009)
        Me.Controls.Add(Me.TxCampo_010)
        Me.Controls.Add(Me.TxCampo_007)
        Me.Controls.Add(Me.TxCampo_008)
        Me.Controls.Add(Me.PL1)
        Me.Controls.Add(Me.cmdPLst_003)
        Me.Controls.Add(Me.cmdPLst_001)
        Me.Controls.Add(Me.cmdPLst_000)
        Me.Controls.Add(Me.cmdPLst_002)
        Me.Controls.Add(Me.CbLista)
        Me.Controls.Add(Me.CmdDetalhes)
        Me.Controls.Add(Me.TxCampo_031)
        Me.Controls.Add(Me.TxCampo_030)
        Me.Controls.Add(Me.TxCampo_029)
        Me.Controls.Add(Me.TxCampo_028)
        Me.Controls.Add(Me.TxCampo_027)
        Me.Controls.Add(Me.TxCampo_026)
        Me.Controls.Add(Me.TxCampo_025)
        Me.Controls.Add(Me.TxCampo_024)
        Me.Controls.Add(Me.TxCampo_023)
        Me.Controls.Add(Me.TxCampo_022)
        Me.Controls.Add(Me.TxCampo_021)
        Me.Controls.Add(Me.TxCampo_020)
        Me.Controls.Add(Me.TxCampo_018)
        Me.Controls.Add(Me.TxCampo_017)
        Me.Controls.Add(Me.TxCampo_016)
        Me.Controls.Add(Me.TxCampo_015)
        Me.Controls.Add(Me.TxCampo_014)
        Me.Controls.Add(Me.TxCampo_013)
        Me.Controls.Add(Me.TxCampo_012)
        Me.Controls.Add(Me.TxCampo_011)
        Me.Controls.Add(Me.TxCampo_006)
        Me.Controls.Add(Me.TxCampo_005)
        Me.Controls.Add(Me.TxCampo_004)
        Me.Controls.Add(Me.TxCampo_003)
        Me.Controls.Add(Me.TxCampo_002)
        Me.Controls.Add(Me.TxCampo_001)
        Me.Controls.Add(Me.TxCampo_000)
        Me.Controls.Add(Me.CmdBusca)
        Me.Controls.Add(Me.MskCompet)
        Me.Controls.Add(Me.GridHeader)
        Me.Controls.Add(Me.CRTBAR1)
        Me.Controls.Add(Me.Label40)
        Me.Controls.Add(Me.Label39)
        Me.Controls.Add(Me.Label38)
        Me.Controls.Add(Me.Label37)
        Me.Controls.Add(Me.Label1_044)
        Me.Controls.Add(Me.Label25)
        Me.Controls.Add(Me.Label13)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label1_009)
        Me.Controls.Add(Me.Label1_010)
        Me.Controls.Add(Me.Label1_007)
        Me.Controls.Add(Me.Label1_008)
        Me.Controls.Add(Me.Label35)
        Me.Controls.Add(Me.Label34)
        Me.Controls.Add(Me.Label33)
        Me.Controls.Add(Me.Label32)
        Me.Controls.Add(Me.Label31)
        Me.Controls.Add(Me.Label30)
        Me.Controls.Add(Me.Label29)
        Me.Controls.Add(Me.Label28)
        Me.Controls.Add(Me.Label27)
        Me.Controls.Add(Me.Label26)
        Me.Controls.Add(Me.Label24)
        Me.Controls.Add(Me.Label23)
        Me.Controls.Add(Me.Label22)
        Me.Controls.Add(Me.Label21)
        Me.Controls.Add(Me.Label20)
        Me.Controls.Add(Me.Label19)
        Me.Controls.Add(Me.Label18)
        Me.Controls.Add(Me.Label17)
        Me.Controls.Add(Me.Label16)
        Me.Controls.Add(Me.Label15)
        Me.Controls.Add(Me.Label14)
        Me.Controls.Add(Me.Label12)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Picture1)
        Me.HelpContextID = 120307000
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Location = New System.Drawing.Point(0, 4)
        Me.MaxButton = False
        Me.MDIChild = True
        Me.MinButton = False
        Me.MinimizeBox = False
        Me.Name = "f77MovimentoFinHeaderNew"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Títulos"
        Me.frExportacao.ResumeLayout(False)
        Me.frExportacao.PerformLayout()
        CType(Me.PL1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridHeader, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CRTBAR1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Picture1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Picture1.ResumeLayout(False)
        Me.Picture1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
