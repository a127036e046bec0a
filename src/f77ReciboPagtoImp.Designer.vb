<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Friend Class f77ReciboPagtoImp
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		MyBase.New()
		InitializeComponents()
	End Sub
	<System.Diagnostics.DebuggerNonUserCode()> Protected Overrides Sub InitializeComponents()
		MyBase.ObjectIsInitializing = True
		InitializeComponent()
		cmdPLst = New VBLibrary.VB6ControlArray(Of VBLibrary.VB6CommandButton)(New VBLibrary.VB6CommandButton() {cmdPLst_006, cmdPLst_003, cmdPLst_001})
		optOpc = New VBLibrary.VB6ControlArray(Of VBLibrary.VB6OptionButton)(New VBLibrary.VB6OptionButton() {optOpc_005, optOpc_003, optOpc_001, optOpc_000})
		MyBase.ObjectIsInitializing = False
	End Sub
	'Form overrides dispose to clean up the component list.
	<System.Diagnostics.DebuggerNonUserCode()> Protected Overrides Sub Dispose(ByVal disposing As Boolean)
		Try
			If disposing AndAlso components IsNot Nothing Then
				components.Dispose()
			End If
		Finally
			MyBase.Dispose(disposing)
		End Try
	End Sub
	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer
	Public cmdPLst As VBLibrary.VB6ControlArray(Of VBLibrary.VB6CommandButton)
	Public optOpc As VBLibrary.VB6ControlArray(Of VBLibrary.VB6OptionButton)
    Public WithEvents txCodGRPS As VBLibrary.VB6TextBox
    Public WithEvents cmdPLst_003 As VBLibrary.VB6CommandButton
    Public WithEvents Picture1 As VBLibrary.VB6PictureBox
    Public WithEvents Label12 As VBLibrary.VB6Label
    Public WithEvents Label11 As VBLibrary.VB6Label
    Public WithEvents CRMATR1 As CRSelMat80.CRMATR
    Public WithEvents PL1 As CRPLst80.PL
    Public WithEvents Frame3 As VBLibrary.VB6Frame
    Public WithEvents txMens1 As VBLibrary.VB6TextBox
    Public WithEvents txMens2 As VBLibrary.VB6TextBox
    Public WithEvents Frame1 As VBLibrary.VB6Frame
    Public WithEvents cmdPLst_001 As VBLibrary.VB6CommandButton
    Public WithEvents txNmRel As VBLibrary.VB6TextBox
    Public WithEvents Label24 As VBLibrary.VB6Label
    Public WithEvents Frame2 As VBLibrary.VB6Frame
    Public WithEvents optOpc_005 As VBLibrary.VB6OptionButton
    Public WithEvents optOpc_003 As VBLibrary.VB6OptionButton
    Public WithEvents optOpc_001 As VBLibrary.VB6OptionButton
    Public WithEvents optOpc_000 As VBLibrary.VB6OptionButton
    Public WithEvents cbFilial As VBLibrary.VB6ComboBox
    Public WithEvents CRTBAR1 As CRToolBar80.CRTBAR
    Public WithEvents lblLotGPS As VBLibrary.VB6Label
    Public WithEvents lblGPS As VBLibrary.VB6Label
    Public WithEvents Label1 As VBLibrary.VB6Label
    Public WithEvents Label7 As VBLibrary.VB6Label
    Public WithEvents txCodGRPS2 As VBLibrary.VB6TextBox
    Public WithEvents cmdPLst_006 As VBLibrary.VB6CommandButton
    Public WithEvents lblLotGPS2 As VBLibrary.VB6Label
    Public WithEvents lblGPS2 As VBLibrary.VB6Label
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container()
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(f77ReciboPagtoImp))
		Me.txCodGRPS = New VBLibrary.VB6TextBox()
		Me.cmdPLst_003 = New VBLibrary.VB6CommandButton()
		Me.Picture1 = New VBLibrary.VB6PictureBox()
		Me.Label11 = New VBLibrary.VB6Label()
		Me.Label12 = New VBLibrary.VB6Label()
		Me.CRMATR1 = New CRSelMat80.CRMATR()
		Me.PL1 = New CRPLst80.PL()
		Me.Frame3 = New VBLibrary.VB6Frame()
		Me.txMens1 = New VBLibrary.VB6TextBox()
		Me.txMens2 = New VBLibrary.VB6TextBox()
		Me.Frame1 = New VBLibrary.VB6Frame()
		Me.cmdPLst_001 = New VBLibrary.VB6CommandButton()
		Me.txNmRel = New VBLibrary.VB6TextBox()
		Me.Label24 = New VBLibrary.VB6Label()
		Me.Frame2 = New VBLibrary.VB6Frame()
		Me.optOpc_005 = New VBLibrary.VB6OptionButton()
		Me.optOpc_003 = New VBLibrary.VB6OptionButton()
		Me.optOpc_001 = New VBLibrary.VB6OptionButton()
		Me.optOpc_000 = New VBLibrary.VB6OptionButton()
		Me.cbFilial = New VBLibrary.VB6ComboBox()
		Me.CRTBAR1 = New CRToolBar80.CRTBAR()
		Me.lblLotGPS = New VBLibrary.VB6Label()
		Me.lblGPS = New VBLibrary.VB6Label()
		Me.Label1 = New VBLibrary.VB6Label()
		Me.Label7 = New VBLibrary.VB6Label()
		Me.txCodGRPS2 = New VBLibrary.VB6TextBox()
		Me.cmdPLst_006 = New VBLibrary.VB6CommandButton()
		Me.lblLotGPS2 = New VBLibrary.VB6Label()
		Me.lblGPS2 = New VBLibrary.VB6Label()
		CType(Me.Picture1, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.Picture1, System.Windows.Forms.Control).SuspendLayout()
		CType(Me.CRMATR1, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.PL1, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.Frame3, System.Windows.Forms.Control).SuspendLayout()
		CType(Me.Frame1, System.Windows.Forms.Control).SuspendLayout()
		CType(Me.Frame2, System.Windows.Forms.Control).SuspendLayout()
		CType(Me.CRTBAR1, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.SuspendLayout()
		'
		'txCodGRPS
		'
		CType(Me.txCodGRPS, System.Windows.Forms.Control).Enabled = False
		CType(Me.txCodGRPS, System.Windows.Forms.Control).Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		CType(Me.txCodGRPS, System.Windows.Forms.Control).Location = New System.Drawing.Point(91, 208)
		Me.txCodGRPS.Name = "txCodGRPS"
		CType(Me.txCodGRPS, System.Windows.Forms.Control).Size = New System.Drawing.Size(57, 20)
		CType(Me.txCodGRPS, System.Windows.Forms.Control).TabIndex = 19
		CType(Me.txCodGRPS, System.Windows.Forms.Control).TabStop = False
		Me.txCodGRPS.Text = " "
		'
		'cmdPLst_003
		'
		Me.cmdPLst_003.BackColor = System.Drawing.SystemColors.Control
		Me.cmdPLst_003.DisabledPicture = CType(resources.GetObject("cmdPLst_003.DisabledPicture"), System.Drawing.Image)
		CType(Me.cmdPLst_003, System.Windows.Forms.Control).Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		CType(Me.cmdPLst_003, System.Windows.Forms.Control).ForeColor = System.Drawing.SystemColors.ControlText
		CType(Me.cmdPLst_003, System.Windows.Forms.Control).Location = New System.Drawing.Point(151, 207)
		Me.cmdPLst_003.Name = "cmdPLst_003"
		Me.cmdPLst_003.Picture = CType(resources.GetObject("cmdPLst_003.Picture"), System.Drawing.Image)
		CType(Me.cmdPLst_003, System.Windows.Forms.Control).Size = New System.Drawing.Size(24, 22)
		CType(Me.cmdPLst_003, System.Windows.Forms.Control).TabIndex = 18
		CType(Me.cmdPLst_003, System.Windows.Forms.ButtonBase).Text = "..."
		CType(Me.cmdPLst_003, System.Windows.Forms.ButtonBase).UseVisualStyleBackColor = False
		'
		'Picture1
		'
		Me.Picture1.BackColor = System.Drawing.SystemColors.Window
		Me.Picture1.BorderStyle = VBLibrary.VB6BorderStyleConstants.vbFixedSingle
		CType(Me.Picture1, System.Windows.Forms.Control).Controls.Add(Me.Label11)
		CType(Me.Picture1, System.Windows.Forms.Control).Controls.Add(Me.Label12)
		CType(Me.Picture1, System.Windows.Forms.Control).Dock = System.Windows.Forms.DockStyle.Top
		Me.Picture1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Picture1.ForeColor = System.Drawing.SystemColors.ControlText
		CType(Me.Picture1, System.Windows.Forms.Control).Location = New System.Drawing.Point(0, 0)
		Me.Picture1.Name = "Picture1"
		CType(Me.Picture1, System.Windows.Forms.Control).Size = New System.Drawing.Size(471, 49)
		CType(Me.Picture1, System.Windows.Forms.Control).TabIndex = 14
		'
		'Label11
		'
		Me.Label11.AutoSize = True
		Me.Label11.BackColor = System.Drawing.SystemColors.Control
		Me.Label11.BackStyle = VBLibrary.VB6BackStyleConstants.vbTransparent
		CType(Me.Label11, System.Windows.Forms.Control).Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		CType(Me.Label11, System.Windows.Forms.Control).ForeColor = System.Drawing.SystemColors.ControlText
		CType(Me.Label11, System.Windows.Forms.Control).Location = New System.Drawing.Point(8, 4)
		Me.Label11.Name = "Label11"
		CType(Me.Label11, System.Windows.Forms.Control).Size = New System.Drawing.Size(64, 13)
		CType(Me.Label11, System.Windows.Forms.Control).TabIndex = 15
		CType(Me.Label11, System.Windows.Forms.Label).Text = "Impressão"
		'
		'Label12
		'
		Me.Label12.AutoSize = True
		Me.Label12.BackColor = System.Drawing.SystemColors.Control
		Me.Label12.BackStyle = VBLibrary.VB6BackStyleConstants.vbTransparent
		CType(Me.Label12, System.Windows.Forms.Control).Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		CType(Me.Label12, System.Windows.Forms.Control).ForeColor = System.Drawing.SystemColors.ControlText
		CType(Me.Label12, System.Windows.Forms.Control).Location = New System.Drawing.Point(20, 24)
		Me.Label12.Name = "Label12"
		CType(Me.Label12, System.Windows.Forms.Control).Size = New System.Drawing.Size(373, 13)
		CType(Me.Label12, System.Windows.Forms.Control).TabIndex = 16
		CType(Me.Label12, System.Windows.Forms.Label).Text = "Emissão dos Recibos de Pagamento Rateio referentes à folha de pagamento."
		'
		'CRMATR1
		'
		CType(Me.CRMATR1, VBLibrary.VB6UserControl).BackColor = System.Drawing.SystemColors.Control
		CType(Me.CRMATR1, VBLibrary.VB6UserControl).BackStyle = VBLibrary.VB6BackStyleConstants.vbTransparent
		CType(Me.CRMATR1, VBLibrary.VB6UserControl).Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		CType(Me.CRMATR1, System.Windows.Forms.Control).Location = New System.Drawing.Point(8, 92)
		CType(Me.CRMATR1, System.Windows.Forms.Control).MaximumSize = New System.Drawing.Size(694, 98)
		CType(Me.CRMATR1, System.Windows.Forms.Control).MinimumSize = New System.Drawing.Size(414, 76)
		CType(Me.CRMATR1, VBLibrary.VB6UserControl).Name = "CRMATR1"
		CType(Me.CRMATR1, VBLibrary.VB6UserControl).ScaleMode = VBLibrary.VBRUN.ScaleModeConstants.vbPixels
		CType(Me.CRMATR1, System.Windows.Forms.Control).Size = New System.Drawing.Size(454, 76)
		CType(Me.CRMATR1, System.Windows.Forms.Control).TabIndex = 13
		'
		'PL1
		'
		CType(Me.PL1, VBLibrary.VB6UserControl).BackColor = System.Drawing.SystemColors.Control
		CType(Me.PL1, VBLibrary.VB6UserControl).Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		CType(Me.PL1, VBLibrary.VB6UserControl).InvisibleAtRuntime = True
		CType(Me.PL1, VBLibrary.VB6UserControl).KeyPreview = True
		CType(Me.PL1, System.Windows.Forms.Control).Location = New System.Drawing.Point(0, 184)
		CType(Me.PL1, VBLibrary.VB6UserControl).Name = "PL1"
		CType(Me.PL1, System.Windows.Forms.Control).Size = New System.Drawing.Size(22, 22)
		CType(Me.PL1, System.Windows.Forms.Control).TabIndex = 20
		'
		'Frame3
		'
		CType(Me.Frame3, System.Windows.Forms.Control).BackColor = System.Drawing.SystemColors.Control
		CType(Me.Frame3, System.Windows.Forms.Control).Controls.Add(Me.txMens1)
		CType(Me.Frame3, System.Windows.Forms.Control).Controls.Add(Me.txMens2)
		CType(Me.Frame3, System.Windows.Forms.Control).Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		CType(Me.Frame3, System.Windows.Forms.Control).ForeColor = System.Drawing.SystemColors.ControlText
		CType(Me.Frame3, System.Windows.Forms.Control).Location = New System.Drawing.Point(8, 331)
		Me.Frame3.Name = "Frame3"
		CType(Me.Frame3, System.Windows.Forms.Control).Size = New System.Drawing.Size(313, 69)
		CType(Me.Frame3, System.Windows.Forms.Control).TabIndex = 9
		CType(Me.Frame3, System.Windows.Forms.GroupBox).TabStop = False
		CType(Me.Frame3, System.Windows.Forms.GroupBox).Text = "Mensagens"
		'
		'txMens1
		'
		CType(Me.txMens1, System.Windows.Forms.Control).Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		CType(Me.txMens1, System.Windows.Forms.Control).Location = New System.Drawing.Point(12, 16)
		Me.txMens1.Name = "txMens1"
		CType(Me.txMens1, System.Windows.Forms.Control).Size = New System.Drawing.Size(289, 20)
		CType(Me.txMens1, System.Windows.Forms.Control).TabIndex = 11
		'
		'txMens2
		'
		CType(Me.txMens2, System.Windows.Forms.Control).Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		CType(Me.txMens2, System.Windows.Forms.Control).Location = New System.Drawing.Point(12, 40)
		Me.txMens2.Name = "txMens2"
		CType(Me.txMens2, System.Windows.Forms.Control).Size = New System.Drawing.Size(289, 20)
		CType(Me.txMens2, System.Windows.Forms.Control).TabIndex = 10
		'
		'Frame1
		'
		CType(Me.Frame1, System.Windows.Forms.Control).BackColor = System.Drawing.SystemColors.Control
		CType(Me.Frame1, System.Windows.Forms.Control).Controls.Add(Me.cmdPLst_001)
		CType(Me.Frame1, System.Windows.Forms.Control).Controls.Add(Me.txNmRel)
		CType(Me.Frame1, System.Windows.Forms.Control).Controls.Add(Me.Label24)
		CType(Me.Frame1, System.Windows.Forms.Control).Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		CType(Me.Frame1, System.Windows.Forms.Control).ForeColor = System.Drawing.SystemColors.ControlText
		CType(Me.Frame1, System.Windows.Forms.Control).Location = New System.Drawing.Point(8, 267)
		Me.Frame1.Name = "Frame1"
		CType(Me.Frame1, System.Windows.Forms.Control).Size = New System.Drawing.Size(313, 61)
		CType(Me.Frame1, System.Windows.Forms.Control).TabIndex = 6
		CType(Me.Frame1, System.Windows.Forms.GroupBox).TabStop = False
		CType(Me.Frame1, System.Windows.Forms.GroupBox).Text = "Modelos de Recibos de Pagamento"
		'
		'cmdPLst_001
		'
		Me.cmdPLst_001.BackColor = System.Drawing.SystemColors.Control
		CType(Me.cmdPLst_001, System.Windows.Forms.Control).Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		CType(Me.cmdPLst_001, System.Windows.Forms.Control).ForeColor = System.Drawing.SystemColors.ControlText
		CType(Me.cmdPLst_001, System.Windows.Forms.Control).Location = New System.Drawing.Point(280, 31)
		Me.cmdPLst_001.Name = "cmdPLst_001"
		Me.cmdPLst_001.Picture = CType(resources.GetObject("cmdPLst_001.Picture"), System.Drawing.Image)
		CType(Me.cmdPLst_001, System.Windows.Forms.Control).Size = New System.Drawing.Size(24, 22)
		CType(Me.cmdPLst_001, System.Windows.Forms.Control).TabIndex = 12
		CType(Me.cmdPLst_001, System.Windows.Forms.ButtonBase).Text = "..."
		CType(Me.cmdPLst_001, System.Windows.Forms.ButtonBase).UseVisualStyleBackColor = False
		'
		'txNmRel
		'
		CType(Me.txNmRel, System.Windows.Forms.Control).Enabled = False
		CType(Me.txNmRel, System.Windows.Forms.Control).Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		CType(Me.txNmRel, System.Windows.Forms.Control).Location = New System.Drawing.Point(12, 32)
		CType(Me.txNmRel, System.Windows.Forms.TextBoxBase).MaxLength = 30
		Me.txNmRel.Name = "txNmRel"
		CType(Me.txNmRel, System.Windows.Forms.Control).Size = New System.Drawing.Size(265, 20)
		CType(Me.txNmRel, System.Windows.Forms.Control).TabIndex = 7
		CType(Me.txNmRel, System.Windows.Forms.Control).TabStop = False
		'
		'Label24
		'
		Me.Label24.AutoSize = True
		Me.Label24.BackColor = System.Drawing.SystemColors.Control
		Me.Label24.BackStyle = VBLibrary.VB6BackStyleConstants.vbTransparent
		CType(Me.Label24, System.Windows.Forms.Control).Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		CType(Me.Label24, System.Windows.Forms.Control).ForeColor = System.Drawing.SystemColors.ControlText
		CType(Me.Label24, System.Windows.Forms.Control).Location = New System.Drawing.Point(9, 16)
		Me.Label24.Name = "Label24"
		CType(Me.Label24, System.Windows.Forms.Control).Size = New System.Drawing.Size(140, 13)
		CType(Me.Label24, System.Windows.Forms.Control).TabIndex = 8
		CType(Me.Label24, System.Windows.Forms.Label).Text = "Escolha o Modelo Desejado"
		'
		'Frame2
		'
		CType(Me.Frame2, System.Windows.Forms.Control).BackColor = System.Drawing.SystemColors.Control
		CType(Me.Frame2, System.Windows.Forms.Control).Controls.Add(Me.optOpc_005)
		CType(Me.Frame2, System.Windows.Forms.Control).Controls.Add(Me.optOpc_003)
		CType(Me.Frame2, System.Windows.Forms.Control).Controls.Add(Me.optOpc_001)
		CType(Me.Frame2, System.Windows.Forms.Control).Controls.Add(Me.optOpc_000)
		CType(Me.Frame2, System.Windows.Forms.Control).Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		CType(Me.Frame2, System.Windows.Forms.Control).ForeColor = System.Drawing.SystemColors.ControlText
		CType(Me.Frame2, System.Windows.Forms.Control).Location = New System.Drawing.Point(328, 267)
		Me.Frame2.Name = "Frame2"
		CType(Me.Frame2, System.Windows.Forms.Control).Size = New System.Drawing.Size(133, 133)
		CType(Me.Frame2, System.Windows.Forms.Control).TabIndex = 2
		CType(Me.Frame2, System.Windows.Forms.GroupBox).TabStop = False
		CType(Me.Frame2, System.Windows.Forms.GroupBox).Text = "Opções"
		'
		'optOpc_005
		'
		Me.optOpc_005.BackColor = System.Drawing.SystemColors.Control
		CType(Me.optOpc_005, System.Windows.Forms.Control).Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		CType(Me.optOpc_005, System.Windows.Forms.Control).ForeColor = System.Drawing.SystemColors.ControlText
		CType(Me.optOpc_005, System.Windows.Forms.Control).Location = New System.Drawing.Point(12, 76)
		Me.optOpc_005.Name = "optOpc_005"
		CType(Me.optOpc_005, System.Windows.Forms.Control).Size = New System.Drawing.Size(116, 17)
		CType(Me.optOpc_005, System.Windows.Forms.Control).TabIndex = 22
		CType(Me.optOpc_005, System.Windows.Forms.RadioButton).TabStop = True
		CType(Me.optOpc_005, System.Windows.Forms.ButtonBase).Text = "GPS Específica"
		CType(Me.optOpc_005, System.Windows.Forms.ButtonBase).UseVisualStyleBackColor = False
		'
		'optOpc_003
		'
		Me.optOpc_003.BackColor = System.Drawing.SystemColors.Control
		CType(Me.optOpc_003, System.Windows.Forms.Control).Enabled = False
		CType(Me.optOpc_003, System.Windows.Forms.Control).Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		CType(Me.optOpc_003, System.Windows.Forms.Control).ForeColor = System.Drawing.SystemColors.ControlText
		CType(Me.optOpc_003, System.Windows.Forms.Control).Location = New System.Drawing.Point(12, 100)
		Me.optOpc_003.Name = "optOpc_003"
		CType(Me.optOpc_003, System.Windows.Forms.Control).Size = New System.Drawing.Size(102, 17)
		CType(Me.optOpc_003, System.Windows.Forms.Control).TabIndex = 5
		CType(Me.optOpc_003, System.Windows.Forms.RadioButton).TabStop = True
		CType(Me.optOpc_003, System.Windows.Forms.ButtonBase).Text = "Colaborador"
		CType(Me.optOpc_003, System.Windows.Forms.ButtonBase).UseVisualStyleBackColor = False
		'
		'optOpc_001
		'
		Me.optOpc_001.BackColor = System.Drawing.SystemColors.Control
		CType(Me.optOpc_001, System.Windows.Forms.Control).Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		CType(Me.optOpc_001, System.Windows.Forms.Control).ForeColor = System.Drawing.SystemColors.ControlText
		CType(Me.optOpc_001, System.Windows.Forms.Control).Location = New System.Drawing.Point(12, 52)
		Me.optOpc_001.Name = "optOpc_001"
		CType(Me.optOpc_001, System.Windows.Forms.Control).Size = New System.Drawing.Size(115, 17)
		CType(Me.optOpc_001, System.Windows.Forms.Control).TabIndex = 4
		CType(Me.optOpc_001, System.Windows.Forms.RadioButton).TabStop = True
		CType(Me.optOpc_001, System.Windows.Forms.ButtonBase).Text = "Filial Específica"
		CType(Me.optOpc_001, System.Windows.Forms.ButtonBase).UseVisualStyleBackColor = False
		'
		'optOpc_000
		'
		Me.optOpc_000.BackColor = System.Drawing.SystemColors.Control
		CType(Me.optOpc_000, System.Windows.Forms.RadioButton).Checked = True
		CType(Me.optOpc_000, System.Windows.Forms.Control).Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		CType(Me.optOpc_000, System.Windows.Forms.Control).ForeColor = System.Drawing.SystemColors.ControlText
		CType(Me.optOpc_000, System.Windows.Forms.Control).Location = New System.Drawing.Point(12, 28)
		Me.optOpc_000.Name = "optOpc_000"
		CType(Me.optOpc_000, System.Windows.Forms.Control).Size = New System.Drawing.Size(99, 17)
		CType(Me.optOpc_000, System.Windows.Forms.Control).TabIndex = 3
		CType(Me.optOpc_000, System.Windows.Forms.RadioButton).TabStop = True
		CType(Me.optOpc_000, System.Windows.Forms.ButtonBase).Text = "Empresa"
		CType(Me.optOpc_000, System.Windows.Forms.ButtonBase).UseVisualStyleBackColor = False
		'
		'cbFilial
		'
		CType(Me.cbFilial, System.Windows.Forms.ComboBox).DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		CType(Me.cbFilial, System.Windows.Forms.Control).Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		CType(Me.cbFilial, System.Windows.Forms.Control).Location = New System.Drawing.Point(79, 176)
		Me.cbFilial.Name = "cbFilial"
		CType(Me.cbFilial, System.Windows.Forms.Control).Size = New System.Drawing.Size(382, 21)
		Me.cbFilial.Style = VBLibrary.VBRUN.ComboBoxConstants.vbComboDropdownList
		CType(Me.cbFilial, System.Windows.Forms.Control).TabIndex = 0
		'
		'CRTBAR1
		'
		CType(Me.CRTBAR1, VBLibrary.VB6UserControl).Align = VBLibrary.VBRUN.AlignConstants.vbAlignTop
		CType(Me.CRTBAR1, VBLibrary.VB6UserControl).BackColor = System.Drawing.SystemColors.Control
		CType(Me.CRTBAR1, System.Windows.Forms.Control).Dock = System.Windows.Forms.DockStyle.Top
		CType(Me.CRTBAR1, VBLibrary.VB6UserControl).Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		CType(Me.CRTBAR1, System.Windows.Forms.Control).Location = New System.Drawing.Point(0, 49)
		CType(Me.CRTBAR1, VBLibrary.VB6UserControl).Name = "CRTBAR1"
		CType(Me.CRTBAR1, System.Windows.Forms.Control).Size = New System.Drawing.Size(471, 39)
		CType(Me.CRTBAR1, System.Windows.Forms.Control).TabIndex = 23
		'
		'lblLotGPS
		'
		Me.lblLotGPS.AutoSize = True
		Me.lblLotGPS.BackColor = System.Drawing.SystemColors.Control
		Me.lblLotGPS.BackStyle = VBLibrary.VB6BackStyleConstants.vbTransparent
		CType(Me.lblLotGPS, System.Windows.Forms.Control).Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		CType(Me.lblLotGPS, System.Windows.Forms.Control).ForeColor = System.Drawing.SystemColors.ControlText
		CType(Me.lblLotGPS, System.Windows.Forms.Control).Location = New System.Drawing.Point(56, 211)
		Me.lblLotGPS.Name = "lblLotGPS"
		CType(Me.lblLotGPS, System.Windows.Forms.Control).Size = New System.Drawing.Size(29, 13)
		CType(Me.lblLotGPS, System.Windows.Forms.Control).TabIndex = 21
		CType(Me.lblLotGPS, System.Windows.Forms.Label).Text = "GPS"
		CType(Me.lblLotGPS, System.Windows.Forms.Label).TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'lblGPS
		'
		Me.lblGPS.BackColor = System.Drawing.SystemColors.Control
		Me.lblGPS.BorderStyle = VBLibrary.VB6BorderStyleConstants.vbFixedSingle
		CType(Me.lblGPS, System.Windows.Forms.Control).Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		CType(Me.lblGPS, System.Windows.Forms.Control).ForeColor = System.Drawing.Color.Blue
		CType(Me.lblGPS, System.Windows.Forms.Control).Location = New System.Drawing.Point(180, 209)
		Me.lblGPS.Name = "lblGPS"
		CType(Me.lblGPS, System.Windows.Forms.Control).Size = New System.Drawing.Size(281, 18)
		CType(Me.lblGPS, System.Windows.Forms.Control).TabIndex = 20
		CType(Me.lblGPS, System.Windows.Forms.Label).Text = "GRPS"
		'
		'Label1
		'
		Me.Label1.AutoSize = True
		Me.Label1.BackColor = System.Drawing.SystemColors.Control
		Me.Label1.BackStyle = VBLibrary.VB6BackStyleConstants.vbTransparent
		CType(Me.Label1, System.Windows.Forms.Control).Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		CType(Me.Label1, System.Windows.Forms.Control).ForeColor = System.Drawing.SystemColors.ControlText
		CType(Me.Label1, System.Windows.Forms.Control).Location = New System.Drawing.Point(44, 179)
		Me.Label1.Name = "Label1"
		CType(Me.Label1, System.Windows.Forms.Control).Size = New System.Drawing.Size(27, 13)
		CType(Me.Label1, System.Windows.Forms.Control).TabIndex = 17
		CType(Me.Label1, System.Windows.Forms.Label).Text = "Filial"
		'
		'Label7
		'
		Me.Label7.AutoSize = True
		Me.Label7.BackColor = System.Drawing.SystemColors.Control
		Me.Label7.BackStyle = VBLibrary.VB6BackStyleConstants.vbTransparent
		CType(Me.Label7, System.Windows.Forms.Control).Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		CType(Me.Label7, System.Windows.Forms.Control).ForeColor = System.Drawing.SystemColors.ControlText
		CType(Me.Label7, System.Windows.Forms.Control).Location = New System.Drawing.Point(12, 120)
		Me.Label7.Name = "Label7"
		CType(Me.Label7, System.Windows.Forms.Control).Size = New System.Drawing.Size(27, 13)
		CType(Me.Label7, System.Windows.Forms.Control).TabIndex = 1
		CType(Me.Label7, System.Windows.Forms.Label).Text = "Filial"
		'
		'txCodGRPS2
		'
		CType(Me.txCodGRPS2, System.Windows.Forms.Control).Enabled = False
		CType(Me.txCodGRPS2, System.Windows.Forms.Control).Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		CType(Me.txCodGRPS2, System.Windows.Forms.Control).Location = New System.Drawing.Point(91, 234)
		Me.txCodGRPS2.Name = "txCodGRPS2"
		CType(Me.txCodGRPS2, System.Windows.Forms.Control).Size = New System.Drawing.Size(57, 20)
		CType(Me.txCodGRPS2, System.Windows.Forms.Control).TabIndex = 25
		CType(Me.txCodGRPS2, System.Windows.Forms.Control).TabStop = False
		Me.txCodGRPS2.Text = " "
		'
		'cmdPLst_006
		'
		Me.cmdPLst_006.BackColor = System.Drawing.SystemColors.Control
		Me.cmdPLst_006.DisabledPicture = CType(resources.GetObject("cmdPLst_006.DisabledPicture"), System.Drawing.Image)
		CType(Me.cmdPLst_006, System.Windows.Forms.Control).Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		CType(Me.cmdPLst_006, System.Windows.Forms.Control).ForeColor = System.Drawing.SystemColors.ControlText
		CType(Me.cmdPLst_006, System.Windows.Forms.Control).Location = New System.Drawing.Point(151, 233)
		Me.cmdPLst_006.Name = "cmdPLst_006"
		Me.cmdPLst_006.Picture = CType(resources.GetObject("cmdPLst_006.Picture"), System.Drawing.Image)
		CType(Me.cmdPLst_006, System.Windows.Forms.Control).Size = New System.Drawing.Size(24, 22)
		CType(Me.cmdPLst_006, System.Windows.Forms.Control).TabIndex = 24
		CType(Me.cmdPLst_006, System.Windows.Forms.ButtonBase).Text = "..."
		CType(Me.cmdPLst_006, System.Windows.Forms.ButtonBase).UseVisualStyleBackColor = False
		'
		'lblLotGPS2
		'
		Me.lblLotGPS2.AutoSize = True
		Me.lblLotGPS2.BackColor = System.Drawing.SystemColors.Control
		Me.lblLotGPS2.BackStyle = VBLibrary.VB6BackStyleConstants.vbTransparent
		CType(Me.lblLotGPS2, System.Windows.Forms.Control).Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		CType(Me.lblLotGPS2, System.Windows.Forms.Control).ForeColor = System.Drawing.SystemColors.ControlText
		CType(Me.lblLotGPS2, System.Windows.Forms.Control).Location = New System.Drawing.Point(56, 237)
		Me.lblLotGPS2.Name = "lblLotGPS2"
		CType(Me.lblLotGPS2, System.Windows.Forms.Control).Size = New System.Drawing.Size(29, 13)
		CType(Me.lblLotGPS2, System.Windows.Forms.Control).TabIndex = 27
		CType(Me.lblLotGPS2, System.Windows.Forms.Label).Text = "GPS"
		CType(Me.lblLotGPS2, System.Windows.Forms.Label).TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'lblGPS2
		'
		Me.lblGPS2.BackColor = System.Drawing.SystemColors.Control
		Me.lblGPS2.BorderStyle = VBLibrary.VB6BorderStyleConstants.vbFixedSingle
		CType(Me.lblGPS2, System.Windows.Forms.Control).Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		CType(Me.lblGPS2, System.Windows.Forms.Control).ForeColor = System.Drawing.Color.Blue
		CType(Me.lblGPS2, System.Windows.Forms.Control).Location = New System.Drawing.Point(180, 235)
		Me.lblGPS2.Name = "lblGPS2"
		CType(Me.lblGPS2, System.Windows.Forms.Control).Size = New System.Drawing.Size(281, 18)
		CType(Me.lblGPS2, System.Windows.Forms.Control).TabIndex = 26
		CType(Me.lblGPS2, System.Windows.Forms.Label).Text = "GRPS"
		'
		'f77ReciboPagtoImp
		'
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
		CType(Me, System.Windows.Forms.Form).AutoSize = True
		Me.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
		Me.BorderStyle = VBLibrary.VBRUN.FormBorderStyleConstants.vbFixedSingle
		Me.ClientSize = New System.Drawing.Size(471, 412)
		Me.Controls.Add(Me.txCodGRPS2)
		Me.Controls.Add(Me.cmdPLst_006)
		Me.Controls.Add(Me.lblLotGPS2)
		Me.Controls.Add(Me.lblGPS2)
		Me.Controls.Add(Me.CRTBAR1)
		Me.Controls.Add(Me.Picture1)
		Me.Controls.Add(Me.txCodGRPS)
		Me.Controls.Add(Me.cmdPLst_003)
		Me.Controls.Add(Me.CRMATR1)
		Me.Controls.Add(Me.PL1)
		Me.Controls.Add(Me.Frame3)
		Me.Controls.Add(Me.Frame1)
		Me.Controls.Add(Me.Frame2)
		Me.Controls.Add(Me.cbFilial)
		Me.Controls.Add(Me.lblLotGPS)
		Me.Controls.Add(Me.lblGPS)
		Me.Controls.Add(Me.Label1)
		Me.Controls.Add(Me.Label7)
		Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
		Me.Location = New System.Drawing.Point(146, 72)
		Me.MaxButton = False
		Me.MDIChild = True
		Me.MinButton = False
		Me.MinimizeBox = False
		Me.Name = "f77ReciboPagtoImp"
		Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
		Me.Text = "Emissão Recibos de Pagamento - Rateio"
		CType(Me.Picture1, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.Picture1, System.Windows.Forms.Control).ResumeLayout(False)
		CType(Me.Picture1, System.Windows.Forms.Control).PerformLayout()
		CType(Me.CRMATR1, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.PL1, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.Frame3, System.Windows.Forms.Control).ResumeLayout(False)
		CType(Me.Frame3, System.Windows.Forms.Control).PerformLayout()
		CType(Me.Frame1, System.Windows.Forms.Control).ResumeLayout(False)
		CType(Me.Frame1, System.Windows.Forms.Control).PerformLayout()
		CType(Me.Frame2, System.Windows.Forms.Control).ResumeLayout(False)
		CType(Me.CRTBAR1, System.ComponentModel.ISupportInitialize).EndInit()
		Me.ResumeLayout(False)
		Me.PerformLayout()
	End Sub
#End Region 
End Class
