<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class f77ContabilizacaoImprime
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		MyBase.New()
		'This call is required by the Windows Form Designer.
		InitializeComponents()
	End Sub
	<System.Diagnostics.DebuggerNonUserCode()> Protected Overrides Sub InitializeComponents()
		MyBase.ObjectIsInitializing = True
		InitializeComponent()
		opRes = New VBLibrary.VB6ControlArray(Of VBLibrary.VB6OptionButton)(New VBLibrary.VB6OptionButton() {opRes_002, opRes_001, opRes_000})
		cmdPLst = New VBLibrary.VB6ControlArray(Of VBLibrary.VB6CommandButton)(New VBLibrary.VB6CommandButton() {cmdPLst_000, cmdPLst_001})
		opRel = New VBLibrary.VB6ControlArray(Of VBLibrary.VB6OptionButton)(New VBLibrary.VB6OptionButton() {opRel_002, opRel_001, opRel_000})
		MyBase.ObjectIsInitializing = False
	End Sub
	'Form overrides dispose to clean up the component list.
	<System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		Try
			If Disposing Then
				If Not components Is Nothing Then
					components.Dispose()
				End If
			End If
		Finally
			MyBase.Dispose(Disposing)
		End Try
	End Sub
	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer
	Public opRes As VBLibrary.VB6ControlArray(Of VBLibrary.VB6OptionButton)
	Public cmdPLst As VBLibrary.VB6ControlArray(Of VBLibrary.VB6CommandButton)
    Public opRel As VBLibrary.VB6ControlArray(Of VBLibrary.VB6OptionButton)
    Public WithEvents SSTab1 As VBLibrary.VB6SSTab
    Public WithEvents SSTab1_TabPage0 As System.Windows.Forms.TabPage
    Public WithEvents Frame4 As VBLibrary.VB6Frame
	Public WithEvents opRes_002 As VBLibrary.VB6OptionButton
	Public WithEvents opRes_001 As VBLibrary.VB6OptionButton
	Public WithEvents opRes_000 As VBLibrary.VB6OptionButton
    Public WithEvents lstFilial As VBLibrary.VB6CheckedListBox
    Public WithEvents cmdSelFilTodos As VBLibrary.VB6CommandButton
    Public WithEvents cmdDesmFilTodos As VBLibrary.VB6CommandButton
    Public WithEvents SSTab1_TabPage1 As System.Windows.Forms.TabPage
    Public WithEvents lstCCusto As VBLibrary.VB6CheckedListBox
    Public WithEvents cmdSelCCustoTodos As VBLibrary.VB6CommandButton
    Public WithEvents cmdDesmCCustoTodos As VBLibrary.VB6CommandButton
    Public WithEvents SSTab1_TabPage2 As System.Windows.Forms.TabPage
    Public WithEvents cmdDesMO As VBLibrary.VB6CommandButton
    Public WithEvents cmdSelMO As VBLibrary.VB6CommandButton
    Public WithEvents LstMO As VBLibrary.VB6CheckedListBox
    Public WithEvents SSTab1_TabPage3 As System.Windows.Forms.TabPage
    Public WithEvents cmdDesmTimeTodos As VBLibrary.VB6CommandButton
    Public WithEvents cmdSelTimeTodos As VBLibrary.VB6CommandButton
    Public WithEvents lstTime As VBLibrary.VB6CheckedListBox
    Public WithEvents chkRatProjAtividade As VBLibrary.VB6CheckBox
    Public WithEvents Picture1 As VBLibrary.VB6PictureBox
    Public WithEvents lblTitulo As VBLibrary.VB6Label
    Public WithEvents Label12 As VBLibrary.VB6Label
    Public WithEvents cmdPLst_000 As VBLibrary.VB6CommandButton
    Public WithEvents PL1 As CRPLst80.PL
    Public WithEvents Frame3 As VBLibrary.VB6Frame
    Public WithEvents chkDestExp As VBLibrary.VB6CheckBox
    Public WithEvents cmdPLst_001 As VBLibrary.VB6CommandButton
    Public WithEvents txNmRel As VBLibrary.VB6TextBox
    Public WithEvents Label24 As VBLibrary.VB6Label
    Public WithEvents txeCompet As VBLibrary.VB6MaskEdBox
	Public WithEvents Frame2 As VBLibrary.VB6Frame
	Public WithEvents chkColunar As VBLibrary.VB6CheckBox
	Public WithEvents opRel_002 As VBLibrary.VB6OptionButton
	Public WithEvents opRel_001 As VBLibrary.VB6OptionButton
	Public WithEvents opRel_000 As VBLibrary.VB6OptionButton
	Public WithEvents frExp As VBLibrary.VB6Frame
    Public WithEvents cbFormatoExp As VBLibrary.VB6ComboBox
    Public WithEvents txSep As VBLibrary.VB6TextBox
    Public WithEvents Label1 As VBLibrary.VB6Label
    Public WithEvents Label2 As VBLibrary.VB6Label
    Public WithEvents CMDialog1_old As VBLibrary.VB6CommonDialog
    Public WithEvents txTpPlano As VBLibrary.VB6TextBox
    Public WithEvents CRTBAR1 As CRToolBar80.CRTBAR
    Public WithEvents Label6 As VBLibrary.VB6Label
    Public WithEvents Label4 As VBLibrary.VB6Label
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(f77ContabilizacaoImprime))
        Me.SSTab1 = New VBLibrary.VB6SSTab()
        Me.SSTab1_TabPage0 = New System.Windows.Forms.TabPage()
        Me.Frame4 = New VBLibrary.VB6Frame()
        Me.opRes_002 = New VBLibrary.VB6OptionButton()
        Me.opRes_001 = New VBLibrary.VB6OptionButton()
        Me.opRes_000 = New VBLibrary.VB6OptionButton()
        Me.lstFilial = New VBLibrary.VB6CheckedListBox()
        Me.cmdSelFilTodos = New VBLibrary.VB6CommandButton()
        Me.cmdDesmFilTodos = New VBLibrary.VB6CommandButton()
        Me.SSTab1_TabPage1 = New System.Windows.Forms.TabPage()
        Me.lstCCusto = New VBLibrary.VB6CheckedListBox()
        Me.cmdSelCCustoTodos = New VBLibrary.VB6CommandButton()
        Me.cmdDesmCCustoTodos = New VBLibrary.VB6CommandButton()
        Me.SSTab1_TabPage2 = New System.Windows.Forms.TabPage()
        Me.cmdDesMO = New VBLibrary.VB6CommandButton()
        Me.cmdSelMO = New VBLibrary.VB6CommandButton()
        Me.LstMO = New VBLibrary.VB6CheckedListBox()
        Me.SSTab1_TabPage3 = New System.Windows.Forms.TabPage()
        Me.cmdDesmTimeTodos = New VBLibrary.VB6CommandButton()
        Me.cmdSelTimeTodos = New VBLibrary.VB6CommandButton()
        Me.lstTime = New VBLibrary.VB6CheckedListBox()
        Me.chkRatProjAtividade = New VBLibrary.VB6CheckBox()
        Me.Picture1 = New VBLibrary.VB6PictureBox()
        Me.lblTitulo = New VBLibrary.VB6Label()
        Me.Label12 = New VBLibrary.VB6Label()
        Me.cmdPLst_000 = New VBLibrary.VB6CommandButton()
        Me.PL1 = New CRPLst80.PL()
        Me.Frame3 = New VBLibrary.VB6Frame()
        Me.chkDestExp = New VBLibrary.VB6CheckBox()
        Me.cmdPLst_001 = New VBLibrary.VB6CommandButton()
        Me.txNmRel = New VBLibrary.VB6TextBox()
        Me.Label24 = New VBLibrary.VB6Label()
        Me.txeCompet = New VBLibrary.VB6MaskEdBox()
        Me.Frame2 = New VBLibrary.VB6Frame()
        Me.chkColunar = New VBLibrary.VB6CheckBox()
        Me.opRel_002 = New VBLibrary.VB6OptionButton()
        Me.opRel_001 = New VBLibrary.VB6OptionButton()
        Me.opRel_000 = New VBLibrary.VB6OptionButton()
        Me.frExp = New VBLibrary.VB6Frame()
        Me.cbFormatoExp = New VBLibrary.VB6ComboBox()
        Me.txSep = New VBLibrary.VB6TextBox()
        Me.Label1 = New VBLibrary.VB6Label()
        Me.Label2 = New VBLibrary.VB6Label()
        Me.CMDialog1_old = New VBLibrary.VB6CommonDialog()
        Me.txTpPlano = New VBLibrary.VB6TextBox()
        Me.CRTBAR1 = New CRToolBar80.CRTBAR()
        Me.Label6 = New VBLibrary.VB6Label()
        Me.Label4 = New VBLibrary.VB6Label()
        CType(Me.SSTab1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SSTab1.SuspendLayout()
        Me.SSTab1_TabPage0.SuspendLayout()
        Me.Frame4.SuspendLayout()
        Me.SSTab1_TabPage1.SuspendLayout()
        Me.SSTab1_TabPage2.SuspendLayout()
        Me.SSTab1_TabPage3.SuspendLayout()
        CType(Me.Picture1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Picture1.SuspendLayout()
        CType(Me.PL1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Frame3.SuspendLayout()
        Me.Frame2.SuspendLayout()
        Me.frExp.SuspendLayout()
        CType(Me.CRTBAR1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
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
        Me.SSTab1.Location = New System.Drawing.Point(8, 320)
        Me.SSTab1.Multiline = True
        Me.SSTab1.Name = "SSTab1"
        Me.SSTab1.SelectedIndex = 0
        Me.SSTab1.ShowToolTips = True
        Me.SSTab1.Size = New System.Drawing.Size(465, 249)
        Me.SSTab1.SizeMode = System.Windows.Forms.TabSizeMode.FillToRight
        Me.SSTab1.Tab = 0
        Me.SSTab1.TabCaptionAlignment = System.Drawing.StringAlignment.Center
        Me.SSTab1.TabIndex = 25
        Me.SSTab1.TabMaxWidth = 0.0!
        '
        'SSTab1_TabPage0
        '
        Me.SSTab1_TabPage0.BackColor = System.Drawing.SystemColors.Control
        Me.SSTab1_TabPage0.Controls.Add(Me.Frame4)
        Me.SSTab1_TabPage0.Controls.Add(Me.lstFilial)
        Me.SSTab1_TabPage0.Controls.Add(Me.cmdSelFilTodos)
        Me.SSTab1_TabPage0.Controls.Add(Me.cmdDesmFilTodos)
        Me.SSTab1_TabPage0.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SSTab1_TabPage0.Location = New System.Drawing.Point(4, 24)
        Me.SSTab1_TabPage0.Name = "SSTab1_TabPage0"
        Me.SSTab1_TabPage0.Size = New System.Drawing.Size(457, 221)
        Me.SSTab1_TabPage0.TabIndex = 0
        Me.SSTab1_TabPage0.Text = "Filiais"
        '
        'Frame4
        '
        Me.Frame4.BackColor = System.Drawing.SystemColors.Control
        Me.Frame4.Controls.Add(Me.opRes_002)
        Me.Frame4.Controls.Add(Me.opRes_001)
        Me.Frame4.Controls.Add(Me.opRes_000)
        Me.Frame4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Frame4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame4.Location = New System.Drawing.Point(329, 12)
        Me.Frame4.Name = "Frame4"
        Me.Frame4.Size = New System.Drawing.Size(121, 84)
        Me.Frame4.TabIndex = 32
        Me.Frame4.TabStop = False
        Me.Frame4.Text = "Opções de Quebra"
        '
        'opRes_002
        '
        Me.opRes_002.BackColor = System.Drawing.SystemColors.Control
        Me.opRes_002.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.opRes_002.ForeColor = System.Drawing.SystemColors.ControlText
        Me.opRes_002.Location = New System.Drawing.Point(12, 58)
        Me.opRes_002.Name = "opRes_002"
        Me.opRes_002.Size = New System.Drawing.Size(107, 16)
        Me.opRes_002.TabIndex = 35
        Me.opRes_002.TabStop = True
        Me.opRes_002.Text = "Centro de Custo"
        Me.opRes_002.UseVisualStyleBackColor = False
        '
        'opRes_001
        '
        Me.opRes_001.BackColor = System.Drawing.SystemColors.Control
        Me.opRes_001.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.opRes_001.ForeColor = System.Drawing.SystemColors.ControlText
        Me.opRes_001.Location = New System.Drawing.Point(12, 38)
        Me.opRes_001.Name = "opRes_001"
        Me.opRes_001.Size = New System.Drawing.Size(55, 16)
        Me.opRes_001.TabIndex = 34
        Me.opRes_001.TabStop = True
        Me.opRes_001.Text = "Filial"
        Me.opRes_001.UseVisualStyleBackColor = False
        '
        'opRes_000
        '
        Me.opRes_000.BackColor = System.Drawing.SystemColors.Control
        Me.opRes_000.Checked = True
        Me.opRes_000.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.opRes_000.ForeColor = System.Drawing.SystemColors.ControlText
        Me.opRes_000.Location = New System.Drawing.Point(12, 18)
        Me.opRes_000.Name = "opRes_000"
        Me.opRes_000.Size = New System.Drawing.Size(75, 16)
        Me.opRes_000.TabIndex = 33
        Me.opRes_000.TabStop = True
        Me.opRes_000.Text = "Empresa"
        Me.opRes_000.UseVisualStyleBackColor = False
        '
        'lstFilial
        '
        Me.lstFilial.CheckOnClick = True
        Me.lstFilial.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lstFilial.ItemDataValues = "lstFilial\r0"
        Me.lstFilial.Location = New System.Drawing.Point(16, 16)
        Me.lstFilial.Name = "lstFilial"
        Me.lstFilial.Size = New System.Drawing.Size(305, 199)
        Me.lstFilial.TabIndex = 28
        '
        'cmdSelFilTodos
        '
        Me.cmdSelFilTodos.BackColor = System.Drawing.SystemColors.Control
        Me.cmdSelFilTodos.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSelFilTodos.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdSelFilTodos.Location = New System.Drawing.Point(333, 168)
        Me.cmdSelFilTodos.Name = "cmdSelFilTodos"
        Me.cmdSelFilTodos.Size = New System.Drawing.Size(109, 22)
        Me.cmdSelFilTodos.TabIndex = 27
        Me.cmdSelFilTodos.Text = "Seleciona Todos"
        Me.cmdSelFilTodos.UseVisualStyleBackColor = False
        '
        'cmdDesmFilTodos
        '
        Me.cmdDesmFilTodos.BackColor = System.Drawing.SystemColors.Control
        Me.cmdDesmFilTodos.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdDesmFilTodos.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdDesmFilTodos.Location = New System.Drawing.Point(333, 194)
        Me.cmdDesmFilTodos.Name = "cmdDesmFilTodos"
        Me.cmdDesmFilTodos.Size = New System.Drawing.Size(109, 22)
        Me.cmdDesmFilTodos.TabIndex = 26
        Me.cmdDesmFilTodos.Text = "Desmarca Todos"
        Me.cmdDesmFilTodos.UseVisualStyleBackColor = False
        '
        'SSTab1_TabPage1
        '
        Me.SSTab1_TabPage1.BackColor = System.Drawing.SystemColors.Control
        Me.SSTab1_TabPage1.Controls.Add(Me.lstCCusto)
        Me.SSTab1_TabPage1.Controls.Add(Me.cmdSelCCustoTodos)
        Me.SSTab1_TabPage1.Controls.Add(Me.cmdDesmCCustoTodos)
        Me.SSTab1_TabPage1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SSTab1_TabPage1.Location = New System.Drawing.Point(4, 24)
        Me.SSTab1_TabPage1.Name = "SSTab1_TabPage1"
        Me.SSTab1_TabPage1.Size = New System.Drawing.Size(457, 221)
        Me.SSTab1_TabPage1.TabIndex = 1
        Me.SSTab1_TabPage1.Text = "Centros de Custo"
        '
        'lstCCusto
        '
        Me.lstCCusto.CheckOnClick = True
        Me.lstCCusto.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lstCCusto.ItemDataValues = "lstCCusto\r0"
        Me.lstCCusto.Location = New System.Drawing.Point(16, 16)
        Me.lstCCusto.Name = "lstCCusto"
        Me.lstCCusto.Size = New System.Drawing.Size(305, 199)
        Me.lstCCusto.TabIndex = 41
        '
        'cmdSelCCustoTodos
        '
        Me.cmdSelCCustoTodos.BackColor = System.Drawing.SystemColors.Control
        Me.cmdSelCCustoTodos.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSelCCustoTodos.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdSelCCustoTodos.Location = New System.Drawing.Point(333, 168)
        Me.cmdSelCCustoTodos.Name = "cmdSelCCustoTodos"
        Me.cmdSelCCustoTodos.Size = New System.Drawing.Size(109, 22)
        Me.cmdSelCCustoTodos.TabIndex = 40
        Me.cmdSelCCustoTodos.Text = "Seleciona Todos"
        Me.cmdSelCCustoTodos.UseVisualStyleBackColor = False
        '
        'cmdDesmCCustoTodos
        '
        Me.cmdDesmCCustoTodos.BackColor = System.Drawing.SystemColors.Control
        Me.cmdDesmCCustoTodos.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdDesmCCustoTodos.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdDesmCCustoTodos.Location = New System.Drawing.Point(333, 194)
        Me.cmdDesmCCustoTodos.Name = "cmdDesmCCustoTodos"
        Me.cmdDesmCCustoTodos.Size = New System.Drawing.Size(109, 22)
        Me.cmdDesmCCustoTodos.TabIndex = 39
        Me.cmdDesmCCustoTodos.Text = "Desmarca Todos"
        Me.cmdDesmCCustoTodos.UseVisualStyleBackColor = False
        '
        'SSTab1_TabPage2
        '
        Me.SSTab1_TabPage2.BackColor = System.Drawing.SystemColors.Control
        Me.SSTab1_TabPage2.Controls.Add(Me.cmdDesMO)
        Me.SSTab1_TabPage2.Controls.Add(Me.cmdSelMO)
        Me.SSTab1_TabPage2.Controls.Add(Me.LstMO)
        Me.SSTab1_TabPage2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SSTab1_TabPage2.Location = New System.Drawing.Point(4, 24)
        Me.SSTab1_TabPage2.Name = "SSTab1_TabPage2"
        Me.SSTab1_TabPage2.Size = New System.Drawing.Size(457, 221)
        Me.SSTab1_TabPage2.TabIndex = 2
        Me.SSTab1_TabPage2.Text = "Mão de Obra"
        '
        'cmdDesMO
        '
        Me.cmdDesMO.BackColor = System.Drawing.SystemColors.Control
        Me.cmdDesMO.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdDesMO.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdDesMO.Location = New System.Drawing.Point(333, 194)
        Me.cmdDesMO.Name = "cmdDesMO"
        Me.cmdDesMO.Size = New System.Drawing.Size(109, 21)
        Me.cmdDesMO.TabIndex = 38
        Me.cmdDesMO.Text = "Desmarca Todos"
        Me.cmdDesMO.UseVisualStyleBackColor = False
        '
        'cmdSelMO
        '
        Me.cmdSelMO.BackColor = System.Drawing.SystemColors.Control
        Me.cmdSelMO.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSelMO.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdSelMO.Location = New System.Drawing.Point(333, 168)
        Me.cmdSelMO.Name = "cmdSelMO"
        Me.cmdSelMO.Size = New System.Drawing.Size(109, 22)
        Me.cmdSelMO.TabIndex = 37
        Me.cmdSelMO.Text = "Seleciona Todos"
        Me.cmdSelMO.UseVisualStyleBackColor = False
        '
        'LstMO
        '
        Me.LstMO.CheckOnClick = True
        Me.LstMO.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LstMO.ItemDataValues = "LstMO\r0"
        Me.LstMO.Location = New System.Drawing.Point(16, 16)
        Me.LstMO.Name = "LstMO"
        Me.LstMO.Size = New System.Drawing.Size(305, 199)
        Me.LstMO.TabIndex = 36
        '
        'SSTab1_TabPage3
        '
        Me.SSTab1_TabPage3.BackColor = System.Drawing.SystemColors.Control
        Me.SSTab1_TabPage3.Controls.Add(Me.cmdDesmTimeTodos)
        Me.SSTab1_TabPage3.Controls.Add(Me.cmdSelTimeTodos)
        Me.SSTab1_TabPage3.Controls.Add(Me.lstTime)
        Me.SSTab1_TabPage3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SSTab1_TabPage3.Location = New System.Drawing.Point(4, 24)
        Me.SSTab1_TabPage3.Name = "SSTab1_TabPage3"
        Me.SSTab1_TabPage3.Size = New System.Drawing.Size(457, 221)
        Me.SSTab1_TabPage3.TabIndex = 3
        Me.SSTab1_TabPage3.Text = "Times"
        '
        'cmdDesmTimeTodos
        '
        Me.cmdDesmTimeTodos.BackColor = System.Drawing.SystemColors.Control
        Me.cmdDesmTimeTodos.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdDesmTimeTodos.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdDesmTimeTodos.Location = New System.Drawing.Point(333, 194)
        Me.cmdDesmTimeTodos.Name = "cmdDesmTimeTodos"
        Me.cmdDesmTimeTodos.Size = New System.Drawing.Size(109, 21)
        Me.cmdDesmTimeTodos.TabIndex = 31
        Me.cmdDesmTimeTodos.Text = "Desmarca Todos"
        Me.cmdDesmTimeTodos.UseVisualStyleBackColor = False
        '
        'cmdSelTimeTodos
        '
        Me.cmdSelTimeTodos.BackColor = System.Drawing.SystemColors.Control
        Me.cmdSelTimeTodos.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSelTimeTodos.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdSelTimeTodos.Location = New System.Drawing.Point(333, 168)
        Me.cmdSelTimeTodos.Name = "cmdSelTimeTodos"
        Me.cmdSelTimeTodos.Size = New System.Drawing.Size(109, 22)
        Me.cmdSelTimeTodos.TabIndex = 30
        Me.cmdSelTimeTodos.Text = "Seleciona Todos"
        Me.cmdSelTimeTodos.UseVisualStyleBackColor = False
        '
        'lstTime
        '
        Me.lstTime.CheckOnClick = True
        Me.lstTime.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lstTime.ItemDataValues = "lstTime\r0"
        Me.lstTime.Location = New System.Drawing.Point(16, 16)
        Me.lstTime.Name = "lstTime"
        Me.lstTime.Size = New System.Drawing.Size(305, 199)
        Me.lstTime.TabIndex = 29
        '
        'chkRatProjAtividade
        '
        Me.chkRatProjAtividade.BackColor = System.Drawing.SystemColors.Control
        Me.chkRatProjAtividade.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkRatProjAtividade.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkRatProjAtividade.Location = New System.Drawing.Point(223, 88)
        Me.chkRatProjAtividade.Name = "chkRatProjAtividade"
        Me.chkRatProjAtividade.Size = New System.Drawing.Size(248, 17)
        Me.chkRatProjAtividade.TabIndex = 23
        Me.chkRatProjAtividade.Text = "Contabilização Rateio por Projeto/Atividade"
        Me.chkRatProjAtividade.UseVisualStyleBackColor = False
        '
        'Picture1
        '
        Me.Picture1.BackColor = System.Drawing.Color.White
        Me.Picture1.BorderStyle = VBLibrary.VB6BorderStyleConstants.vbFixedSingle
        Me.Picture1.Controls.Add(Me.lblTitulo)
        Me.Picture1.Controls.Add(Me.Label12)
        Me.Picture1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Picture1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Picture1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Picture1.Location = New System.Drawing.Point(0, 0)
        Me.Picture1.Name = "Picture1"
        Me.Picture1.Size = New System.Drawing.Size(478, 45)
        Me.Picture1.TabIndex = 19
        '
        'lblTitulo
        '
        Me.lblTitulo.AutoSize = True
        Me.lblTitulo.BackColor = System.Drawing.SystemColors.Control
        Me.lblTitulo.BackStyle = VBLibrary.VB6BackStyleConstants.vbTransparent
        Me.lblTitulo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitulo.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblTitulo.Location = New System.Drawing.Point(12, 4)
        Me.lblTitulo.Name = "lblTitulo"
        Me.lblTitulo.Size = New System.Drawing.Size(169, 13)
        Me.lblTitulo.TabIndex = 21
        Me.lblTitulo.Text = "Relatórios de Contabilização"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.BackColor = System.Drawing.SystemColors.Control
        Me.Label12.BackStyle = VBLibrary.VB6BackStyleConstants.vbTransparent
        Me.Label12.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label12.Location = New System.Drawing.Point(36, 24)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(193, 13)
        Me.Label12.TabIndex = 20
        Me.Label12.Text = "Emissão do Relatório de Contabilização"
        '
        'cmdPLst_000
        '
        Me.cmdPLst_000.BackColor = System.Drawing.SystemColors.Control
        Me.cmdPLst_000.DisabledPicture = CType(resources.GetObject("cmdPLst_000.DisabledPicture"), System.Drawing.Image)
        Me.cmdPLst_000.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdPLst_000.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdPLst_000.Location = New System.Drawing.Point(446, 107)
        Me.cmdPLst_000.Name = "cmdPLst_000"
        Me.cmdPLst_000.Picture = CType(resources.GetObject("cmdPLst_000.Picture"), System.Drawing.Image)
        Me.cmdPLst_000.Size = New System.Drawing.Size(24, 22)
        Me.cmdPLst_000.TabIndex = 16
        Me.cmdPLst_000.Text = "..."
        Me.cmdPLst_000.UseVisualStyleBackColor = False
        '
        'PL1
        '
        Me.PL1.BackColor = System.Drawing.SystemColors.Control
        Me.PL1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PL1.InvisibleAtRuntime = True
        Me.PL1.KeyPreview = True
        Me.PL1.Location = New System.Drawing.Point(192, 88)
        Me.PL1.Name = "PL1"
        Me.PL1.Size = New System.Drawing.Size(22, 22)
        Me.PL1.TabIndex = 26
        '
        'Frame3
        '
        Me.Frame3.BackColor = System.Drawing.SystemColors.Control
        Me.Frame3.Controls.Add(Me.chkDestExp)
        Me.Frame3.Controls.Add(Me.cmdPLst_001)
        Me.Frame3.Controls.Add(Me.txNmRel)
        Me.Frame3.Controls.Add(Me.Label24)
        Me.Frame3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Frame3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame3.Location = New System.Drawing.Point(148, 136)
        Me.Frame3.Name = "Frame3"
        Me.Frame3.Size = New System.Drawing.Size(321, 93)
        Me.Frame3.TabIndex = 13
        Me.Frame3.TabStop = False
        Me.Frame3.Text = "Formato de Exportação da Contabilização"
        '
        'chkDestExp
        '
        Me.chkDestExp.BackColor = System.Drawing.SystemColors.Control
        Me.chkDestExp.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkDestExp.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkDestExp.Location = New System.Drawing.Point(8, 64)
        Me.chkDestExp.Name = "chkDestExp"
        Me.chkDestExp.Size = New System.Drawing.Size(192, 17)
        Me.chkDestExp.TabIndex = 18
        Me.chkDestExp.Text = "Gera Arquivo Contábil na Tela"
        Me.chkDestExp.UseVisualStyleBackColor = False
        '
        'cmdPLst_001
        '
        Me.cmdPLst_001.BackColor = System.Drawing.SystemColors.Control
        Me.cmdPLst_001.DisabledPicture = CType(resources.GetObject("cmdPLst_001.DisabledPicture"), System.Drawing.Image)
        Me.cmdPLst_001.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdPLst_001.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdPLst_001.Location = New System.Drawing.Point(288, 35)
        Me.cmdPLst_001.Name = "cmdPLst_001"
        Me.cmdPLst_001.Picture = CType(resources.GetObject("cmdPLst_001.Picture"), System.Drawing.Image)
        Me.cmdPLst_001.Size = New System.Drawing.Size(24, 22)
        Me.cmdPLst_001.TabIndex = 17
        Me.cmdPLst_001.Text = "..."
        Me.cmdPLst_001.UseVisualStyleBackColor = False
        '
        'txNmRel
        '
        Me.txNmRel.Enabled = False
        Me.txNmRel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txNmRel.Location = New System.Drawing.Point(8, 36)
        Me.txNmRel.MaxLength = 30
        Me.txNmRel.Name = "txNmRel"
        Me.txNmRel.Size = New System.Drawing.Size(277, 20)
        Me.txNmRel.TabIndex = 14
        Me.txNmRel.TabStop = False
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.BackColor = System.Drawing.SystemColors.Control
        Me.Label24.BackStyle = VBLibrary.VB6BackStyleConstants.vbTransparent
        Me.Label24.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label24.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label24.Location = New System.Drawing.Point(5, 20)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(140, 13)
        Me.Label24.TabIndex = 15
        Me.Label24.Text = "Escolha o Modelo Desejado"
        '
        'txeCompet
        '
        Me.txeCompet.AllowPromptAsInput = False
        Me.txeCompet.ClipMode = VBLibrary.MSMask.ClipModeConstants.mskExcludeLiterals
        Me.txeCompet.CutCopyMaskFormat = System.Windows.Forms.MaskFormat.ExcludePromptAndLiterals
        Me.txeCompet.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txeCompet.HidePromptOnLeave = True
        Me.txeCompet.Location = New System.Drawing.Point(12, 108)
        Me.txeCompet.Name = "txeCompet"
        Me.txeCompet.ResetOnPrompt = False
        Me.txeCompet.ResetOnSpace = False
        Me.txeCompet.Size = New System.Drawing.Size(70, 20)
        Me.txeCompet.TabIndex = 0
        Me.txeCompet.TextMaskFormat = System.Windows.Forms.MaskFormat.IncludePromptAndLiterals
        '
        'Frame2
        '
        Me.Frame2.BackColor = System.Drawing.SystemColors.Control
        Me.Frame2.Controls.Add(Me.chkColunar)
        Me.Frame2.Controls.Add(Me.opRel_002)
        Me.Frame2.Controls.Add(Me.opRel_001)
        Me.Frame2.Controls.Add(Me.opRel_000)
        Me.Frame2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Frame2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame2.Location = New System.Drawing.Point(8, 136)
        Me.Frame2.Name = "Frame2"
        Me.Frame2.Size = New System.Drawing.Size(133, 93)
        Me.Frame2.TabIndex = 9
        Me.Frame2.TabStop = False
        Me.Frame2.Text = "Opções"
        '
        'chkColunar
        '
        Me.chkColunar.BackColor = System.Drawing.SystemColors.Control
        Me.chkColunar.Enabled = False
        Me.chkColunar.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkColunar.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkColunar.Location = New System.Drawing.Point(25, 36)
        Me.chkColunar.Name = "chkColunar"
        Me.chkColunar.Size = New System.Drawing.Size(104, 17)
        Me.chkColunar.TabIndex = 24
        Me.chkColunar.Text = "Opção Colunar"
        Me.chkColunar.UseVisualStyleBackColor = False
        '
        'opRel_002
        '
        Me.opRel_002.BackColor = System.Drawing.SystemColors.Control
        Me.opRel_002.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.opRel_002.ForeColor = System.Drawing.SystemColors.ControlText
        Me.opRel_002.Location = New System.Drawing.Point(9, 72)
        Me.opRel_002.Name = "opRel_002"
        Me.opRel_002.Size = New System.Drawing.Size(115, 17)
        Me.opRel_002.TabIndex = 12
        Me.opRel_002.TabStop = True
        Me.opRel_002.Text = "Exportação"
        Me.opRel_002.UseVisualStyleBackColor = False
        '
        'opRel_001
        '
        Me.opRel_001.BackColor = System.Drawing.SystemColors.Control
        Me.opRel_001.Checked = True
        Me.opRel_001.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.opRel_001.ForeColor = System.Drawing.SystemColors.ControlText
        Me.opRel_001.Location = New System.Drawing.Point(9, 55)
        Me.opRel_001.Name = "opRel_001"
        Me.opRel_001.Size = New System.Drawing.Size(119, 17)
        Me.opRel_001.TabIndex = 11
        Me.opRel_001.TabStop = True
        Me.opRel_001.Text = "Relatório Sintético"
        Me.opRel_001.UseVisualStyleBackColor = False
        '
        'opRel_000
        '
        Me.opRel_000.BackColor = System.Drawing.SystemColors.Control
        Me.opRel_000.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.opRel_000.ForeColor = System.Drawing.SystemColors.ControlText
        Me.opRel_000.Location = New System.Drawing.Point(9, 20)
        Me.opRel_000.Name = "opRel_000"
        Me.opRel_000.Size = New System.Drawing.Size(119, 16)
        Me.opRel_000.TabIndex = 10
        Me.opRel_000.TabStop = True
        Me.opRel_000.Text = "Relatório Analítico"
        Me.opRel_000.UseVisualStyleBackColor = False
        '
        'frExp
        '
        Me.frExp.BackColor = System.Drawing.SystemColors.Control
        Me.frExp.Controls.Add(Me.cbFormatoExp)
        Me.frExp.Controls.Add(Me.txSep)
        Me.frExp.Controls.Add(Me.Label1)
        Me.frExp.Controls.Add(Me.Label2)
        Me.frExp.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.frExp.ForeColor = System.Drawing.SystemColors.ControlText
        Me.frExp.Location = New System.Drawing.Point(8, 236)
        Me.frExp.Name = "frExp"
        Me.frExp.Size = New System.Drawing.Size(461, 77)
        Me.frExp.TabIndex = 4
        Me.frExp.TabStop = False
        Me.frExp.Text = "Formatos para Exportação"
        '
        'cbFormatoExp
        '
        Me.cbFormatoExp.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbFormatoExp.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbFormatoExp.Location = New System.Drawing.Point(12, 20)
        Me.cbFormatoExp.Name = "cbFormatoExp"
        Me.cbFormatoExp.Size = New System.Drawing.Size(437, 21)
        Me.cbFormatoExp.Style = VBLibrary.VBRUN.ComboBoxConstants.vbComboDropdownList
        Me.cbFormatoExp.TabIndex = 6
        '
        'txSep
        '
        Me.txSep.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txSep.Location = New System.Drawing.Point(113, 48)
        Me.txSep.MaxLength = 1
        Me.txSep.Name = "txSep"
        Me.txSep.Size = New System.Drawing.Size(33, 20)
        Me.txSep.TabIndex = 5
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.SystemColors.Control
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(9, 52)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(99, 13)
        Me.Label1.TabIndex = 8
        Me.Label1.Text = "Caracter Separador"
        '
        'Label2
        '
        Me.Label2.Appearance = VBLibrary.VB6AppearanceConstants.vbFlat
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.SystemColors.Window
        Me.Label2.BackStyle = VBLibrary.VB6BackStyleConstants.vbTransparent
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.Blue
        Me.Label2.Location = New System.Drawing.Point(152, 52)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(102, 13)
        Me.Label2.TabIndex = 7
        Me.Label2.Text = "(Somente formato 5)"
        '
        'CMDialog1_old
        '
        Me.CMDialog1_old.ColorDialog = Nothing
        Me.CMDialog1_old.FontDialog = Nothing
        Me.CMDialog1_old.FontSize = 8.0!
        Me.CMDialog1_old.Name = "CMDialog1"
        Me.CMDialog1_old.Name6 = "CMDialog1"
        Me.CMDialog1_old.OpenFileDialog = Nothing
        Me.CMDialog1_old.ParentForm = Me
        Me.CMDialog1_old.PrintDialog = Nothing
        Me.CMDialog1_old.SaveFileDialog = Nothing
        '
        'txTpPlano
        '
        Me.txTpPlano.Enabled = False
        Me.txTpPlano.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txTpPlano.Location = New System.Drawing.Point(88, 108)
        Me.txTpPlano.Name = "txTpPlano"
        Me.txTpPlano.Size = New System.Drawing.Size(354, 20)
        Me.txTpPlano.TabIndex = 2
        Me.txTpPlano.TabStop = False
        Me.txTpPlano.Text = " "
        '
        'CRTBAR1
        '
        Me.CRTBAR1.Align = VBLibrary.VBRUN.AlignConstants.vbAlignTop
        Me.CRTBAR1.BackColor = System.Drawing.SystemColors.Control
        Me.CRTBAR1.Dock = System.Windows.Forms.DockStyle.Top
        Me.CRTBAR1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CRTBAR1.Location = New System.Drawing.Point(0, 45)
        Me.CRTBAR1.Name = "CRTBAR1"
        Me.CRTBAR1.Size = New System.Drawing.Size(478, 39)
        Me.CRTBAR1.TabIndex = 22
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.BackColor = System.Drawing.SystemColors.Control
        Me.Label6.BackStyle = VBLibrary.VB6BackStyleConstants.vbTransparent
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label6.Location = New System.Drawing.Point(85, 92)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(85, 13)
        Me.Label6.TabIndex = 3
        Me.Label6.Text = "Plano de Contas"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.BackColor = System.Drawing.SystemColors.Control
        Me.Label4.BackStyle = VBLibrary.VB6BackStyleConstants.vbTransparent
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label4.Location = New System.Drawing.Point(9, 92)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(69, 13)
        Me.Label4.TabIndex = 1
        Me.Label4.Text = "Competência"
        '
        'f77ContabilizacaoImprime
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.AutoSize = True
        Me.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.BorderStyle = VBLibrary.VBRUN.FormBorderStyleConstants.vbFixedSingle
        Me.ClientSize = New System.Drawing.Size(478, 579)
        Me.Controls.Add(Me.CRTBAR1)
        Me.Controls.Add(Me.Picture1)
        Me.Controls.Add(Me.SSTab1)
        Me.Controls.Add(Me.chkRatProjAtividade)
        Me.Controls.Add(Me.cmdPLst_000)
        Me.Controls.Add(Me.PL1)
        Me.Controls.Add(Me.Frame3)
        Me.Controls.Add(Me.txeCompet)
        Me.Controls.Add(Me.Frame2)
        Me.Controls.Add(Me.frExp)
        Me.Controls.Add(Me.txTpPlano)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label4)
        Me.HelpContextID = 120304000
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Location = New System.Drawing.Point(42, 69)
        Me.MaxButton = False
        Me.MDIChild = True
        Me.Name = "f77ContabilizacaoImprime"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Contabilização"
        CType(Me.SSTab1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SSTab1.ResumeLayout(False)
        Me.SSTab1_TabPage0.ResumeLayout(False)
        Me.Frame4.ResumeLayout(False)
        Me.SSTab1_TabPage1.ResumeLayout(False)
        Me.SSTab1_TabPage2.ResumeLayout(False)
        Me.SSTab1_TabPage3.ResumeLayout(False)
        CType(Me.Picture1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Picture1.ResumeLayout(False)
        Me.Picture1.PerformLayout()
        CType(Me.PL1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Frame3.ResumeLayout(False)
        Me.Frame3.PerformLayout()
        Me.Frame2.ResumeLayout(False)
        Me.frExp.ResumeLayout(False)
        Me.frExp.PerformLayout()
        CType(Me.CRTBAR1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
#End Region 
End Class
