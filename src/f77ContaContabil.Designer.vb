<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class f77ContaContabil
#Region "Windows Form Designer generated code "
    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        MyBase.New()
        'This call is required by the Windows Form Designer.
        InitializeComponents()
    End Sub
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub InitializeComponents()
        MyBase.ObjectIsInitializing = True
        InitializeComponent()
        cmdPLst = New VBLibrary.VB6ControlArray(Of VBLibrary.VB6CommandButton)(New VBLibrary.VB6CommandButton() {cmdPLst_007, cmdPLst_006, cmdPLst_005, cmdPLst_004, cmdPLst_003, cmdPLst_002, cmdPLst_001, cmdPLst_000})
        MyBase.ObjectIsInitializing = False
    End Sub
    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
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
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(f77ContaContabil))
        Me.txeCodContabilExportado = New VBLibrary.VB6MaskEdBox()
        Me.txCodContabilManad = New VBLibrary.VB6TextBox()
        Me.Picture1 = New VBLibrary.VB6PictureBox()
        Me.Label4 = New VBLibrary.VB6Label()
        Me.Label14 = New VBLibrary.VB6Label()
        Me.txContaOrcam = New VBLibrary.VB6TextBox()
        Me.cmdPLst_007 = New VBLibrary.VB6CommandButton()
        Me.cmdPLst_006 = New VBLibrary.VB6CommandButton()
        Me.PL1 = New CRPLst80.PL()
        Me.frChvAcesso = New VBLibrary.VB6Frame()
        Me.cmdPLst_005 = New VBLibrary.VB6CommandButton()
        Me.cmdPLst_004 = New VBLibrary.VB6CommandButton()
        Me.cmdPLst_003 = New VBLibrary.VB6CommandButton()
        Me.cmdPLst_002 = New VBLibrary.VB6CommandButton()
        Me.cmdPLst_001 = New VBLibrary.VB6CommandButton()
        Me.cmdPLst_000 = New VBLibrary.VB6CommandButton()
        Me.txCaracOrgFilial = New VBLibrary.VB6TextBox()
        Me.txCaracOrgCentroCusto = New VBLibrary.VB6TextBox()
        Me.txCaracFuncCodReceb = New VBLibrary.VB6TextBox()
        Me.txCaracFuncTipoPessoa = New VBLibrary.VB6TextBox()
        Me.txCaracFuncCodMaoObra = New VBLibrary.VB6TextBox()
        Me.txCaracFuncTipoSalar = New VBLibrary.VB6TextBox()
        Me.Label3 = New VBLibrary.VB6Label()
        Me.lblCentroCusto = New VBLibrary.VB6Label()
        Me.Label6 = New VBLibrary.VB6Label()
        Me.Label7 = New VBLibrary.VB6Label()
        Me.Label8 = New VBLibrary.VB6Label()
        Me.Label9 = New VBLibrary.VB6Label()
        Me.txCodComplHistorico = New VBLibrary.VB6TextBox()
        Me.txCodHistorico = New VBLibrary.VB6TextBox()
        Me.txCodContaEstrutMestra = New VBLibrary.VB6TextBox()
        Me.txCodPlanoContas = New VBLibrary.VB6TextBox()
        Me.LWConta = New VBLibrary.VB6TreeView()
        Me.CRTBAR1 = New CRToolBar80.CRTBAR()
        Me.txeCodContaEstrutDetalhe = New VBLibrary.VB6MaskEdBox()
        Me.Label15 = New VBLibrary.VB6Label()
        Me.Label5 = New VBLibrary.VB6Label()
        Me.lbContaOrcam = New VBLibrary.VB6Label()
        Me.lbDenominacao = New VBLibrary.VB6Label()
        Me.lblPlano = New VBLibrary.VB6Label()
        Me.lblCmplHist = New VBLibrary.VB6Label()
        Me.lblHist = New VBLibrary.VB6Label()
        Me.Label13 = New VBLibrary.VB6Label()
        Me.Label12 = New VBLibrary.VB6Label()
        Me.Label11 = New VBLibrary.VB6Label()
        Me.Label10 = New VBLibrary.VB6Label()
        Me.Label2 = New VBLibrary.VB6Label()
        Me.Label1 = New VBLibrary.VB6Label()
        Me.VB6Label1 = New VBLibrary.VB6Label()
        Me.txtCodTerceiro = New VBLibrary.VB6TextBox()
        Me.txtCodTipoLancamento = New VBLibrary.VB6TextBox()
        Me.VB6Label2 = New VBLibrary.VB6Label()
        CType(Me.Picture1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Picture1.SuspendLayout()
        CType(Me.PL1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.frChvAcesso.SuspendLayout()
        CType(Me.CRTBAR1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'txeCodContabilExportado
        '
        Me.txeCodContabilExportado.ClipMode = VBLibrary.MSMask.ClipModeConstants.mskExcludeLiterals
        Me.txeCodContabilExportado.CutCopyMaskFormat = System.Windows.Forms.MaskFormat.ExcludePromptAndLiterals
        Me.txeCodContabilExportado.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txeCodContabilExportado.HidePromptOnLeave = True
        Me.txeCodContabilExportado.Location = New System.Drawing.Point(628, 320)
        Me.txeCodContabilExportado.Name = "txeCodContabilExportado"
        Me.txeCodContabilExportado.ResetOnPrompt = False
        Me.txeCodContabilExportado.ResetOnSpace = False
        Me.txeCodContabilExportado.Size = New System.Drawing.Size(133, 20)
        Me.txeCodContabilExportado.TabIndex = 30
        Me.txeCodContabilExportado.TextMaskFormat = System.Windows.Forms.MaskFormat.ExcludePromptAndLiterals
        '
        'txCodContabilManad
        '
        Me.txCodContabilManad.Enabled = False
        Me.txCodContabilManad.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txCodContabilManad.Location = New System.Drawing.Point(488, 366)
        Me.txCodContabilManad.MaxLength = 17
        Me.txCodContabilManad.Name = "txCodContabilManad"
        Me.txCodContabilManad.Size = New System.Drawing.Size(133, 20)
        Me.txCodContabilManad.TabIndex = 32
        '
        'Picture1
        '
        Me.Picture1.BackColor = System.Drawing.SystemColors.Window
        Me.Picture1.BorderStyle = VBLibrary.VB6BorderStyleConstants.VB6FixedSingle
        Me.Picture1.Controls.Add(Me.Label4)
        Me.Picture1.Controls.Add(Me.Label14)
        Me.Picture1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Picture1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Picture1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Picture1.Location = New System.Drawing.Point(0, 0)
        Me.Picture1.Name = "Picture1"
        Me.Picture1.Size = New System.Drawing.Size(895, 49)
        Me.Picture1.TabIndex = 39
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.BackColor = System.Drawing.SystemColors.Control
        Me.Label4.BackStyle = VBLibrary.VB6BackStyleConstants.VB6Transparent
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label4.Location = New System.Drawing.Point(8, 4)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(106, 13)
        Me.Label4.TabIndex = 40
        Me.Label4.Text = "Contas Contábeis"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.BackColor = System.Drawing.SystemColors.Control
        Me.Label14.BackStyle = VBLibrary.VB6BackStyleConstants.VB6Transparent
        Me.Label14.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label14.Location = New System.Drawing.Point(20, 24)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(151, 13)
        Me.Label14.TabIndex = 41
        Me.Label14.Text = "Cadastro de contas contábeis."
        '
        'txContaOrcam
        '
        Me.txContaOrcam.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txContaOrcam.Location = New System.Drawing.Point(768, 320)
        Me.txContaOrcam.MaxLength = 17
        Me.txContaOrcam.Name = "txContaOrcam"
        Me.txContaOrcam.Size = New System.Drawing.Size(121, 20)
        Me.txContaOrcam.TabIndex = 31
        '
        'cmdPLst_007
        '
        Me.cmdPLst_007.BackColor = System.Drawing.SystemColors.Control
        Me.cmdPLst_007.DisabledPicture = CType(resources.GetObject("cmdPLst_007.DisabledPicture"), System.Drawing.Image)
        Me.cmdPLst_007.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdPLst_007.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdPLst_007.Location = New System.Drawing.Point(557, 451)
        Me.cmdPLst_007.Name = "cmdPLst_007"
        Me.cmdPLst_007.Picture = CType(resources.GetObject("cmdPLst_007.Picture"), System.Drawing.Image)
        Me.cmdPLst_007.Size = New System.Drawing.Size(24, 22)
        Me.cmdPLst_007.TabIndex = 34
        Me.cmdPLst_007.Text = "..."
        Me.cmdPLst_007.UseVisualStyleBackColor = False
        '
        'cmdPLst_006
        '
        Me.cmdPLst_006.BackColor = System.Drawing.SystemColors.Control
        Me.cmdPLst_006.DisabledPicture = CType(resources.GetObject("cmdPLst_006.DisabledPicture"), System.Drawing.Image)
        Me.cmdPLst_006.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdPLst_006.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdPLst_006.Location = New System.Drawing.Point(557, 407)
        Me.cmdPLst_006.Name = "cmdPLst_006"
        Me.cmdPLst_006.Picture = CType(resources.GetObject("cmdPLst_006.Picture"), System.Drawing.Image)
        Me.cmdPLst_006.Size = New System.Drawing.Size(24, 22)
        Me.cmdPLst_006.TabIndex = 33
        Me.cmdPLst_006.Text = "..."
        Me.cmdPLst_006.UseVisualStyleBackColor = False
        '
        'PL1
        '
        Me.PL1.AutoRedraw = True
        Me.PL1.BackColor = System.Drawing.SystemColors.Control
        Me.PL1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PL1.InvisibleAtRuntime = True
        Me.PL1.KeyPreview = True
        Me.PL1.Location = New System.Drawing.Point(852, 428)
        Me.PL1.Name = "PL1"
        Me.PL1.Size = New System.Drawing.Size(22, 22)
        Me.PL1.TabIndex = 46
        '
        'frChvAcesso
        '
        Me.frChvAcesso.BackColor = System.Drawing.SystemColors.Control
        Me.frChvAcesso.Controls.Add(Me.cmdPLst_005)
        Me.frChvAcesso.Controls.Add(Me.cmdPLst_004)
        Me.frChvAcesso.Controls.Add(Me.cmdPLst_003)
        Me.frChvAcesso.Controls.Add(Me.cmdPLst_002)
        Me.frChvAcesso.Controls.Add(Me.cmdPLst_001)
        Me.frChvAcesso.Controls.Add(Me.cmdPLst_000)
        Me.frChvAcesso.Controls.Add(Me.txCaracOrgFilial)
        Me.frChvAcesso.Controls.Add(Me.txCaracOrgCentroCusto)
        Me.frChvAcesso.Controls.Add(Me.txCaracFuncCodReceb)
        Me.frChvAcesso.Controls.Add(Me.txCaracFuncTipoPessoa)
        Me.frChvAcesso.Controls.Add(Me.txCaracFuncCodMaoObra)
        Me.frChvAcesso.Controls.Add(Me.txCaracFuncTipoSalar)
        Me.frChvAcesso.Controls.Add(Me.Label3)
        Me.frChvAcesso.Controls.Add(Me.lblCentroCusto)
        Me.frChvAcesso.Controls.Add(Me.Label6)
        Me.frChvAcesso.Controls.Add(Me.Label7)
        Me.frChvAcesso.Controls.Add(Me.Label8)
        Me.frChvAcesso.Controls.Add(Me.Label9)
        Me.frChvAcesso.Enabled = False
        Me.frChvAcesso.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.frChvAcesso.ForeColor = System.Drawing.SystemColors.ControlText
        Me.frChvAcesso.Location = New System.Drawing.Point(484, 144)
        Me.frChvAcesso.Name = "frChvAcesso"
        Me.frChvAcesso.Size = New System.Drawing.Size(405, 149)
        Me.frChvAcesso.TabIndex = 8
        Me.frChvAcesso.TabStop = False
        Me.frChvAcesso.Text = "Critérios de Montagem"
        '
        'cmdPLst_005
        '
        Me.cmdPLst_005.BackColor = System.Drawing.SystemColors.Control
        Me.cmdPLst_005.DisabledPicture = CType(resources.GetObject("cmdPLst_005.DisabledPicture"), System.Drawing.Image)
        Me.cmdPLst_005.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdPLst_005.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdPLst_005.Location = New System.Drawing.Point(373, 115)
        Me.cmdPLst_005.Name = "cmdPLst_005"
        Me.cmdPLst_005.Picture = CType(resources.GetObject("cmdPLst_005.Picture"), System.Drawing.Image)
        Me.cmdPLst_005.Size = New System.Drawing.Size(24, 22)
        Me.cmdPLst_005.TabIndex = 28
        Me.cmdPLst_005.Text = "..."
        Me.cmdPLst_005.UseVisualStyleBackColor = False
        '
        'cmdPLst_004
        '
        Me.cmdPLst_004.BackColor = System.Drawing.SystemColors.Control
        Me.cmdPLst_004.DisabledPicture = CType(resources.GetObject("cmdPLst_004.DisabledPicture"), System.Drawing.Image)
        Me.cmdPLst_004.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdPLst_004.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdPLst_004.Location = New System.Drawing.Point(169, 115)
        Me.cmdPLst_004.Name = "cmdPLst_004"
        Me.cmdPLst_004.Picture = CType(resources.GetObject("cmdPLst_004.Picture"), System.Drawing.Image)
        Me.cmdPLst_004.Size = New System.Drawing.Size(24, 22)
        Me.cmdPLst_004.TabIndex = 27
        Me.cmdPLst_004.Text = "..."
        Me.cmdPLst_004.UseVisualStyleBackColor = False
        '
        'cmdPLst_003
        '
        Me.cmdPLst_003.BackColor = System.Drawing.SystemColors.Control
        Me.cmdPLst_003.DisabledPicture = CType(resources.GetObject("cmdPLst_003.DisabledPicture"), System.Drawing.Image)
        Me.cmdPLst_003.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdPLst_003.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdPLst_003.Location = New System.Drawing.Point(373, 75)
        Me.cmdPLst_003.Name = "cmdPLst_003"
        Me.cmdPLst_003.Picture = CType(resources.GetObject("cmdPLst_003.Picture"), System.Drawing.Image)
        Me.cmdPLst_003.Size = New System.Drawing.Size(24, 22)
        Me.cmdPLst_003.TabIndex = 26
        Me.cmdPLst_003.Text = "..."
        Me.cmdPLst_003.UseVisualStyleBackColor = False
        '
        'cmdPLst_002
        '
        Me.cmdPLst_002.BackColor = System.Drawing.SystemColors.Control
        Me.cmdPLst_002.DisabledPicture = CType(resources.GetObject("cmdPLst_002.DisabledPicture"), System.Drawing.Image)
        Me.cmdPLst_002.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdPLst_002.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdPLst_002.Location = New System.Drawing.Point(169, 75)
        Me.cmdPLst_002.Name = "cmdPLst_002"
        Me.cmdPLst_002.Picture = CType(resources.GetObject("cmdPLst_002.Picture"), System.Drawing.Image)
        Me.cmdPLst_002.Size = New System.Drawing.Size(24, 22)
        Me.cmdPLst_002.TabIndex = 25
        Me.cmdPLst_002.Text = "..."
        Me.cmdPLst_002.UseVisualStyleBackColor = False
        '
        'cmdPLst_001
        '
        Me.cmdPLst_001.BackColor = System.Drawing.SystemColors.Control
        Me.cmdPLst_001.DisabledPicture = CType(resources.GetObject("cmdPLst_001.DisabledPicture"), System.Drawing.Image)
        Me.cmdPLst_001.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdPLst_001.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdPLst_001.Location = New System.Drawing.Point(373, 35)
        Me.cmdPLst_001.Name = "cmdPLst_001"
        Me.cmdPLst_001.Picture = CType(resources.GetObject("cmdPLst_001.Picture"), System.Drawing.Image)
        Me.cmdPLst_001.Size = New System.Drawing.Size(24, 22)
        Me.cmdPLst_001.TabIndex = 24
        Me.cmdPLst_001.Text = "..."
        Me.cmdPLst_001.UseVisualStyleBackColor = False
        '
        'cmdPLst_000
        '
        Me.cmdPLst_000.BackColor = System.Drawing.SystemColors.Control
        Me.cmdPLst_000.DisabledPicture = CType(resources.GetObject("cmdPLst_000.DisabledPicture"), System.Drawing.Image)
        Me.cmdPLst_000.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdPLst_000.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdPLst_000.Location = New System.Drawing.Point(93, 35)
        Me.cmdPLst_000.Name = "cmdPLst_000"
        Me.cmdPLst_000.Picture = CType(resources.GetObject("cmdPLst_000.Picture"), System.Drawing.Image)
        Me.cmdPLst_000.Size = New System.Drawing.Size(24, 22)
        Me.cmdPLst_000.TabIndex = 23
        Me.cmdPLst_000.Text = "..."
        Me.cmdPLst_000.UseVisualStyleBackColor = False
        '
        'txCaracOrgFilial
        '
        Me.txCaracOrgFilial.Enabled = False
        Me.txCaracOrgFilial.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txCaracOrgFilial.Location = New System.Drawing.Point(8, 36)
        Me.txCaracOrgFilial.MaxLength = 17
        Me.txCaracOrgFilial.Name = "txCaracOrgFilial"
        Me.txCaracOrgFilial.Size = New System.Drawing.Size(81, 20)
        Me.txCaracOrgFilial.TabIndex = 14
        Me.txCaracOrgFilial.TabStop = False
        '
        'txCaracOrgCentroCusto
        '
        Me.txCaracOrgCentroCusto.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txCaracOrgCentroCusto.Location = New System.Drawing.Point(212, 76)
        Me.txCaracOrgCentroCusto.MaxLength = 17
        Me.txCaracOrgCentroCusto.Name = "txCaracOrgCentroCusto"
        Me.txCaracOrgCentroCusto.Size = New System.Drawing.Size(157, 20)
        Me.txCaracOrgCentroCusto.TabIndex = 13
        Me.txCaracOrgCentroCusto.TabStop = False
        '
        'txCaracFuncCodReceb
        '
        Me.txCaracFuncCodReceb.Enabled = False
        Me.txCaracFuncCodReceb.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txCaracFuncCodReceb.Location = New System.Drawing.Point(8, 116)
        Me.txCaracFuncCodReceb.MaxLength = 17
        Me.txCaracFuncCodReceb.Name = "txCaracFuncCodReceb"
        Me.txCaracFuncCodReceb.Size = New System.Drawing.Size(157, 20)
        Me.txCaracFuncCodReceb.TabIndex = 12
        Me.txCaracFuncCodReceb.TabStop = False
        '
        'txCaracFuncTipoPessoa
        '
        Me.txCaracFuncTipoPessoa.Enabled = False
        Me.txCaracFuncTipoPessoa.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txCaracFuncTipoPessoa.Location = New System.Drawing.Point(212, 116)
        Me.txCaracFuncTipoPessoa.MaxLength = 17
        Me.txCaracFuncTipoPessoa.Name = "txCaracFuncTipoPessoa"
        Me.txCaracFuncTipoPessoa.Size = New System.Drawing.Size(157, 20)
        Me.txCaracFuncTipoPessoa.TabIndex = 11
        Me.txCaracFuncTipoPessoa.TabStop = False
        '
        'txCaracFuncCodMaoObra
        '
        Me.txCaracFuncCodMaoObra.Enabled = False
        Me.txCaracFuncCodMaoObra.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txCaracFuncCodMaoObra.Location = New System.Drawing.Point(8, 76)
        Me.txCaracFuncCodMaoObra.MaxLength = 17
        Me.txCaracFuncCodMaoObra.Name = "txCaracFuncCodMaoObra"
        Me.txCaracFuncCodMaoObra.Size = New System.Drawing.Size(157, 20)
        Me.txCaracFuncCodMaoObra.TabIndex = 10
        Me.txCaracFuncCodMaoObra.TabStop = False
        '
        'txCaracFuncTipoSalar
        '
        Me.txCaracFuncTipoSalar.Enabled = False
        Me.txCaracFuncTipoSalar.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txCaracFuncTipoSalar.Location = New System.Drawing.Point(212, 36)
        Me.txCaracFuncTipoSalar.MaxLength = 17
        Me.txCaracFuncTipoSalar.Name = "txCaracFuncTipoSalar"
        Me.txCaracFuncTipoSalar.Size = New System.Drawing.Size(157, 20)
        Me.txCaracFuncTipoSalar.TabIndex = 9
        Me.txCaracFuncTipoSalar.TabStop = False
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.SystemColors.Control
        Me.Label3.BackStyle = VBLibrary.VB6BackStyleConstants.VB6Transparent
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label3.Location = New System.Drawing.Point(6, 20)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(57, 13)
        Me.Label3.TabIndex = 20
        Me.Label3.Text = "Filial CNPJ"
        '
        'lblCentroCusto
        '
        Me.lblCentroCusto.AutoSize = True
        Me.lblCentroCusto.BackColor = System.Drawing.SystemColors.Control
        Me.lblCentroCusto.BackStyle = VBLibrary.VB6BackStyleConstants.VB6Transparent
        Me.lblCentroCusto.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCentroCusto.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblCentroCusto.Location = New System.Drawing.Point(210, 60)
        Me.lblCentroCusto.Name = "lblCentroCusto"
        Me.lblCentroCusto.Size = New System.Drawing.Size(83, 13)
        Me.lblCentroCusto.TabIndex = 19
        Me.lblCentroCusto.Text = "Centro de Custo"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.BackColor = System.Drawing.SystemColors.Control
        Me.Label6.BackStyle = VBLibrary.VB6BackStyleConstants.VB6Transparent
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label6.Location = New System.Drawing.Point(210, 20)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(78, 13)
        Me.Label6.TabIndex = 18
        Me.Label6.Text = "Tipo de Salário"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.BackColor = System.Drawing.SystemColors.Control
        Me.Label7.BackStyle = VBLibrary.VB6BackStyleConstants.VB6Transparent
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label7.Location = New System.Drawing.Point(6, 100)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(110, 13)
        Me.Label7.TabIndex = 17
        Me.Label7.Text = "Cód. de Recebimento"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.BackColor = System.Drawing.SystemColors.Control
        Me.Label8.BackStyle = VBLibrary.VB6BackStyleConstants.VB6Transparent
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label8.Location = New System.Drawing.Point(210, 100)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(81, 13)
        Me.Label8.TabIndex = 16
        Me.Label8.Text = "Tipo de Pessoa"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.BackColor = System.Drawing.SystemColors.Control
        Me.Label9.BackStyle = VBLibrary.VB6BackStyleConstants.VB6Transparent
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label9.Location = New System.Drawing.Point(6, 60)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(109, 13)
        Me.Label9.TabIndex = 15
        Me.Label9.Text = "Cód. de Mão de Obra"
        '
        'txCodComplHistorico
        '
        Me.txCodComplHistorico.Enabled = False
        Me.txCodComplHistorico.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txCodComplHistorico.Location = New System.Drawing.Point(488, 452)
        Me.txCodComplHistorico.MaxLength = 17
        Me.txCodComplHistorico.Name = "txCodComplHistorico"
        Me.txCodComplHistorico.Size = New System.Drawing.Size(65, 20)
        Me.txCodComplHistorico.TabIndex = 34
        Me.txCodComplHistorico.TabStop = False
        '
        'txCodHistorico
        '
        Me.txCodHistorico.Enabled = False
        Me.txCodHistorico.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txCodHistorico.Location = New System.Drawing.Point(488, 408)
        Me.txCodHistorico.MaxLength = 17
        Me.txCodHistorico.Name = "txCodHistorico"
        Me.txCodHistorico.Size = New System.Drawing.Size(65, 20)
        Me.txCodHistorico.TabIndex = 31
        Me.txCodHistorico.TabStop = False
        '
        'txCodContaEstrutMestra
        '
        Me.txCodContaEstrutMestra.Enabled = False
        Me.txCodContaEstrutMestra.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txCodContaEstrutMestra.Location = New System.Drawing.Point(104, 120)
        Me.txCodContaEstrutMestra.MaxLength = 17
        Me.txCodContaEstrutMestra.Name = "txCodContaEstrutMestra"
        Me.txCodContaEstrutMestra.Size = New System.Drawing.Size(153, 20)
        Me.txCodContaEstrutMestra.TabIndex = 3
        Me.txCodContaEstrutMestra.TabStop = False
        Me.txCodContaEstrutMestra.Text = " "
        '
        'txCodPlanoContas
        '
        Me.txCodPlanoContas.Enabled = False
        Me.txCodPlanoContas.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txCodPlanoContas.Location = New System.Drawing.Point(104, 96)
        Me.txCodPlanoContas.MaxLength = 17
        Me.txCodPlanoContas.Name = "txCodPlanoContas"
        Me.txCodPlanoContas.Size = New System.Drawing.Size(56, 20)
        Me.txCodPlanoContas.TabIndex = 2
        Me.txCodPlanoContas.TabStop = False
        Me.txCodPlanoContas.Text = " "
        '
        'LWConta
        '
        Me.LWConta.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LWConta.Indent = 38
        Me.LWConta.LabelEdit = VBLibrary.MSComctlLib.LabelEditConstants.tvwAutomatic
        Me.LWConta.Location = New System.Drawing.Point(7, 149)
        Me.LWConta.Name = "LWConta"
        Me.LWConta.ShowRootLines = False
        Me.LWConta.Size = New System.Drawing.Size(469, 376)
        Me.LWConta.TabIndex = 37
        '
        'CRTBAR1
        '
        Me.CRTBAR1.Align = VBLibrary.VBRUN.AlignConstants.vbAlignTop
        Me.CRTBAR1.AutoRedraw = True
        Me.CRTBAR1.BackColor = System.Drawing.SystemColors.Control
        Me.CRTBAR1.Dock = System.Windows.Forms.DockStyle.Top
        Me.CRTBAR1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CRTBAR1.Location = New System.Drawing.Point(0, 49)
        Me.CRTBAR1.Name = "CRTBAR1"
        Me.CRTBAR1.Size = New System.Drawing.Size(895, 39)
        Me.CRTBAR1.TabIndex = 47
        '
        'txeCodContaEstrutDetalhe
        '
        Me.txeCodContaEstrutDetalhe.ClipMode = VBLibrary.MSMask.ClipModeConstants.mskExcludeLiterals
        Me.txeCodContaEstrutDetalhe.CutCopyMaskFormat = System.Windows.Forms.MaskFormat.ExcludePromptAndLiterals
        Me.txeCodContaEstrutDetalhe.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txeCodContaEstrutDetalhe.HidePromptOnLeave = True
        Me.txeCodContaEstrutDetalhe.Location = New System.Drawing.Point(488, 320)
        Me.txeCodContaEstrutDetalhe.Name = "txeCodContaEstrutDetalhe"
        Me.txeCodContaEstrutDetalhe.ResetOnPrompt = False
        Me.txeCodContaEstrutDetalhe.ResetOnSpace = False
        Me.txeCodContaEstrutDetalhe.Size = New System.Drawing.Size(133, 20)
        Me.txeCodContaEstrutDetalhe.TabIndex = 29
        Me.txeCodContaEstrutDetalhe.TextMaskFormat = System.Windows.Forms.MaskFormat.ExcludePromptAndLiterals
        '
        'Label15
        '
        Me.Label15.BackColor = System.Drawing.SystemColors.Control
        Me.Label15.BackStyle = VBLibrary.VB6BackStyleConstants.VB6Transparent
        Me.Label15.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.ForeColor = System.Drawing.Color.Blue
        Me.Label15.Location = New System.Drawing.Point(625, 369)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(267, 17)
        Me.Label15.TabIndex = 44
        Me.Label15.Text = "(Conta Contábil opcional para a geração do MANAD.)"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.BackColor = System.Drawing.SystemColors.Control
        Me.Label5.BackStyle = VBLibrary.VB6BackStyleConstants.VB6Transparent
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label5.Location = New System.Drawing.Point(487, 350)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(71, 13)
        Me.Label5.TabIndex = 43
        Me.Label5.Text = "Conta Manad"
        '
        'lbContaOrcam
        '
        Me.lbContaOrcam.AutoSize = True
        Me.lbContaOrcam.BackColor = System.Drawing.SystemColors.Control
        Me.lbContaOrcam.BackStyle = VBLibrary.VB6BackStyleConstants.VB6Transparent
        Me.lbContaOrcam.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbContaOrcam.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lbContaOrcam.Location = New System.Drawing.Point(766, 304)
        Me.lbContaOrcam.Name = "lbContaOrcam"
        Me.lbContaOrcam.Size = New System.Drawing.Size(101, 13)
        Me.lbContaOrcam.TabIndex = 38
        Me.lbContaOrcam.Text = "Conta Orçamentária"
        '
        'lbDenominacao
        '
        Me.lbDenominacao.BackColor = System.Drawing.SystemColors.Control
        Me.lbDenominacao.BackStyle = VBLibrary.VB6BackStyleConstants.VB6Transparent
        Me.lbDenominacao.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbDenominacao.ForeColor = System.Drawing.Color.Blue
        Me.lbDenominacao.Location = New System.Drawing.Point(263, 124)
        Me.lbDenominacao.Name = "lbDenominacao"
        Me.lbDenominacao.Size = New System.Drawing.Size(590, 13)
        Me.lbDenominacao.TabIndex = 35
        Me.lbDenominacao.Text = "Denominacao"
        '
        'lblPlano
        '
        Me.lblPlano.BackColor = System.Drawing.SystemColors.Control
        Me.lblPlano.BackStyle = VBLibrary.VB6BackStyleConstants.VB6Transparent
        Me.lblPlano.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPlano.ForeColor = System.Drawing.Color.Blue
        Me.lblPlano.Location = New System.Drawing.Point(169, 99)
        Me.lblPlano.Name = "lblPlano"
        Me.lblPlano.Size = New System.Drawing.Size(684, 13)
        Me.lblPlano.TabIndex = 33
        Me.lblPlano.Text = "Plano"
        '
        'lblCmplHist
        '
        Me.lblCmplHist.BackColor = System.Drawing.SystemColors.Control
        Me.lblCmplHist.BackStyle = VBLibrary.VB6BackStyleConstants.VB6Transparent
        Me.lblCmplHist.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCmplHist.ForeColor = System.Drawing.Color.Blue
        Me.lblCmplHist.Location = New System.Drawing.Point(584, 456)
        Me.lblCmplHist.Name = "lblCmplHist"
        Me.lblCmplHist.Size = New System.Drawing.Size(307, 13)
        Me.lblCmplHist.TabIndex = 22
        Me.lblCmplHist.Text = "Comple. Hist"
        '
        'lblHist
        '
        Me.lblHist.BackColor = System.Drawing.SystemColors.Control
        Me.lblHist.BackStyle = VBLibrary.VB6BackStyleConstants.VB6Transparent
        Me.lblHist.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHist.ForeColor = System.Drawing.Color.Blue
        Me.lblHist.Location = New System.Drawing.Point(584, 412)
        Me.lblHist.Name = "lblHist"
        Me.lblHist.Size = New System.Drawing.Size(307, 13)
        Me.lblHist.TabIndex = 21
        Me.lblHist.Text = "Hist"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.BackColor = System.Drawing.SystemColors.Control
        Me.Label13.BackStyle = VBLibrary.VB6BackStyleConstants.VB6Transparent
        Me.Label13.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label13.Location = New System.Drawing.Point(486, 436)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(83, 13)
        Me.Label13.TabIndex = 7
        Me.Label13.Text = "Compl. Histórico"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.BackColor = System.Drawing.SystemColors.Control
        Me.Label12.BackStyle = VBLibrary.VB6BackStyleConstants.VB6Transparent
        Me.Label12.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label12.Location = New System.Drawing.Point(486, 304)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(75, 13)
        Me.Label12.TabIndex = 6
        Me.Label12.Text = "Conta Detalhe"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.BackColor = System.Drawing.SystemColors.Control
        Me.Label11.BackStyle = VBLibrary.VB6BackStyleConstants.VB6Transparent
        Me.Label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label11.Location = New System.Drawing.Point(486, 392)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(84, 13)
        Me.Label11.TabIndex = 5
        Me.Label11.Text = "Código Histórico"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.BackColor = System.Drawing.SystemColors.Control
        Me.Label10.BackStyle = VBLibrary.VB6BackStyleConstants.VB6Transparent
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label10.Location = New System.Drawing.Point(626, 304)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(86, 13)
        Me.Label10.TabIndex = 4
        Me.Label10.Text = "Conta Exportada"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.SystemColors.Control
        Me.Label2.BackStyle = VBLibrary.VB6BackStyleConstants.VB6Transparent
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2.Location = New System.Drawing.Point(31, 123)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(70, 13)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "Conta Mestra"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.SystemColors.Control
        Me.Label1.BackStyle = VBLibrary.VB6BackStyleConstants.VB6Transparent
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(16, 99)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(85, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Plano de Contas"
        '
        'VB6Label1
        '
        Me.VB6Label1.AutoSize = True
        Me.VB6Label1.BackColor = System.Drawing.SystemColors.Control
        Me.VB6Label1.BackStyle = VBLibrary.VB6BackStyleConstants.VB6Transparent
        Me.VB6Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.VB6Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.VB6Label1.Location = New System.Drawing.Point(486, 480)
        Me.VB6Label1.Name = "VB6Label1"
        Me.VB6Label1.Size = New System.Drawing.Size(46, 13)
        Me.VB6Label1.TabIndex = 48
        Me.VB6Label1.Text = "Terceiro"
        '
        'txtCodTerceiro
        '
        Me.txtCodTerceiro.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCodTerceiro.Location = New System.Drawing.Point(488, 497)
        Me.txtCodTerceiro.MaxLength = 6
        Me.txtCodTerceiro.Name = "txtCodTerceiro"
        Me.txtCodTerceiro.Size = New System.Drawing.Size(133, 20)
        Me.txtCodTerceiro.TabIndex = 49
        Me.txtCodTerceiro.TabStop = False
        '
        'txtCodTipoLancamento
        '
        Me.txtCodTipoLancamento.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCodTipoLancamento.Location = New System.Drawing.Point(629, 497)
        Me.txtCodTipoLancamento.MaxLength = 3
        Me.txtCodTipoLancamento.Name = "txtCodTipoLancamento"
        Me.txtCodTipoLancamento.Size = New System.Drawing.Size(133, 20)
        Me.txtCodTipoLancamento.TabIndex = 50
        Me.txtCodTipoLancamento.TabStop = False
        '
        'VB6Label2
        '
        Me.VB6Label2.AutoSize = True
        Me.VB6Label2.BackColor = System.Drawing.SystemColors.Control
        Me.VB6Label2.BackStyle = VBLibrary.VB6BackStyleConstants.VB6Transparent
        Me.VB6Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.VB6Label2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.VB6Label2.Location = New System.Drawing.Point(626, 480)
        Me.VB6Label2.Name = "VB6Label2"
        Me.VB6Label2.Size = New System.Drawing.Size(105, 13)
        Me.VB6Label2.TabIndex = 51
        Me.VB6Label2.Text = "Tipo de Lançamento"
        '
        'f77ContaContabil
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.AutoSize = True
        Me.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.BorderStyle = VBLibrary.VBRUN.FormBorderStyleConstants.vbFixedSingle
        Me.ClientSize = New System.Drawing.Size(895, 561)
        Me.Controls.Add(Me.VB6Label2)
        Me.Controls.Add(Me.txtCodTipoLancamento)
        Me.Controls.Add(Me.txtCodTerceiro)
        Me.Controls.Add(Me.VB6Label1)
        Me.Controls.Add(Me.txeCodContabilExportado)
        Me.Controls.Add(Me.txCodContabilManad)
        Me.Controls.Add(Me.txContaOrcam)
        Me.Controls.Add(Me.cmdPLst_007)
        Me.Controls.Add(Me.cmdPLst_006)
        Me.Controls.Add(Me.PL1)
        Me.Controls.Add(Me.frChvAcesso)
        Me.Controls.Add(Me.txCodComplHistorico)
        Me.Controls.Add(Me.txCodHistorico)
        Me.Controls.Add(Me.txCodContaEstrutMestra)
        Me.Controls.Add(Me.txCodPlanoContas)
        Me.Controls.Add(Me.LWConta)
        Me.Controls.Add(Me.CRTBAR1)
        Me.Controls.Add(Me.txeCodContaEstrutDetalhe)
        Me.Controls.Add(Me.Label15)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.lbContaOrcam)
        Me.Controls.Add(Me.lbDenominacao)
        Me.Controls.Add(Me.lblPlano)
        Me.Controls.Add(Me.lblCmplHist)
        Me.Controls.Add(Me.lblHist)
        Me.Controls.Add(Me.Label13)
        Me.Controls.Add(Me.Label12)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Picture1)
        Me.HelpContextID = 120301100
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Location = New System.Drawing.Point(13, 67)
        Me.MaxButton = False
        Me.MinButton = False
        Me.MinimizeBox = False
        Me.Name = "f77ContaContabil"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Contas Contábeis"
        CType(Me.Picture1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Picture1.ResumeLayout(False)
        Me.Picture1.PerformLayout()
        CType(Me.PL1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.frChvAcesso.ResumeLayout(False)
        Me.frChvAcesso.PerformLayout()
        CType(Me.CRTBAR1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Public WithEvents txeCodContabilExportado As VBLibrary.VB6MaskEdBox
    Public WithEvents txCodContabilManad As VBLibrary.VB6TextBox
    Public WithEvents Picture1 As VBLibrary.VB6PictureBox
    Public WithEvents Label14 As VBLibrary.VB6Label
    Public WithEvents Label4 As VBLibrary.VB6Label
    Public WithEvents txContaOrcam As VBLibrary.VB6TextBox
    Public WithEvents cmdPLst_007 As VBLibrary.VB6CommandButton
    Public WithEvents cmdPLst_006 As VBLibrary.VB6CommandButton
    Public WithEvents PL1 As CRPLst80.PL
    Public WithEvents frChvAcesso As VBLibrary.VB6Frame
    Public WithEvents cmdPLst_005 As VBLibrary.VB6CommandButton
    Public WithEvents cmdPLst_004 As VBLibrary.VB6CommandButton
    Public WithEvents cmdPLst_003 As VBLibrary.VB6CommandButton
    Public WithEvents cmdPLst_002 As VBLibrary.VB6CommandButton
    Public WithEvents cmdPLst_001 As VBLibrary.VB6CommandButton
    Public WithEvents cmdPLst_000 As VBLibrary.VB6CommandButton
    Public WithEvents txCaracOrgFilial As VBLibrary.VB6TextBox
    Public WithEvents txCaracOrgCentroCusto As VBLibrary.VB6TextBox
    Public WithEvents txCaracFuncCodReceb As VBLibrary.VB6TextBox
    Public WithEvents txCaracFuncTipoPessoa As VBLibrary.VB6TextBox
    Public WithEvents txCaracFuncCodMaoObra As VBLibrary.VB6TextBox
    Public WithEvents txCaracFuncTipoSalar As VBLibrary.VB6TextBox
    Public WithEvents Label3 As VBLibrary.VB6Label
    Public WithEvents lblCentroCusto As VBLibrary.VB6Label
    Public WithEvents Label6 As VBLibrary.VB6Label
    Public WithEvents Label7 As VBLibrary.VB6Label
    Public WithEvents Label8 As VBLibrary.VB6Label
    Public WithEvents Label9 As VBLibrary.VB6Label
    Public WithEvents txCodComplHistorico As VBLibrary.VB6TextBox
    Public WithEvents txCodHistorico As VBLibrary.VB6TextBox
    Public WithEvents txCodContaEstrutMestra As VBLibrary.VB6TextBox
    Public WithEvents txCodPlanoContas As VBLibrary.VB6TextBox
    Public WithEvents LWConta As VBLibrary.VB6TreeView
    Public WithEvents CRTBAR1 As CRToolBar80.CRTBAR
    Public WithEvents txeCodContaEstrutDetalhe As VBLibrary.VB6MaskEdBox
    Public WithEvents Label15 As VBLibrary.VB6Label
    Public WithEvents Label5 As VBLibrary.VB6Label
    Public WithEvents lbContaOrcam As VBLibrary.VB6Label
    Public WithEvents lbDenominacao As VBLibrary.VB6Label
    Public WithEvents lblPlano As VBLibrary.VB6Label
    Public WithEvents lblCmplHist As VBLibrary.VB6Label
    Public WithEvents lblHist As VBLibrary.VB6Label
    Public WithEvents Label13 As VBLibrary.VB6Label
    Public WithEvents Label12 As VBLibrary.VB6Label
    Public WithEvents Label11 As VBLibrary.VB6Label
    Public WithEvents Label10 As VBLibrary.VB6Label
    Public WithEvents Label2 As VBLibrary.VB6Label
    Public WithEvents Label1 As VBLibrary.VB6Label
    Public WithEvents VB6Label1 As VBLibrary.VB6Label
    Public WithEvents txtCodTerceiro As VBLibrary.VB6TextBox
    Public WithEvents txtCodTipoLancamento As VBLibrary.VB6TextBox
    Public WithEvents VB6Label2 As VBLibrary.VB6Label
#End Region
End Class
