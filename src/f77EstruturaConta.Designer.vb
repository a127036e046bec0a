Imports VBLibrary

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class f77EstruturaConta
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		MyBase.New()
		'This call is required by the Windows Form Designer.
		InitializeComponents()
		AddHandler CRTBAR1.Clicado, AddressOf CRTBAR1_Clicado
	End Sub
	<System.Diagnostics.DebuggerNonUserCode()> Protected Overrides Sub InitializeComponents()
		MyBase.ObjectIsInitializing = True
		InitializeComponent()
		opNatureza = New VB6ControlArray(Of VB6OptionButton)(New VB6OptionButton() {opNatureza_000, opNatureza_001})
		cmdPLst = New VB6ControlArray(Of VB6CommandButton)(New VB6CommandButton() {cmdPLst_000})
		MyBase.ObjectIsInitializing = False
	End Sub
	'Form overrides dispose to clean up the component list.
	<System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		Try
			If Disposing AndAlso components IsNot Nothing Then
				components.Dispose()
			End If
		Finally
			MyBase.Dispose(Disposing)
		End Try
	End Sub
	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer
	Public opNatureza As VB6ControlArray(Of VB6OptionButton)
	Public cmdPLst As VB6ControlArray(Of VB6CommandButton)
	Public WithEvents cmdCtaDet As VB6CommandButton
	Public WithEvents frEdicao As VB6Frame
	Public WithEvents Frame3 As VB6Frame
	Public WithEvents chkNaoPartManad As VB6CheckBox
	Public WithEvents cbCaractOrganiz As VB6ComboBox
	Public WithEvents Frame2 As VB6Frame
	Public WithEvents ckIdCaracFuncTipoSalar As VB6CheckBox
	Public WithEvents ckIdCaracFuncTipoPessoa As VB6CheckBox
	Public WithEvents ckIdCaracFuncCodReceb As VB6CheckBox
	Public WithEvents ckIdCaracFuncCodMaoObra As VB6CheckBox
	Public WithEvents Frame1 As VB6Frame
	Public WithEvents opNatureza_000 As VB6OptionButton
	Public WithEvents opNatureza_001 As VB6OptionButton
	Public WithEvents txDenominacao As VB6TextBox
	Public WithEvents txCodContaEstrutMestra As VB6MaskEdBox
	Public WithEvents Label3 As VB6Label
	Public WithEvents Label2 As VB6Label
	Public WithEvents Label4 As VB6Label
	Public WithEvents Picture1 As VB6PictureBox
	Public WithEvents Label11 As VB6Label
	Public WithEvents Label12 As VB6Label
	Public WithEvents PL1 As CRPLst80.PL
	Public WithEvents cmdPLst_000 As VB6CommandButton
	Public WithEvents txCodPlanoContas As VB6TextBox
	Public WithEvents LWConta As VB6TreeView
	Public WithEvents CRTBAR1 As CRToolBar80.CRTBAR
	Public WithEvents lblPlano As VB6Label
	Public WithEvents Label1 As VB6Label
    Friend WithEvents CrMsgAviso1 As CRMsgAviso80.CRMsgAviso
    'OBSERVAÇÃO: o procedimento a seguir é exigido pelo Windows Form Designer
    'Pode ser modificado usando o Windows Form Designer.  
    'Não o modifique usando o editor de códigos.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(f77EstruturaConta))
        Me.cmdCtaDet = New VB6CommandButton
        Me.frEdicao = New VB6Frame
        Me.Frame3 = New VB6Frame
        Me.chkNaoPartManad = New VB6CheckBox
        Me.cbCaractOrganiz = New VB6ComboBox
        Me.Frame2 = New VB6Frame
        Me.ckIdCaracFuncTipoSalar = New VB6CheckBox
        Me.ckIdCaracFuncTipoPessoa = New VB6CheckBox
        Me.ckIdCaracFuncCodReceb = New VB6CheckBox
        Me.ckIdCaracFuncCodMaoObra = New VB6CheckBox
        Me.Frame1 = New VB6Frame
        Me.opNatureza_000 = New VB6OptionButton
        Me.opNatureza_001 = New VB6OptionButton
        Me.txDenominacao = New VB6TextBox
        Me.txCodContaEstrutMestra = New VB6MaskEdBox
        Me.Label3 = New VB6Label
        Me.Label2 = New VB6Label
        Me.Label4 = New VB6Label
        Me.Picture1 = New VB6PictureBox
        Me.Label11 = New VB6Label
        Me.Label12 = New VB6Label
        Me.PL1 = New CRPLst80.PL
        Me.cmdPLst_000 = New VB6CommandButton
        Me.txCodPlanoContas = New VB6TextBox
        Me.LWConta = New VB6TreeView
        Me.CRTBAR1 = New CRToolBar80.CRTBAR
        Me.lblPlano = New VB6Label
        Me.Label1 = New VB6Label
        Me.CrMsgAviso1 = New CRMsgAviso80.CRMsgAviso(Me.components)
        Me.frEdicao.SuspendLayout()
        Me.Frame3.SuspendLayout()
        Me.Frame2.SuspendLayout()
        Me.Frame1.SuspendLayout()
        CType(Me.Picture1, ComponentModel.ISupportInitialize).BeginInit()
        Me.Picture1.SuspendLayout()
        CType(Me.PL1, ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CRTBAR1, ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'cmdCtaDet
        '
        Me.cmdCtaDet.BackColor = System.Drawing.SystemColors.Control
        Me.cmdCtaDet.Enabled = False
        Me.cmdCtaDet.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCtaDet.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdCtaDet.Location = New System.Drawing.Point(501, 564)
        Me.cmdCtaDet.Name = "cmdCtaDet"
        Me.cmdCtaDet.Size = New System.Drawing.Size(185, 22)
        Me.cmdCtaDet.TabIndex = 24
        Me.cmdCtaDet.Text = "Con&ta Contábil"
        Me.cmdCtaDet.UseVisualStyleBackColor = False
        '
        'frEdicao
        '
        Me.frEdicao.BackColor = System.Drawing.SystemColors.Control
        Me.frEdicao.Controls.Add(Me.Frame3)
        Me.frEdicao.Controls.Add(Me.cbCaractOrganiz)
        Me.frEdicao.Controls.Add(Me.Frame2)
        Me.frEdicao.Controls.Add(Me.Frame1)
        Me.frEdicao.Controls.Add(Me.txDenominacao)
        Me.frEdicao.Controls.Add(Me.txCodContaEstrutMestra)
        Me.frEdicao.Controls.Add(Me.Label3)
        Me.frEdicao.Controls.Add(Me.Label2)
        Me.frEdicao.Controls.Add(Me.Label4)
        Me.frEdicao.Enabled = False
        Me.frEdicao.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.frEdicao.ForeColor = System.Drawing.SystemColors.ControlText
        Me.frEdicao.Location = New System.Drawing.Point(8, 376)
        Me.frEdicao.Name = "frEdicao"
        Me.frEdicao.Size = New System.Drawing.Size(677, 181)
        Me.frEdicao.TabIndex = 9
        Me.frEdicao.TabStop = False
        Me.frEdicao.Text = "..."
        '
        'Frame3
        '
        Me.Frame3.BackColor = System.Drawing.SystemColors.Control
        Me.Frame3.Controls.Add(Me.chkNaoPartManad)
        Me.Frame3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Frame3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame3.Location = New System.Drawing.Point(500, 56)
        Me.Frame3.Name = "Frame3"
        Me.Frame3.Size = New System.Drawing.Size(161, 33)
        Me.Frame3.TabIndex = 25
        Me.Frame3.TabStop = False
        '
        'chkNaoPartManad
        '
        Me.chkNaoPartManad.BackColor = System.Drawing.SystemColors.Control
        Me.chkNaoPartManad.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkNaoPartManad.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkNaoPartManad.Location = New System.Drawing.Point(12, 12)
        Me.chkNaoPartManad.Name = "chkNaoPartManad"
        Me.chkNaoPartManad.Size = New System.Drawing.Size(144, 17)
        Me.chkNaoPartManad.TabIndex = 26
        Me.chkNaoPartManad.Text = "Não Participa MANAD"
        Me.ToolTip1.SetToolTip(Me.chkNaoPartManad, "Se assinalado, esta conta não participa da demonstração contábil do MANAD.")
        Me.chkNaoPartManad.UseVisualStyleBackColor = False
        '
        'cbCaractOrganiz
        '
        Me.cbCaractOrganiz.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbCaractOrganiz.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbCaractOrganiz.Location = New System.Drawing.Point(12, 148)
        Me.cbCaractOrganiz.Name = "cbCaractOrganiz"
        Me.cbCaractOrganiz.Size = New System.Drawing.Size(655, 21)
        Me.cbCaractOrganiz.Style = VBRUN.ComboBoxConstants.vbComboDropdownList
        Me.cbCaractOrganiz.TabIndex = 22
        '
        'Frame2
        '
        Me.Frame2.BackColor = System.Drawing.SystemColors.Control
        Me.Frame2.Controls.Add(Me.ckIdCaracFuncTipoSalar)
        Me.Frame2.Controls.Add(Me.ckIdCaracFuncTipoPessoa)
        Me.Frame2.Controls.Add(Me.ckIdCaracFuncCodReceb)
        Me.Frame2.Controls.Add(Me.ckIdCaracFuncCodMaoObra)
        Me.Frame2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Frame2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame2.Location = New System.Drawing.Point(12, 56)
        Me.Frame2.Name = "Frame2"
        Me.Frame2.Size = New System.Drawing.Size(325, 69)
        Me.Frame2.TabIndex = 17
        Me.Frame2.TabStop = False
        Me.Frame2.Text = "Indicação de Quebra do Código Contábil Exportado"
        '
        'ckIdCaracFuncTipoSalar
        '
        Me.ckIdCaracFuncTipoSalar.BackColor = System.Drawing.SystemColors.Control
        Me.ckIdCaracFuncTipoSalar.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ckIdCaracFuncTipoSalar.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ckIdCaracFuncTipoSalar.Location = New System.Drawing.Point(12, 20)
        Me.ckIdCaracFuncTipoSalar.Name = "ckIdCaracFuncTipoSalar"
        Me.ckIdCaracFuncTipoSalar.Size = New System.Drawing.Size(123, 17)
        Me.ckIdCaracFuncTipoSalar.TabIndex = 21
        Me.ckIdCaracFuncTipoSalar.Text = "Tipo de Salário"
        Me.ckIdCaracFuncTipoSalar.UseVisualStyleBackColor = False
        '
        'ckIdCaracFuncTipoPessoa
        '
        Me.ckIdCaracFuncTipoPessoa.BackColor = System.Drawing.SystemColors.Control
        Me.ckIdCaracFuncTipoPessoa.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ckIdCaracFuncTipoPessoa.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ckIdCaracFuncTipoPessoa.Location = New System.Drawing.Point(12, 44)
        Me.ckIdCaracFuncTipoPessoa.Name = "ckIdCaracFuncTipoPessoa"
        Me.ckIdCaracFuncTipoPessoa.Size = New System.Drawing.Size(127, 17)
        Me.ckIdCaracFuncTipoPessoa.TabIndex = 20
        Me.ckIdCaracFuncTipoPessoa.Text = "Tipo de Pessoa"
        Me.ckIdCaracFuncTipoPessoa.UseVisualStyleBackColor = False
        '
        'ckIdCaracFuncCodReceb
        '
        Me.ckIdCaracFuncCodReceb.BackColor = System.Drawing.SystemColors.Control
        Me.ckIdCaracFuncCodReceb.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ckIdCaracFuncCodReceb.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ckIdCaracFuncCodReceb.Location = New System.Drawing.Point(152, 20)
        Me.ckIdCaracFuncCodReceb.Name = "ckIdCaracFuncCodReceb"
        Me.ckIdCaracFuncCodReceb.Size = New System.Drawing.Size(167, 21)
        Me.ckIdCaracFuncCodReceb.TabIndex = 19
        Me.ckIdCaracFuncCodReceb.Text = "Código de Recebimento"
        Me.ckIdCaracFuncCodReceb.UseVisualStyleBackColor = False
        '
        'ckIdCaracFuncCodMaoObra
        '
        Me.ckIdCaracFuncCodMaoObra.BackColor = System.Drawing.SystemColors.Control
        Me.ckIdCaracFuncCodMaoObra.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ckIdCaracFuncCodMaoObra.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ckIdCaracFuncCodMaoObra.Location = New System.Drawing.Point(152, 44)
        Me.ckIdCaracFuncCodMaoObra.Name = "ckIdCaracFuncCodMaoObra"
        Me.ckIdCaracFuncCodMaoObra.Size = New System.Drawing.Size(167, 17)
        Me.ckIdCaracFuncCodMaoObra.TabIndex = 18
        Me.ckIdCaracFuncCodMaoObra.Text = "Código de Mão de Obra"
        Me.ckIdCaracFuncCodMaoObra.UseVisualStyleBackColor = False
        '
        'Frame1
        '
        Me.Frame1.BackColor = System.Drawing.SystemColors.Control
        Me.Frame1.Controls.Add(Me.opNatureza_000)
        Me.Frame1.Controls.Add(Me.opNatureza_001)
        Me.Frame1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Frame1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame1.Location = New System.Drawing.Point(348, 56)
        Me.Frame1.Name = "Frame1"
        Me.Frame1.Size = New System.Drawing.Size(109, 69)
        Me.Frame1.TabIndex = 14
        Me.Frame1.TabStop = False
        Me.Frame1.Text = "Natureza"
        '
        'opNatureza_000
        '
        Me.opNatureza_000.BackColor = System.Drawing.SystemColors.Control
        Me.opNatureza_000.Checked = True
        Me.opNatureza_000.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.opNatureza_000.ForeColor = System.Drawing.SystemColors.ControlText
        Me.opNatureza_000.Location = New System.Drawing.Point(12, 20)
        Me.opNatureza_000.Name = "opNatureza_000"
        Me.opNatureza_000.Size = New System.Drawing.Size(82, 17)
        Me.opNatureza_000.TabIndex = 16
        Me.opNatureza_000.TabStop = True
        Me.opNatureza_000.Text = "Débito"
        Me.opNatureza_000.UseVisualStyleBackColor = False
        '
        'opNatureza_001
        '
        Me.opNatureza_001.BackColor = System.Drawing.SystemColors.Control
        Me.opNatureza_001.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.opNatureza_001.ForeColor = System.Drawing.SystemColors.ControlText
        Me.opNatureza_001.Location = New System.Drawing.Point(12, 42)
        Me.opNatureza_001.Name = "opNatureza_001"
        Me.opNatureza_001.Size = New System.Drawing.Size(82, 17)
        Me.opNatureza_001.TabIndex = 15
        Me.opNatureza_001.TabStop = True
        Me.opNatureza_001.Text = "Crédito"
        Me.opNatureza_001.UseVisualStyleBackColor = False
        '
        'txDenominacao
        '
        Me.txDenominacao.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txDenominacao.Location = New System.Drawing.Point(196, 32)
        Me.txDenominacao.MaxLength = 60
        Me.txDenominacao.Name = "txDenominacao"
        Me.txDenominacao.Size = New System.Drawing.Size(465, 20)
        Me.txDenominacao.TabIndex = 11
        Me.txDenominacao.Text = " "
        '
        'txCodContaEstrutMestra
        '
        Me.txCodContaEstrutMestra.ClipMode = MSMask.ClipModeConstants.mskExcludeLiterals
        Me.txCodContaEstrutMestra.CutCopyMaskFormat = System.Windows.Forms.MaskFormat.ExcludePromptAndLiterals
        Me.txCodContaEstrutMestra.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txCodContaEstrutMestra.HidePromptOnLeave = True
        Me.txCodContaEstrutMestra.Location = New System.Drawing.Point(12, 32)
        Me.txCodContaEstrutMestra.Name = "txCodContaEstrutMestra"
        Me.txCodContaEstrutMestra.ResetOnPrompt = False
        Me.txCodContaEstrutMestra.ResetOnSpace = False
        Me.txCodContaEstrutMestra.Size = New System.Drawing.Size(161, 20)
        Me.txCodContaEstrutMestra.TabIndex = 10
        Me.txCodContaEstrutMestra.TextMaskFormat = System.Windows.Forms.MaskFormat.ExcludePromptAndLiterals
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.SystemColors.Control
        Me.Label3.BackStyle = VB6BackStyleConstants.vbTransparent
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label3.Location = New System.Drawing.Point(9, 132)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(283, 13)
        Me.Label3.TabIndex = 23
        Me.Label3.Text = "Abrangência Organizacional do Código Contábil Exportado"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.SystemColors.Control
        Me.Label2.BackStyle = VB6BackStyleConstants.vbTransparent
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2.Location = New System.Drawing.Point(9, 16)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(70, 13)
        Me.Label2.TabIndex = 13
        Me.Label2.Text = "Conta Mestra"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.BackColor = System.Drawing.SystemColors.Control
        Me.Label4.BackStyle = VB6BackStyleConstants.vbTransparent
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label4.Location = New System.Drawing.Point(193, 16)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(73, 13)
        Me.Label4.TabIndex = 12
        Me.Label4.Text = "Denominação"
        '
        'Picture1
        '
        Me.Picture1.BackColor = System.Drawing.SystemColors.Window
        Me.Picture1.BorderStyle = VB6BorderStyleConstants.vbBSSingle
        Me.Picture1.Controls.Add(Me.Label11)
        Me.Picture1.Controls.Add(Me.Label12)
        Me.Picture1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Picture1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Picture1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Picture1.Location = New System.Drawing.Point(0, 0)
        Me.Picture1.Name = "Picture1"
        Me.Picture1.Size = New System.Drawing.Size(694, 49)
        Me.Picture1.TabIndex = 5
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.BackColor = System.Drawing.SystemColors.Control
        Me.Label11.BackStyle = VB6BackStyleConstants.vbTransparent
        Me.Label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label11.Location = New System.Drawing.Point(8, 4)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(163, 13)
        Me.Label11.TabIndex = 7
        Me.Label11.Text = "Estrutura da Contabilização"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.BackColor = System.Drawing.SystemColors.Control
        Me.Label12.BackStyle = VB6BackStyleConstants.vbTransparent
        Me.Label12.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label12.Location = New System.Drawing.Point(20, 24)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(197, 13)
        Me.Label12.TabIndex = 6
        Me.Label12.Text = "Cadastro da estrutura de contabilização."
        '
        'PL1
        '
        Me.PL1.BackColor = System.Drawing.SystemColors.Control
        Me.PL1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PL1.InvisibleAtRuntime = True
        Me.PL1.KeyPreview = True
        Me.PL1.Location = New System.Drawing.Point(612, 96)
        Me.PL1.Name = "PL1"
        Me.PL1.Size = New System.Drawing.Size(22, 22)
        Me.PL1.TabIndex = 25
        '
        'cmdPLst_000
        '
        Me.cmdPLst_000.BackColor = System.Drawing.SystemColors.Control
        Me.cmdPLst_000.DisabledPicture = CType(resources.GetObject("cmdPLst_000.DisabledPicture"), System.Drawing.Image)
        Me.cmdPLst_000.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdPLst_000.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdPLst_000.Location = New System.Drawing.Point(180, 91)
        Me.cmdPLst_000.Name = "cmdPLst_000"
        Me.cmdPLst_000.Size = New System.Drawing.Size(24, 22)
        Me.cmdPLst_000.Style = VBRUN.ButtonConstants.vbButtonGraphical
        Me.cmdPLst_000.TabIndex = 2
        Me.cmdPLst_000.Text = "..."
        Me.cmdPLst_000.UseVisualStyleBackColor = False
        '
        'txCodPlanoContas
        '
        Me.txCodPlanoContas.Enabled = False
        Me.txCodPlanoContas.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txCodPlanoContas.Location = New System.Drawing.Point(96, 92)
        Me.txCodPlanoContas.MaxLength = 17
        Me.txCodPlanoContas.Name = "txCodPlanoContas"
        Me.txCodPlanoContas.Size = New System.Drawing.Size(81, 20)
        Me.txCodPlanoContas.TabIndex = 1
        Me.txCodPlanoContas.TabStop = False
        Me.txCodPlanoContas.Text = " "
        '
        'LWConta
        '
        Me.LWConta.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LWConta.Indent = 38
        Me.LWConta.LabelEdit = MSComctlLib.LabelEditConstants.tvwAutomatic
        Me.LWConta.Location = New System.Drawing.Point(8, 116)
        Me.LWConta.Name = "LWConta"
        Me.LWConta.ShowRootLines = False
        Me.LWConta.Size = New System.Drawing.Size(673, 253)
        Me.LWConta.TabIndex = 4
        '
        'CRTBAR1
        '
        Me.CRTBAR1.Align = VBRUN.AlignConstants.vbAlignTop
        Me.CRTBAR1.BackColor = System.Drawing.SystemColors.Control
        Me.CRTBAR1.Dock = System.Windows.Forms.DockStyle.Top
        Me.CRTBAR1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CRTBAR1.Location = New System.Drawing.Point(0, 49)
        Me.CRTBAR1.Name = "CRTBAR1"
        Me.CRTBAR1.Size = New System.Drawing.Size(694, 39)
        Me.CRTBAR1.TabIndex = 8
        '
        'lblPlano
        '
        Me.lblPlano.BackColor = System.Drawing.SystemColors.Control
        Me.lblPlano.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPlano.ForeColor = System.Drawing.Color.Blue
        Me.lblPlano.Location = New System.Drawing.Point(208, 96)
        Me.lblPlano.Name = "lblPlano"
        Me.lblPlano.Size = New System.Drawing.Size(465, 13)
        Me.lblPlano.TabIndex = 3
        Me.lblPlano.Text = "Plano"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.SystemColors.Control
        Me.Label1.BackStyle = VB6BackStyleConstants.vbTransparent
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(8, 94)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(85, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Plano de Contas"
        '
        'CrMsgAviso1
        '
        Me.CrMsgAviso1.BackColor = System.Drawing.Color.WhiteSmoke
        Me.CrMsgAviso1.Location = New System.Drawing.Point(32, 565)
        Me.CrMsgAviso1.Name = "CrMsgAviso1"
        Me.CrMsgAviso1.Size = New System.Drawing.Size(20, 20)
        Me.CrMsgAviso1.TabIndex = 26
        '
        'f77EstruturaConta
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.AutoSize = True
        Me.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.BorderStyle = VBRUN.FormBorderStyleConstants.vbFixedSingle
        Me.ClientSize = New System.Drawing.Size(694, 592)
        Me.Controls.Add(Me.CrMsgAviso1)
        Me.Controls.Add(Me.CRTBAR1)
        Me.Controls.Add(Me.Picture1)
        Me.Controls.Add(Me.cmdCtaDet)
        Me.Controls.Add(Me.frEdicao)
        Me.Controls.Add(Me.PL1)
        Me.Controls.Add(Me.cmdPLst_000)
        Me.Controls.Add(Me.txCodPlanoContas)
        Me.Controls.Add(Me.LWConta)
        Me.Controls.Add(Me.lblPlano)
        Me.Controls.Add(Me.Label1)
        Me.HelpContextID = 120301000
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Location = New System.Drawing.Point(25, 69)
        Me.MaxButton = False
        Me.MDIChild = True
        Me.Name = "f77EstruturaConta"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Tag = "6524000"
        Me.Text = "Estrutura da Contabilização"
        Me.frEdicao.ResumeLayout(False)
        Me.frEdicao.PerformLayout()
        Me.Frame3.ResumeLayout(False)
        Me.Frame2.ResumeLayout(False)
        Me.Frame1.ResumeLayout(False)
        CType(Me.Picture1, ComponentModel.ISupportInitialize).EndInit()
        Me.Picture1.ResumeLayout(False)
        Me.Picture1.PerformLayout()
        CType(Me.PL1, ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CRTBAR1, ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
#End Region
End Class
