Partial Friend Class f77GeraIntegracaoCPagar
  Inherits VBLibrary.VB6Form

#Region "Código gerado pelo Windows Form Designer"

  'NOTE: The following procedure is required by the Windows Form Designer
  'It can be modified using the Windows Form Designer.  
  'Do not modify it using the code editor.
  <System.Diagnostics.DebuggerStepThrough()> _
  Private Sub InitializeComponent()
    Me.components = New System.ComponentModel.Container
    Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(f77GeraIntegracaoCPagar))
    Me.cmdGeraCtbl = New VBLibrary.VB6CommandButton
    Me.Picture1 = New VBLibrary.VB6PictureBox
    Me.Label12 = New VBLibrary.VB6Label
    Me.Label13 = New VBLibrary.VB6Label
    Me.CRTBAR1 = New CRToolBar80.CRTBAR
    Me.SSTab1 = New VBLibrary.VB6SSTab
    Me.SSTab1_TabPage0 = New System.Windows.Forms.TabPage
    Me.txeDtProcessamento = New VBLibrary.VB6MaskEdBox
    Me.Frame4 = New VBLibrary.VB6Frame
    Me.chkEmailInformativo = New VBLibrary.VB6CheckBox
    Me.Frame2 = New VBLibrary.VB6Frame
    Me.opRegAlvo_002 = New VBLibrary.VB6OptionButton
    Me.opRegAlvo_001 = New VBLibrary.VB6OptionButton
    Me.opRegAlvo_000 = New VBLibrary.VB6OptionButton
    Me.picOk = New VBLibrary.VB6PictureBox
    Me.Frame1 = New VBLibrary.VB6Frame
    Me.txeCompet = New VBLibrary.VB6MaskEdBox
    Me.txeCompetF = New VBLibrary.VB6MaskEdBox
    Me.Label14 = New VBLibrary.VB6Label
    Me.Label17 = New VBLibrary.VB6Label
    Me.Frame3 = New VBLibrary.VB6Frame
    Me.txeDataInicio = New VBLibrary.VB6MaskEdBox
    Me.txeDataFinal = New VBLibrary.VB6MaskEdBox
    Me.Label3 = New VBLibrary.VB6Label
    Me.Label1 = New VBLibrary.VB6Label
    Me.txTpPlano = New VBLibrary.VB6TextBox
    Me.txDenomGrupo = New VBLibrary.VB6TextBox
    Me.cmdPLst_000 = New VBLibrary.VB6CommandButton
    Me.cmdPLst_001 = New VBLibrary.VB6CommandButton
    Me.PL1 = New CRPLst80.PL
    Me.Label5 = New VBLibrary.VB6Label
    Me.Label6 = New VBLibrary.VB6Label
    Me.Label7 = New VBLibrary.VB6Label
    Me.SSTab1_TabPage1 = New System.Windows.Forms.TabPage
    Me.Label15 = New VBLibrary.VB6Label
    Me.lstFilial = New VBLibrary.VB6CheckedListBox
    Me.cmdDesmFilTodos = New VBLibrary.VB6CommandButton
    Me.cmdSelFilTodos = New VBLibrary.VB6CommandButton
    Me.SSTab1_TabPage2 = New System.Windows.Forms.TabPage
    Me.CmdSelTodasFolhas = New VBLibrary.VB6CommandButton
    Me.CmdDesTodasFolhas = New VBLibrary.VB6CommandButton
    Me.Label4 = New VBLibrary.VB6Label
    Me.Label2 = New VBLibrary.VB6Label
    Me.grEspPg = New VBLibrary.VB6MSFlexGrid
    Me.SSTab1_TabPage3 = New System.Windows.Forms.TabPage
    Me.Label11 = New VBLibrary.VB6Label
    Me.grCot = New VBLibrary.VB6MSFlexGrid
    CType(Me.Picture1, System.ComponentModel.ISupportInitialize).BeginInit()
    Me.Picture1.SuspendLayout()
    CType(Me.CRTBAR1, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.SSTab1, System.ComponentModel.ISupportInitialize).BeginInit()
    Me.SSTab1.SuspendLayout()
    Me.SSTab1_TabPage0.SuspendLayout()
    Me.Frame4.SuspendLayout()
    Me.Frame2.SuspendLayout()
    CType(Me.picOk, System.ComponentModel.ISupportInitialize).BeginInit()
    Me.Frame1.SuspendLayout()
    Me.Frame3.SuspendLayout()
    CType(Me.PL1, System.ComponentModel.ISupportInitialize).BeginInit()
    Me.SSTab1_TabPage1.SuspendLayout()
    Me.SSTab1_TabPage2.SuspendLayout()
    CType(Me.grEspPg, System.ComponentModel.ISupportInitialize).BeginInit()
    Me.SSTab1_TabPage3.SuspendLayout()
    CType(Me.grCot, System.ComponentModel.ISupportInitialize).BeginInit()
    Me.SuspendLayout()
    '
    'cmdGeraCtbl
    '
    Me.cmdGeraCtbl.BackColor = System.Drawing.SystemColors.Control
    Me.cmdGeraCtbl.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.cmdGeraCtbl.ForeColor = System.Drawing.SystemColors.ControlText
    Me.cmdGeraCtbl.Location = New System.Drawing.Point(364, 396)
    Me.cmdGeraCtbl.Name = "cmdGeraCtbl"
    Me.cmdGeraCtbl.Size = New System.Drawing.Size(197, 22)
    Me.cmdGeraCtbl.TabIndex = 26
    Me.cmdGeraCtbl.Text = "&Gera Integração Contas a Pagar"
    Me.cmdGeraCtbl.UseVisualStyleBackColor = False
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
    Me.Picture1.Size = New System.Drawing.Size(569, 49)
    Me.Picture1.TabIndex = 6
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
    Me.Label12.Size = New System.Drawing.Size(300, 13)
    Me.Label12.TabIndex = 8
    Me.Label12.Text = "&Geração da Integração Financeira (Contas a Pagar)"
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
    Me.Label13.Size = New System.Drawing.Size(280, 13)
    Me.Label13.TabIndex = 7
    Me.Label13.Text = "Geração da Integração Financeira com o Contas a Pagar."
    '
    'CRTBAR1
    '
    Me.CRTBAR1.Align = VBLibrary.VBRUN.AlignConstants.vbAlignTop
    Me.CRTBAR1.BackColor = System.Drawing.SystemColors.Control
    Me.CRTBAR1.Dock = System.Windows.Forms.DockStyle.Top
    Me.CRTBAR1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.CRTBAR1.Location = New System.Drawing.Point(0, 49)
    Me.CRTBAR1.Name = "CRTBAR1"
    Me.CRTBAR1.Size = New System.Drawing.Size(569, 39)
    Me.CRTBAR1.TabIndex = 9
    '
    'SSTab1
    '
    Me.SSTab1.Controls.Add(Me.SSTab1_TabPage0)
    Me.SSTab1.Controls.Add(Me.SSTab1_TabPage1)
    Me.SSTab1.Controls.Add(Me.SSTab1_TabPage2)
    Me.SSTab1.Controls.Add(Me.SSTab1_TabPage3)
    Me.SSTab1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.SSTab1.ItemSize = New System.Drawing.Size(62, 20)
    Me.SSTab1.Location = New System.Drawing.Point(8, 92)
    Me.SSTab1.Multiline = True
    Me.SSTab1.Name = "SSTab1"
    Me.SSTab1.SelectedIndex = 0
    Me.SSTab1.ShowToolTips = True
    Me.SSTab1.Size = New System.Drawing.Size(553, 293)
    Me.SSTab1.SizeMode = System.Windows.Forms.TabSizeMode.FillToRight
    Me.SSTab1.Tab = 0
    Me.SSTab1.TabCaptionAlignment = System.Drawing.StringAlignment.Center
    Me.SSTab1.TabIndex = 10
    Me.SSTab1.TabMaxWidth = 0!
    '
    'SSTab1_TabPage0
    '
    Me.SSTab1_TabPage0.BackColor = System.Drawing.SystemColors.Control
    Me.SSTab1_TabPage0.Controls.Add(Me.txeDtProcessamento)
    Me.SSTab1_TabPage0.Controls.Add(Me.Frame4)
    Me.SSTab1_TabPage0.Controls.Add(Me.Frame2)
    Me.SSTab1_TabPage0.Controls.Add(Me.picOk)
    Me.SSTab1_TabPage0.Controls.Add(Me.Frame1)
    Me.SSTab1_TabPage0.Controls.Add(Me.Frame3)
    Me.SSTab1_TabPage0.Controls.Add(Me.txTpPlano)
    Me.SSTab1_TabPage0.Controls.Add(Me.txDenomGrupo)
    Me.SSTab1_TabPage0.Controls.Add(Me.cmdPLst_000)
    Me.SSTab1_TabPage0.Controls.Add(Me.cmdPLst_001)
    Me.SSTab1_TabPage0.Controls.Add(Me.PL1)
    Me.SSTab1_TabPage0.Controls.Add(Me.Label5)
    Me.SSTab1_TabPage0.Controls.Add(Me.Label6)
    Me.SSTab1_TabPage0.Controls.Add(Me.Label7)
    Me.SSTab1_TabPage0.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.SSTab1_TabPage0.Location = New System.Drawing.Point(4, 24)
    Me.SSTab1_TabPage0.Name = "SSTab1_TabPage0"
    Me.SSTab1_TabPage0.Size = New System.Drawing.Size(545, 265)
    Me.SSTab1_TabPage0.TabIndex = 0
    Me.SSTab1_TabPage0.Text = "Processamento"
    '
    'txeDtProcessamento
    '
    Me.txeDtProcessamento.ClipMode = VBLibrary.MSMask.ClipModeConstants.ExcludeLiterals
    Me.txeDtProcessamento.CutCopyMaskFormat = System.Windows.Forms.MaskFormat.ExcludePromptAndLiterals
    Me.txeDtProcessamento.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.txeDtProcessamento.HidePromptOnLeave = True
    Me.txeDtProcessamento.Location = New System.Drawing.Point(137, 236)
    Me.txeDtProcessamento.Name = "txeDtProcessamento"
    Me.txeDtProcessamento.ResetOnPrompt = False
    Me.txeDtProcessamento.ResetOnSpace = False
    Me.txeDtProcessamento.Size = New System.Drawing.Size(77, 20)
    Me.txeDtProcessamento.TabIndex = 33
    Me.txeDtProcessamento.TextMaskFormat = System.Windows.Forms.MaskFormat.ExcludePromptAndLiterals
    '
    'Frame4
    '
    Me.Frame4.BackColor = System.Drawing.SystemColors.Control
    Me.Frame4.Controls.Add(Me.chkEmailInformativo)
    Me.Frame4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.Frame4.ForeColor = System.Drawing.SystemColors.ControlText
    Me.Frame4.Location = New System.Drawing.Point(328, 96)
    Me.Frame4.Name = "Frame4"
    Me.Frame4.Size = New System.Drawing.Size(209, 41)
    Me.Frame4.TabIndex = 31
    Me.Frame4.TabStop = False
    Me.Frame4.Text = "E-mail Informativos"
    Me.Frame4.Visible = False
    '
    'chkEmailInformativo
    '
    Me.chkEmailInformativo.BackColor = System.Drawing.SystemColors.Control
    Me.chkEmailInformativo.Checked = True
    Me.chkEmailInformativo.CheckState = System.Windows.Forms.CheckState.Checked
    Me.chkEmailInformativo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.chkEmailInformativo.ForeColor = System.Drawing.SystemColors.ControlText
    Me.chkEmailInformativo.Location = New System.Drawing.Point(16, 18)
    Me.chkEmailInformativo.Name = "chkEmailInformativo"
    Me.chkEmailInformativo.Size = New System.Drawing.Size(180, 16)
    Me.chkEmailInformativo.TabIndex = 32
    Me.chkEmailInformativo.Text = "Gera E-mail´s Informativos"
    Me.chkEmailInformativo.UseVisualStyleBackColor = False
    '
    'Frame2
    '
    Me.Frame2.BackColor = System.Drawing.SystemColors.Control
    Me.Frame2.Controls.Add(Me.opRegAlvo_002)
    Me.Frame2.Controls.Add(Me.opRegAlvo_001)
    Me.Frame2.Controls.Add(Me.opRegAlvo_000)
    Me.Frame2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.Frame2.ForeColor = System.Drawing.SystemColors.ControlText
    Me.Frame2.Location = New System.Drawing.Point(328, 8)
    Me.Frame2.Name = "Frame2"
    Me.Frame2.Size = New System.Drawing.Size(209, 85)
    Me.Frame2.TabIndex = 27
    Me.Frame2.TabStop = False
    Me.Frame2.Text = "Registros Alvo do Processamento"
    '
    'opRegAlvo_002
    '
    Me.opRegAlvo_002.BackColor = System.Drawing.SystemColors.Control
    Me.opRegAlvo_002.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.opRegAlvo_002.ForeColor = System.Drawing.SystemColors.ControlText
    Me.opRegAlvo_002.Location = New System.Drawing.Point(12, 60)
    Me.opRegAlvo_002.Name = "opRegAlvo_002"
    Me.opRegAlvo_002.Size = New System.Drawing.Size(193, 17)
    Me.opRegAlvo_002.TabIndex = 30
    Me.opRegAlvo_002.TabStop = True
    Me.opRegAlvo_002.Text = "Ambos os Tipos de Registros"
    Me.ToolTip1.SetToolTip(Me.opRegAlvo_002, "Neste caso não há distinção entre registros processados e não processados, todos " & _
            "são processados.")
    Me.opRegAlvo_002.UseVisualStyleBackColor = False
    '
    'opRegAlvo_001
    '
    Me.opRegAlvo_001.BackColor = System.Drawing.SystemColors.Control
    Me.opRegAlvo_001.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.opRegAlvo_001.ForeColor = System.Drawing.SystemColors.ControlText
    Me.opRegAlvo_001.Location = New System.Drawing.Point(12, 40)
    Me.opRegAlvo_001.Name = "opRegAlvo_001"
    Me.opRegAlvo_001.Size = New System.Drawing.Size(194, 17)
    Me.opRegAlvo_001.TabIndex = 29
    Me.opRegAlvo_001.TabStop = True
    Me.opRegAlvo_001.Text = "Somente Registros já Processados"
    Me.ToolTip1.SetToolTip(Me.opRegAlvo_001, "Situação que define uma regeração, neste caso somente registros já incluídos em g" & _
            "erações anteriores são processados.")
    Me.opRegAlvo_001.UseVisualStyleBackColor = False
    '
    'opRegAlvo_000
    '
    Me.opRegAlvo_000.BackColor = System.Drawing.SystemColors.Control
    Me.opRegAlvo_000.Checked = True
    Me.opRegAlvo_000.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.opRegAlvo_000.ForeColor = System.Drawing.SystemColors.ControlText
    Me.opRegAlvo_000.Location = New System.Drawing.Point(12, 20)
    Me.opRegAlvo_000.Name = "opRegAlvo_000"
    Me.opRegAlvo_000.Size = New System.Drawing.Size(193, 17)
    Me.opRegAlvo_000.TabIndex = 28
    Me.opRegAlvo_000.TabStop = True
    Me.opRegAlvo_000.Text = "Registros ainda não Processados"
    Me.ToolTip1.SetToolTip(Me.opRegAlvo_000, "É a situação padrão, onde somente registros não incluídos em gerações de integraç" & _
            "ão financeira anteriores são processados.")
    Me.opRegAlvo_000.UseVisualStyleBackColor = False
    '
    'picOk
    '
    Me.picOk.Appearance = VBLibrary.VB6AppearanceConstants.Flat
    Me.picOk.BackColor = System.Drawing.SystemColors.Window
    Me.picOk.BackgroundImage = CType(resources.GetObject("picOk.BackgroundImage"), System.Drawing.Image)
    Me.picOk.BorderStyle = VBLibrary.VB6BorderStyleConstants.FixedSingle
    Me.picOk.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.picOk.ForeColor = System.Drawing.SystemColors.WindowText
    Me.picOk.Location = New System.Drawing.Point(444, 188)
    Me.picOk.Name = "picOk"
    Me.picOk.Size = New System.Drawing.Size(25, 17)
    Me.picOk.TabIndex = 25
    Me.picOk.Visible = False
    '
    'Frame1
    '
    Me.Frame1.BackColor = System.Drawing.SystemColors.Control
    Me.Frame1.Controls.Add(Me.txeCompet)
    Me.Frame1.Controls.Add(Me.txeCompetF)
    Me.Frame1.Controls.Add(Me.Label14)
    Me.Frame1.Controls.Add(Me.Label17)
    Me.Frame1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.Frame1.ForeColor = System.Drawing.SystemColors.ControlText
    Me.Frame1.Location = New System.Drawing.Point(13, 8)
    Me.Frame1.Name = "Frame1"
    Me.Frame1.Size = New System.Drawing.Size(297, 53)
    Me.Frame1.TabIndex = 23
    Me.Frame1.TabStop = False
    Me.Frame1.Text = "Competências"
    '
    'txeCompet
    '
    Me.txeCompet.ClipMode = VBLibrary.MSMask.ClipModeConstants.ExcludeLiterals
    Me.txeCompet.CutCopyMaskFormat = System.Windows.Forms.MaskFormat.ExcludePromptAndLiterals
    Me.txeCompet.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.txeCompet.HidePromptOnLeave = True
    Me.txeCompet.Location = New System.Drawing.Point(56, 24)
    Me.txeCompet.Mask = "####\/##"
    Me.txeCompet.Name = "txeCompet"
    Me.txeCompet.ResetOnPrompt = False
    Me.txeCompet.ResetOnSpace = False
    Me.txeCompet.Size = New System.Drawing.Size(66, 20)
    Me.txeCompet.TabIndex = 0
    Me.txeCompet.TextMaskFormat = System.Windows.Forms.MaskFormat.ExcludePromptAndLiterals
    '
    'txeCompetF
    '
    Me.txeCompetF.ClipMode = VBLibrary.MSMask.ClipModeConstants.ExcludeLiterals
    Me.txeCompetF.CutCopyMaskFormat = System.Windows.Forms.MaskFormat.ExcludePromptAndLiterals
    Me.txeCompetF.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.txeCompetF.HidePromptOnLeave = True
    Me.txeCompetF.Location = New System.Drawing.Point(192, 24)
    Me.txeCompetF.Mask = "####\/##"
    Me.txeCompetF.Name = "txeCompetF"
    Me.txeCompetF.ResetOnPrompt = False
    Me.txeCompetF.ResetOnSpace = False
    Me.txeCompetF.Size = New System.Drawing.Size(66, 20)
    Me.txeCompetF.TabIndex = 43
    Me.txeCompetF.TextMaskFormat = System.Windows.Forms.MaskFormat.ExcludePromptAndLiterals
    '
    'Label14
    '
    Me.Label14.AutoSize = True
    Me.Label14.BackColor = System.Drawing.SystemColors.Control
    Me.Label14.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.Label14.ForeColor = System.Drawing.SystemColors.ControlText
    Me.Label14.Location = New System.Drawing.Point(160, 27)
    Me.Label14.Name = "Label14"
    Me.Label14.Size = New System.Drawing.Size(29, 13)
    Me.Label14.TabIndex = 44
    Me.Label14.Text = "Final"
    '
    'Label17
    '
    Me.Label17.AutoSize = True
    Me.Label17.BackColor = System.Drawing.SystemColors.Control
    Me.Label17.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.Label17.ForeColor = System.Drawing.SystemColors.ControlText
    Me.Label17.Location = New System.Drawing.Point(19, 27)
    Me.Label17.Name = "Label17"
    Me.Label17.Size = New System.Drawing.Size(34, 13)
    Me.Label17.TabIndex = 42
    Me.Label17.Text = "Inicial"
    '
    'Frame3
    '
    Me.Frame3.BackColor = System.Drawing.SystemColors.Control
    Me.Frame3.Controls.Add(Me.txeDataInicio)
    Me.Frame3.Controls.Add(Me.txeDataFinal)
    Me.Frame3.Controls.Add(Me.Label3)
    Me.Frame3.Controls.Add(Me.Label1)
    Me.Frame3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.Frame3.ForeColor = System.Drawing.SystemColors.ControlText
    Me.Frame3.Location = New System.Drawing.Point(13, 82)
    Me.Frame3.Name = "Frame3"
    Me.Frame3.Size = New System.Drawing.Size(297, 55)
    Me.Frame3.TabIndex = 20
    Me.Frame3.TabStop = False
    Me.Frame3.Text = "Intervalo de Datas para Seleção dos Pagamentos"
    '
    'txeDataInicio
    '
    Me.txeDataInicio.ClipMode = VBLibrary.MSMask.ClipModeConstants.ExcludeLiterals
    Me.txeDataInicio.CutCopyMaskFormat = System.Windows.Forms.MaskFormat.ExcludePromptAndLiterals
    Me.txeDataInicio.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.txeDataInicio.HidePromptOnLeave = True
    Me.txeDataInicio.Location = New System.Drawing.Point(56, 24)
    Me.txeDataInicio.Name = "txeDataInicio"
    Me.txeDataInicio.ResetOnPrompt = False
    Me.txeDataInicio.ResetOnSpace = False
    Me.txeDataInicio.Size = New System.Drawing.Size(77, 20)
    Me.txeDataInicio.TabIndex = 1
    Me.txeDataInicio.TextMaskFormat = System.Windows.Forms.MaskFormat.ExcludePromptAndLiterals
    '
    'txeDataFinal
    '
    Me.txeDataFinal.ClipMode = VBLibrary.MSMask.ClipModeConstants.ExcludeLiterals
    Me.txeDataFinal.CutCopyMaskFormat = System.Windows.Forms.MaskFormat.ExcludePromptAndLiterals
    Me.txeDataFinal.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.txeDataFinal.HidePromptOnLeave = True
    Me.txeDataFinal.Location = New System.Drawing.Point(192, 24)
    Me.txeDataFinal.Name = "txeDataFinal"
    Me.txeDataFinal.ResetOnPrompt = False
    Me.txeDataFinal.ResetOnSpace = False
    Me.txeDataFinal.Size = New System.Drawing.Size(77, 20)
    Me.txeDataFinal.TabIndex = 2
    Me.txeDataFinal.TextMaskFormat = System.Windows.Forms.MaskFormat.ExcludePromptAndLiterals
    '
    'Label3
    '
    Me.Label3.Appearance = VBLibrary.VB6AppearanceConstants.Flat
    Me.Label3.AutoSize = True
    Me.Label3.BackColor = System.Drawing.SystemColors.Window
    Me.Label3.BackStyle = VBLibrary.VB6BackStyleConstants.Transparent
    Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.Label3.ForeColor = System.Drawing.SystemColors.WindowText
    Me.Label3.Location = New System.Drawing.Point(166, 27)
    Me.Label3.Name = "Label3"
    Me.Label3.Size = New System.Drawing.Size(23, 13)
    Me.Label3.TabIndex = 22
    Me.Label3.Text = "Fim"
    '
    'Label1
    '
    Me.Label1.Appearance = VBLibrary.VB6AppearanceConstants.Flat
    Me.Label1.AutoSize = True
    Me.Label1.BackColor = System.Drawing.SystemColors.Window
    Me.Label1.BackStyle = VBLibrary.VB6BackStyleConstants.Transparent
    Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.Label1.ForeColor = System.Drawing.SystemColors.WindowText
    Me.Label1.Location = New System.Drawing.Point(19, 27)
    Me.Label1.Name = "Label1"
    Me.Label1.Size = New System.Drawing.Size(34, 13)
    Me.Label1.TabIndex = 21
    Me.Label1.Text = "Início"
    '
    'txTpPlano
    '
    Me.txTpPlano.Enabled = False
    Me.txTpPlano.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.txTpPlano.Location = New System.Drawing.Point(16, 160)
    Me.txTpPlano.Name = "txTpPlano"
    Me.txTpPlano.Size = New System.Drawing.Size(369, 20)
    Me.txTpPlano.TabIndex = 17
    Me.txTpPlano.TabStop = False
    Me.txTpPlano.Text = " "
    '
    'txDenomGrupo
    '
    Me.txDenomGrupo.Enabled = False
    Me.txDenomGrupo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.txDenomGrupo.Location = New System.Drawing.Point(16, 204)
    Me.txDenomGrupo.Name = "txDenomGrupo"
    Me.txDenomGrupo.Size = New System.Drawing.Size(369, 20)
    Me.txDenomGrupo.TabIndex = 16
    Me.txDenomGrupo.TabStop = False
    Me.txDenomGrupo.Text = " "
    '
    'cmdPLst_000
    '
    Me.cmdPLst_000.BackColor = System.Drawing.SystemColors.Control
    Me.cmdPLst_000.DisabledPicture = CType(resources.GetObject("cmdPLst_000.DisabledPicture"), System.Drawing.Image)
    Me.cmdPLst_000.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.cmdPLst_000.ForeColor = System.Drawing.SystemColors.ControlText
    Me.cmdPLst_000.Location = New System.Drawing.Point(388, 159)
    Me.cmdPLst_000.Name = "cmdPLst_000"
    Me.cmdPLst_000.Picture = CType(resources.GetObject("cmdPLst_000.Picture"), System.Drawing.Image)
    Me.cmdPLst_000.Size = New System.Drawing.Size(24, 22)
    Me.cmdPLst_000.TabIndex = 3
    Me.cmdPLst_000.Text = "..."
    Me.cmdPLst_000.UseVisualStyleBackColor = False
    '
    'cmdPLst_001
    '
    Me.cmdPLst_001.BackColor = System.Drawing.SystemColors.Control
    Me.cmdPLst_001.DisabledPicture = CType(resources.GetObject("cmdPLst_001.DisabledPicture"), System.Drawing.Image)
    Me.cmdPLst_001.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.cmdPLst_001.ForeColor = System.Drawing.SystemColors.ControlText
    Me.cmdPLst_001.Location = New System.Drawing.Point(388, 203)
    Me.cmdPLst_001.Name = "cmdPLst_001"
    Me.cmdPLst_001.Picture = CType(resources.GetObject("cmdPLst_001.Picture"), System.Drawing.Image)
    Me.cmdPLst_001.Size = New System.Drawing.Size(24, 22)
    Me.cmdPLst_001.TabIndex = 4
    Me.cmdPLst_001.Text = "..."
    Me.cmdPLst_001.UseVisualStyleBackColor = False
    '
    'PL1
    '
    Me.PL1.BackColor = System.Drawing.SystemColors.Control
    Me.PL1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.PL1.InvisibleAtRuntime = True
    Me.PL1.KeyPreview = True
    Me.PL1.Location = New System.Drawing.Point(484, 192)
    Me.PL1.Name = "PL1"
    Me.PL1.Size = New System.Drawing.Size(22, 22)
    Me.PL1.TabIndex = 32
    '
    'Label5
    '
    Me.Label5.Appearance = VBLibrary.VB6AppearanceConstants.Flat
    Me.Label5.AutoSize = True
    Me.Label5.BackColor = System.Drawing.SystemColors.Control
    Me.Label5.BackStyle = VBLibrary.VB6BackStyleConstants.Transparent
    Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.Label5.ForeColor = System.Drawing.SystemColors.WindowText
    Me.Label5.Location = New System.Drawing.Point(12, 239)
    Me.Label5.Name = "Label5"
    Me.Label5.Size = New System.Drawing.Size(121, 13)
    Me.Label5.TabIndex = 24
    Me.Label5.Text = "Data do Processamento"
    '
    'Label6
    '
    Me.Label6.AutoSize = True
    Me.Label6.BackColor = System.Drawing.SystemColors.Control
    Me.Label6.BackStyle = VBLibrary.VB6BackStyleConstants.Transparent
    Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.Label6.ForeColor = System.Drawing.SystemColors.ControlText
    Me.Label6.Location = New System.Drawing.Point(13, 144)
    Me.Label6.Name = "Label6"
    Me.Label6.Size = New System.Drawing.Size(85, 13)
    Me.Label6.TabIndex = 19
    Me.Label6.Text = "Plano de Contas"
    '
    'Label7
    '
    Me.Label7.AutoSize = True
    Me.Label7.BackColor = System.Drawing.SystemColors.Control
    Me.Label7.BackStyle = VBLibrary.VB6BackStyleConstants.Transparent
    Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.Label7.ForeColor = System.Drawing.SystemColors.ControlText
    Me.Label7.Location = New System.Drawing.Point(13, 188)
    Me.Label7.Name = "Label7"
    Me.Label7.Size = New System.Drawing.Size(202, 13)
    Me.Label7.TabIndex = 18
    Me.Label7.Text = "Grupo de Rubricas Integração Financeira"
    '
    'SSTab1_TabPage1
    '
    Me.SSTab1_TabPage1.BackColor = System.Drawing.SystemColors.Control
    Me.SSTab1_TabPage1.Controls.Add(Me.Label15)
    Me.SSTab1_TabPage1.Controls.Add(Me.lstFilial)
    Me.SSTab1_TabPage1.Controls.Add(Me.cmdDesmFilTodos)
    Me.SSTab1_TabPage1.Controls.Add(Me.cmdSelFilTodos)
    Me.SSTab1_TabPage1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.SSTab1_TabPage1.Location = New System.Drawing.Point(4, 24)
    Me.SSTab1_TabPage1.Name = "SSTab1_TabPage1"
    Me.SSTab1_TabPage1.Size = New System.Drawing.Size(545, 265)
    Me.SSTab1_TabPage1.TabIndex = 1
    Me.SSTab1_TabPage1.Text = "Seleção de Filiais"
    '
    'Label15
    '
    Me.Label15.AutoSize = True
    Me.Label15.BackColor = System.Drawing.SystemColors.Control
    Me.Label15.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.Label15.ForeColor = System.Drawing.Color.Blue
    Me.Label15.Location = New System.Drawing.Point(16, 11)
    Me.Label15.Name = "Label15"
    Me.Label15.Size = New System.Drawing.Size(147, 13)
    Me.Label15.TabIndex = 39
    Me.Label15.Text = "Empresa - Código - Descrição"
    '
    'lstFilial
    '
    Me.lstFilial.CheckOnClick = True
    Me.lstFilial.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.lstFilial.ItemDataValues = "lstFilial\r0"
    Me.lstFilial.Location = New System.Drawing.Point(16, 28)
    Me.lstFilial.Name = "lstFilial"
    Me.lstFilial.Size = New System.Drawing.Size(397, 229)
    Me.lstFilial.TabIndex = 38
    '
    'cmdDesmFilTodos
    '
    Me.cmdDesmFilTodos.BackColor = System.Drawing.SystemColors.Control
    Me.cmdDesmFilTodos.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.cmdDesmFilTodos.ForeColor = System.Drawing.SystemColors.ControlText
    Me.cmdDesmFilTodos.Location = New System.Drawing.Point(425, 236)
    Me.cmdDesmFilTodos.Name = "cmdDesmFilTodos"
    Me.cmdDesmFilTodos.Size = New System.Drawing.Size(109, 22)
    Me.cmdDesmFilTodos.TabIndex = 40
    Me.cmdDesmFilTodos.Text = "&Desmarca Todos"
    Me.cmdDesmFilTodos.UseVisualStyleBackColor = False
    '
    'cmdSelFilTodos
    '
    Me.cmdSelFilTodos.BackColor = System.Drawing.SystemColors.Control
    Me.cmdSelFilTodos.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.cmdSelFilTodos.ForeColor = System.Drawing.SystemColors.ControlText
    Me.cmdSelFilTodos.Location = New System.Drawing.Point(425, 209)
    Me.cmdSelFilTodos.Name = "cmdSelFilTodos"
    Me.cmdSelFilTodos.Size = New System.Drawing.Size(109, 22)
    Me.cmdSelFilTodos.TabIndex = 41
    Me.cmdSelFilTodos.Text = "&Seleciona Todos"
    Me.cmdSelFilTodos.UseVisualStyleBackColor = False
    '
    'SSTab1_TabPage2
    '
    Me.SSTab1_TabPage2.BackColor = System.Drawing.SystemColors.Control
    Me.SSTab1_TabPage2.Controls.Add(Me.CmdSelTodasFolhas)
    Me.SSTab1_TabPage2.Controls.Add(Me.CmdDesTodasFolhas)
    Me.SSTab1_TabPage2.Controls.Add(Me.Label4)
    Me.SSTab1_TabPage2.Controls.Add(Me.Label2)
    Me.SSTab1_TabPage2.Controls.Add(Me.grEspPg)
    Me.SSTab1_TabPage2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.SSTab1_TabPage2.Location = New System.Drawing.Point(4, 24)
    Me.SSTab1_TabPage2.Name = "SSTab1_TabPage2"
    Me.SSTab1_TabPage2.Size = New System.Drawing.Size(545, 265)
    Me.SSTab1_TabPage2.TabIndex = 2
    Me.SSTab1_TabPage2.Text = "Espécies de Pagamento"
    '
    'CmdSelTodasFolhas
    '
    Me.CmdSelTodasFolhas.BackColor = System.Drawing.SystemColors.Control
    Me.CmdSelTodasFolhas.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.CmdSelTodasFolhas.ForeColor = System.Drawing.SystemColors.ControlText
    Me.CmdSelTodasFolhas.Location = New System.Drawing.Point(312, 238)
    Me.CmdSelTodasFolhas.Name = "CmdSelTodasFolhas"
    Me.CmdSelTodasFolhas.Size = New System.Drawing.Size(109, 22)
    Me.CmdSelTodasFolhas.TabIndex = 47
    Me.CmdSelTodasFolhas.Text = "&Seleciona Todos"
    Me.CmdSelTodasFolhas.UseVisualStyleBackColor = False
    '
    'CmdDesTodasFolhas
    '
    Me.CmdDesTodasFolhas.BackColor = System.Drawing.SystemColors.Control
    Me.CmdDesTodasFolhas.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.CmdDesTodasFolhas.ForeColor = System.Drawing.SystemColors.ControlText
    Me.CmdDesTodasFolhas.Location = New System.Drawing.Point(428, 238)
    Me.CmdDesTodasFolhas.Name = "CmdDesTodasFolhas"
    Me.CmdDesTodasFolhas.Size = New System.Drawing.Size(109, 22)
    Me.CmdDesTodasFolhas.TabIndex = 48
    Me.CmdDesTodasFolhas.Text = "&Desmarca Todos"
    Me.CmdDesTodasFolhas.UseVisualStyleBackColor = False
    '
    'Label4
    '
    Me.Label4.Appearance = VBLibrary.VB6AppearanceConstants.Flat
    Me.Label4.AutoSize = True
    Me.Label4.BackColor = System.Drawing.SystemColors.Window
    Me.Label4.BackStyle = VBLibrary.VB6BackStyleConstants.Transparent
    Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.Label4.ForeColor = System.Drawing.Color.Blue
    Me.Label4.Location = New System.Drawing.Point(270, 11)
    Me.Label4.Name = "Label4"
    Me.Label4.Size = New System.Drawing.Size(266, 13)
    Me.Label4.TabIndex = 35
    Me.Label4.Text = "(Assinale as espécies de pagamento a serem geradas.)"
    '
    'Label2
    '
    Me.Label2.AutoSize = True
    Me.Label2.BackColor = System.Drawing.SystemColors.Control
    Me.Label2.BackStyle = VBLibrary.VB6BackStyleConstants.Transparent
    Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
    Me.Label2.Location = New System.Drawing.Point(13, 11)
    Me.Label2.Name = "Label2"
    Me.Label2.Size = New System.Drawing.Size(251, 13)
    Me.Label2.TabIndex = 36
    Me.Label2.Text = "Espécies de Pagamento Conforme Plano de Contas"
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
    Me.grEspPg.Location = New System.Drawing.Point(16, 28)
    Me.grEspPg.Name = "grEspPg"
    Me.grEspPg.Redraw = False
    Me.grEspPg.Rows = 3
    Me.grEspPg.ScrollBars = VBLibrary.MSFlexGridLib.ScrollBarsSettings.flexScrollBarVertical
    Me.grEspPg.SelectionMode = VBLibrary.MSFlexGridLib.SelectionModeSettings.flexSelectionByRow
    Me.grEspPg.Size = New System.Drawing.Size(520, 206)
    Me.grEspPg.TabIndex = 37
    Me.grEspPg.WordWrap = True
    '
    'SSTab1_TabPage3
    '
    Me.SSTab1_TabPage3.BackColor = System.Drawing.SystemColors.Control
    Me.SSTab1_TabPage3.Controls.Add(Me.Label11)
    Me.SSTab1_TabPage3.Controls.Add(Me.grCot)
    Me.SSTab1_TabPage3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.SSTab1_TabPage3.Location = New System.Drawing.Point(4, 24)
    Me.SSTab1_TabPage3.Name = "SSTab1_TabPage3"
    Me.SSTab1_TabPage3.Size = New System.Drawing.Size(545, 265)
    Me.SSTab1_TabPage3.TabIndex = 3
    Me.SSTab1_TabPage3.Text = "Folhas Vinculadas"
    '
    'Label11
    '
    Me.Label11.AutoSize = True
    Me.Label11.BackColor = System.Drawing.SystemColors.Control
    Me.Label11.BackStyle = VBLibrary.VB6BackStyleConstants.Transparent
    Me.Label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.Label11.ForeColor = System.Drawing.SystemColors.ControlText
    Me.Label11.Location = New System.Drawing.Point(13, 11)
    Me.Label11.Name = "Label11"
    Me.Label11.Size = New System.Drawing.Size(292, 13)
    Me.Label11.TabIndex = 33
    Me.Label11.Text = "Folhas Vinculadas às Espécies de Pagamento Selecionadas"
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
    Me.grCot.Location = New System.Drawing.Point(16, 28)
    Me.grCot.Name = "grCot"
    Me.grCot.Redraw = False
    Me.grCot.ScrollBars = VBLibrary.MSFlexGridLib.ScrollBarsSettings.flexScrollBarVertical
    Me.grCot.SelectionMode = VBLibrary.MSFlexGridLib.SelectionModeSettings.flexSelectionByRow
    Me.grCot.Size = New System.Drawing.Size(520, 229)
    Me.grCot.TabIndex = 34
    '
    'f77GeraIntegracaoCPagar
    '
    Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
    Me.AutoSize = True
    Me.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
    Me.BorderStyle = VBLibrary.VBRUN.FormBorderStyleConstants.FixedSingle
    Me.ClientSize = New System.Drawing.Size(569, 426)
    Me.Controls.Add(Me.CRTBAR1)
    Me.Controls.Add(Me.Picture1)
    Me.Controls.Add(Me.cmdGeraCtbl)
    Me.Controls.Add(Me.SSTab1)
    Me.HelpContextID = 120306000
    Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
    Me.Location = New System.Drawing.Point(68, 70)
    Me.MaxButton = False
    Me.MDIChild = True
    Me.MinButton = False
    Me.MinimizeBox = False
    Me.Name = "f77GeraIntegracaoCPagar"
    Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
    Me.Text = "Integração Financeira"
    CType(Me.Picture1, System.ComponentModel.ISupportInitialize).EndInit()
    Me.Picture1.ResumeLayout(False)
    Me.Picture1.PerformLayout()
    CType(Me.CRTBAR1, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.SSTab1, System.ComponentModel.ISupportInitialize).EndInit()
    Me.SSTab1.ResumeLayout(False)
    Me.SSTab1_TabPage0.ResumeLayout(False)
    Me.SSTab1_TabPage0.PerformLayout()
    Me.Frame4.ResumeLayout(False)
    Me.Frame2.ResumeLayout(False)
    CType(Me.picOk, System.ComponentModel.ISupportInitialize).EndInit()
    Me.Frame1.ResumeLayout(False)
    Me.Frame1.PerformLayout()
    Me.Frame3.ResumeLayout(False)
    Me.Frame3.PerformLayout()
    CType(Me.PL1, System.ComponentModel.ISupportInitialize).EndInit()
    Me.SSTab1_TabPage1.ResumeLayout(False)
    Me.SSTab1_TabPage1.PerformLayout()
    Me.SSTab1_TabPage2.ResumeLayout(False)
    Me.SSTab1_TabPage2.PerformLayout()
    CType(Me.grEspPg, System.ComponentModel.ISupportInitialize).EndInit()
    Me.SSTab1_TabPage3.ResumeLayout(False)
    Me.SSTab1_TabPage3.PerformLayout()
    CType(Me.grCot, System.ComponentModel.ISupportInitialize).EndInit()
    Me.ResumeLayout(False)

  End Sub

#End Region

End Class
