<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class  f77TipoPlanoConta
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		MyBase.New()
		'This call is required by the Windows Form Designer.
		InitializeComponents()
		AddHandler CRTBAR1.Clicado, AddressOf CRTBAR1_Clicado
    End Sub

	<System.Diagnostics.DebuggerNonUserCode()> Protected Overrides Sub InitializeComponents()
		Me.ObjectIsInitializing = True
		InitializeComponent()
		opPlanoPermanente = New VBLibrary.VB6ControlArray(Of VBLibrary.VB6OptionButton)(New VBLibrary.VB6OptionButton() {opPlanoPermanente_001, opPlanoPermanente_000})
		Me.ObjectIsInitializing = False
	End Sub

	'Form overrides dispose to clean up the component list.
	<System.Diagnostics.DebuggerNonUserCode()> Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
		Try
			If Disposing AndAlso components IsNot Nothing Then
				components.Dispose()
			End If
		Finally
			MyBase.Dispose(Disposing)
		End Try
	End Sub

    ' Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

	Public opPlanoPermanente As VBLibrary.VB6ControlArray(Of VBLibrary.VB6OptionButton)
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(f77TipoPlanoConta))
        Me.frEdicao = New VBLibrary.VB6Frame()
        Me.chkHabilitado = New VBLibrary.VB6CheckBox()
        Me.txDenominacao = New VBLibrary.VB6TextBox()
        Me.txCodTpPlano = New VBLibrary.VB6TextBox()
        Me.Frame1 = New VBLibrary.VB6Frame()
        Me.opPlanoPermanente_001 = New VBLibrary.VB6OptionButton()
        Me.opPlanoPermanente_000 = New VBLibrary.VB6OptionButton()
        Me.Label1 = New VBLibrary.VB6Label()
        Me.Label6 = New VBLibrary.VB6Label()
        Me.Label7 = New VBLibrary.VB6Label()
        Me.Picture1 = New VBLibrary.VB6PictureBox()
        Me.Label11 = New VBLibrary.VB6Label()
        Me.Label12 = New VBLibrary.VB6Label()
        Me.grCot = New VBLibrary.VB6MSFlexGrid()
        Me.CRTBAR1 = New CRToolBar80.CRTBAR()
        Me.frEdicao.SuspendLayout()
        Me.Frame1.SuspendLayout()
        CType(Me.Picture1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Picture1.SuspendLayout()
        CType(Me.grCot, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CRTBAR1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'frEdicao
        '
        Me.frEdicao.BackColor = System.Drawing.SystemColors.Control
        Me.frEdicao.Controls.Add(Me.chkHabilitado)
        Me.frEdicao.Controls.Add(Me.txDenominacao)
        Me.frEdicao.Controls.Add(Me.txCodTpPlano)
        Me.frEdicao.Controls.Add(Me.Frame1)
        Me.frEdicao.Controls.Add(Me.Label1)
        Me.frEdicao.Controls.Add(Me.Label6)
        Me.frEdicao.Controls.Add(Me.Label7)
        Me.frEdicao.Enabled = False
        Me.frEdicao.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.frEdicao.ForeColor = System.Drawing.SystemColors.ControlText
        Me.frEdicao.Location = New System.Drawing.Point(4, 296)
        Me.frEdicao.Name = "frEdicao"
        Me.frEdicao.Size = New System.Drawing.Size(533, 165)
        Me.frEdicao.TabIndex = 9
        Me.frEdicao.TabStop = False
        Me.frEdicao.Text = "..."
        '
        'chkHabilitado
        '
        Me.chkHabilitado.BackColor = System.Drawing.SystemColors.Control
        Me.chkHabilitado.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkHabilitado.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkHabilitado.Location = New System.Drawing.Point(351, 23)
        Me.chkHabilitado.Name = "chkHabilitado"
        Me.chkHabilitado.Size = New System.Drawing.Size(175, 17)
        Me.chkHabilitado.TabIndex = 14
        Me.chkHabilitado.Text = "Plano de Contas Desabilitado"
        Me.chkHabilitado.UseVisualStyleBackColor = False
        '
        'txDenominacao
        '
        Me.txDenominacao.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txDenominacao.Location = New System.Drawing.Point(120, 44)
        Me.txDenominacao.MaxLength = 30
        Me.txDenominacao.Name = "txDenominacao"
        Me.txDenominacao.Size = New System.Drawing.Size(397, 20)
        Me.txDenominacao.TabIndex = 1
        '
        'txCodTpPlano
        '
        Me.txCodTpPlano.Enabled = False
        Me.txCodTpPlano.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txCodTpPlano.Location = New System.Drawing.Point(120, 20)
        Me.txCodTpPlano.MaxLength = 2
        Me.txCodTpPlano.Name = "txCodTpPlano"
        Me.txCodTpPlano.Size = New System.Drawing.Size(83, 20)
        Me.txCodTpPlano.TabIndex = 0
        '
        'Frame1
        '
        Me.Frame1.BackColor = System.Drawing.SystemColors.Control
        Me.Frame1.Controls.Add(Me.opPlanoPermanente_001)
        Me.Frame1.Controls.Add(Me.opPlanoPermanente_000)
        Me.Frame1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Frame1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame1.Location = New System.Drawing.Point(120, 68)
        Me.Frame1.Name = "Frame1"
        Me.Frame1.Size = New System.Drawing.Size(397, 41)
        Me.Frame1.TabIndex = 10
        Me.Frame1.TabStop = False
        Me.Frame1.Text = "Plano"
        '
        'opPlanoPermanente_001
        '
        Me.opPlanoPermanente_001.BackColor = System.Drawing.SystemColors.Control
        Me.opPlanoPermanente_001.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.opPlanoPermanente_001.ForeColor = System.Drawing.SystemColors.ControlText
        Me.opPlanoPermanente_001.Location = New System.Drawing.Point(176, 16)
        Me.opPlanoPermanente_001.Name = "opPlanoPermanente_001"
        Me.opPlanoPermanente_001.Size = New System.Drawing.Size(98, 17)
        Me.opPlanoPermanente_001.TabIndex = 3
        Me.opPlanoPermanente_001.TabStop = True
        Me.opPlanoPermanente_001.Text = "Trabalho"
        Me.opPlanoPermanente_001.UseVisualStyleBackColor = False
        '
        'opPlanoPermanente_000
        '
        Me.opPlanoPermanente_000.BackColor = System.Drawing.SystemColors.Control
        Me.opPlanoPermanente_000.Checked = True
        Me.opPlanoPermanente_000.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.opPlanoPermanente_000.ForeColor = System.Drawing.SystemColors.ControlText
        Me.opPlanoPermanente_000.Location = New System.Drawing.Point(36, 16)
        Me.opPlanoPermanente_000.Name = "opPlanoPermanente_000"
        Me.opPlanoPermanente_000.Size = New System.Drawing.Size(122, 17)
        Me.opPlanoPermanente_000.TabIndex = 2
        Me.opPlanoPermanente_000.TabStop = True
        Me.opPlanoPermanente_000.Text = "Permanente"
        Me.opPlanoPermanente_000.UseVisualStyleBackColor = False
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.SystemColors.Control
        Me.Label1.BackStyle = Global.VBLibrary.VB6BackStyleConstants.Transparent
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.Blue
        Me.Label1.Location = New System.Drawing.Point(4, 116)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(524, 43)
        Me.Label1.TabIndex = 13
        Me.Label1.Text = "O Plano de Trabalho não exige o cadastramento de contas, é utilizado como área de" & _
            " trabalho para a geração dos resumos contábeis disponívies na rotina de geração d" & _
            "a contabilização."
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.BackColor = System.Drawing.SystemColors.Control
        Me.Label6.BackStyle = Global.VBLibrary.VB6BackStyleConstants.Transparent
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label6.Location = New System.Drawing.Point(7, 23)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(110, 13)
        Me.Label6.TabIndex = 12
        Me.Label6.Text = "Cód. Plano de Contas"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.BackColor = System.Drawing.SystemColors.Control
        Me.Label7.BackStyle = Global.VBLibrary.VB6BackStyleConstants.Transparent
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label7.Location = New System.Drawing.Point(44, 47)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(73, 13)
        Me.Label7.TabIndex = 11
        Me.Label7.Text = "Denominação"
        '
        'Picture1
        '
        Me.Picture1.BackColor = System.Drawing.SystemColors.Window
        Me.Picture1.BorderStyle = Global.VBLibrary.VB6BorderStyleConstants.FixedSingle
        Me.Picture1.Controls.Add(Me.Label11)
        Me.Picture1.Controls.Add(Me.Label12)
        Me.Picture1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Picture1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Picture1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Picture1.Location = New System.Drawing.Point(0, 0)
        Me.Picture1.Name = "Picture1"
        Me.Picture1.Size = New System.Drawing.Size(544, 49)
        Me.Picture1.TabIndex = 5
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.BackColor = System.Drawing.SystemColors.Control
        Me.Label11.BackStyle = Global.VBLibrary.VB6BackStyleConstants.Transparent
        Me.Label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label11.Location = New System.Drawing.Point(8, 4)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(153, 13)
        Me.Label11.TabIndex = 6
        Me.Label11.Text = "Tipos de Plano de Contas"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.BackColor = System.Drawing.SystemColors.Control
        Me.Label12.BackStyle = Global.VBLibrary.VB6BackStyleConstants.Transparent
        Me.Label12.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label12.Location = New System.Drawing.Point(20, 24)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(189, 13)
        Me.Label12.TabIndex = 7
        Me.Label12.Text = "Cadastro de Tipos de Plano de Contas"
        '
        'grCot
        '
        Me.grCot.AllowBigSelection = False
        Me.grCot.AllowUserResizing = Global.VBLibrary.MSFlexGridLib.AllowUserResizeSettings.flexResizeColumns
        Me.grCot.Appearance = Global.VBLibrary.MSFlexGridLib.AppearanceSettings.flexFlat
        Me.grCot.BackColorBkg = System.Drawing.Color.Empty
        Me.grCot.BackColorFixed = System.Drawing.Color.Empty
        Me.grCot.BackColorSel = System.Drawing.Color.Empty
        Me.grCot.BorderStyle = Global.VBLibrary.MSFlexGridLib.BorderStyleSettings.flexBorderNone
        Me.grCot.Cols = 3
        Me.grCot.FixedCols = 0
        Me.grCot.FocusRect = Global.VBLibrary.MSFlexGridLib.FocusRectSettings.flexFocusNone
        Me.grCot.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grCot.ForeColorFixed = System.Drawing.Color.Empty
        Me.grCot.ForeColorSel = System.Drawing.Color.Empty
        Me.grCot.FormatString = Nothing
        Me.grCot.GridColor = System.Drawing.Color.Empty
        Me.grCot.GridColorFixed = System.Drawing.Color.Empty
        Me.grCot.GridLines = Global.VBLibrary.MSFlexGridLib.GridLineSettings.flexGridNone
        Me.grCot.GridLinesFixed = Global.VBLibrary.MSFlexGridLib.GridLineSettings.flexGridNone
        Me.grCot.GridLineWidth = CType(0, Short)
        Me.grCot.HighLight = Global.VBLibrary.MSFlexGridLib.HighLightSettings.flexHighlightNever
        Me.grCot.Location = New System.Drawing.Point(4, 92)
        Me.grCot.Name = "grCot"
        Me.grCot.Redraw = False
        Me.grCot.ScrollBars = Global.VBLibrary.MSFlexGridLib.ScrollBarsSettings.flexScrollBarVertical
        Me.grCot.SelectionMode = Global.VBLibrary.MSFlexGridLib.SelectionModeSettings.flexSelectionByRow
        Me.grCot.Size = New System.Drawing.Size(533, 197)
        Me.grCot.TabIndex = 4
        '
        'CRTBAR1
        '
        Me.CRTBAR1.Align = Global.VBLibrary.VBRUN.AlignConstants.vbAlignTop
        Me.CRTBAR1.BackColor = System.Drawing.SystemColors.Control
        Me.CRTBAR1.Dock = System.Windows.Forms.DockStyle.Top
        Me.CRTBAR1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CRTBAR1.Location = New System.Drawing.Point(0, 49)
        Me.CRTBAR1.Name = "CRTBAR1"
        Me.CRTBAR1.Size = New System.Drawing.Size(544, 39)
        Me.CRTBAR1.TabIndex = 8
        '
        'f77TipoPlanoConta
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.AutoSize = True
        Me.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.BorderStyle = Global.VBLibrary.VBRUN.FormBorderStyleConstants.FixedSingle
        Me.ClientSize = New System.Drawing.Size(544, 467)
        Me.Controls.Add(Me.CRTBAR1)
        Me.Controls.Add(Me.Picture1)
        Me.Controls.Add(Me.frEdicao)
        Me.Controls.Add(Me.grCot)
        Me.HelpContextID = 120101000
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Location = New System.Drawing.Point(25, 68)
        Me.MaxButton = False
        Me.MDIChild = True
        Me.Name = "f77TipoPlanoConta"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Tag = "6521000"
        Me.Text = "Cadastros"
        Me.frEdicao.ResumeLayout(False)
        Me.frEdicao.PerformLayout()
        Me.Frame1.ResumeLayout(False)
        CType(Me.Picture1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Picture1.ResumeLayout(False)
        Me.Picture1.PerformLayout()
        CType(Me.grCot, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CRTBAR1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
	Public WithEvents frEdicao As VBLibrary.VB6Frame
	Public WithEvents chkHabilitado As VBLibrary.VB6CheckBox
	Public WithEvents txDenominacao As VBLibrary.VB6TextBox
	Public WithEvents txCodTpPlano As VBLibrary.VB6TextBox
	Public WithEvents Frame1 As VBLibrary.VB6Frame
	Public WithEvents opPlanoPermanente_001 As VBLibrary.VB6OptionButton
	Public WithEvents opPlanoPermanente_000 As VBLibrary.VB6OptionButton
	Public WithEvents Label1 As VBLibrary.VB6Label
	Public WithEvents Label6 As VBLibrary.VB6Label
	Public WithEvents Label7 As VBLibrary.VB6Label
	Public WithEvents Picture1 As VBLibrary.VB6PictureBox
	Public WithEvents Label12 As VBLibrary.VB6Label
	Public WithEvents Label11 As VBLibrary.VB6Label
	Public WithEvents grCot As VBLibrary.VB6MSFlexGrid
	Public WithEvents CRTBAR1 As CRToolBar80.CRTBAR
#End Region 
End Class
