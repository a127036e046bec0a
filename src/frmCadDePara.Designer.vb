<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCadDePara
    Inherits VBLibrary.VB6Form

    'Descartar substituições de formulário para limpar a lista de componentes.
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

    'Exigido pelo Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'OBSERVAÇÃO: o procedimento a seguir é exigido pelo Windows Form Designer
    'Pode ser modificado usando o Windows Form Designer.  
    'Não o modifique usando o editor de códigos.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmCadDePara))
        Me.cmbTipoDePara = New VBLibrary.VB6ComboBox()
        Me.CRTBAR1 = New CRToolBar80.CRTBAR()
        Me.SSTab1 = New VBLibrary.VB6SSTab()
        Me.SSTab1_TabPage0 = New System.Windows.Forms.TabPage()
        Me.msfDados = New VBLibrary.VB6MSFlexGrid()
        Me.SSTab1_TabPage1 = New System.Windows.Forms.TabPage()
        Me.fraLotacao = New VBLibrary.VB6FrameNoBorder()
        Me.txtCodCCustoHumanus = New VBLibrary.VB6TextBox()
        Me.txtDenCCustoHumanus = New VBLibrary.VB6TextBox()
        Me.cmdPList_001 = New VBLibrary.VB6CommandButton()
        Me.Label6 = New VBLibrary.VB6Label()
        Me.Label5 = New VBLibrary.VB6Label()
        Me.PL1 = New CRPLst80.PL()
        Me.cmdPList_000 = New VBLibrary.VB6CommandButton()
        Me.txtDenHumanus = New VBLibrary.VB6TextBox()
        Me.txtDenDestino = New VBLibrary.VB6TextBox()
        Me.txtCodHumanus_000 = New VBLibrary.VB6TextBox()
        Me.txtCodDestino = New VBLibrary.VB6TextBox()
        Me.Label4 = New VBLibrary.VB6Label()
        Me.Label3 = New VBLibrary.VB6Label()
        Me.Label1 = New VBLibrary.VB6Label()
        Me.Label2 = New VBLibrary.VB6Label()
        Me.Label0 = New VBLibrary.VB6Label()
        CType(Me.CRTBAR1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SSTab1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SSTab1.SuspendLayout()
        Me.SSTab1_TabPage0.SuspendLayout()
        CType(Me.msfDados, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SSTab1_TabPage1.SuspendLayout()
        Me.fraLotacao.SuspendLayout()
        CType(Me.PL1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'cmbTipoDePara
        '
        Me.cmbTipoDePara.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTipoDePara.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbTipoDePara.Location = New System.Drawing.Point(13, 56)
        Me.cmbTipoDePara.Name = "cmbTipoDePara"
        Me.cmbTipoDePara.Size = New System.Drawing.Size(601, 22)
        Me.cmbTipoDePara.Sorted = True
        Me.cmbTipoDePara.Style = VBLibrary.VBRUN.ComboBoxConstants.vbComboDropDownList
        Me.cmbTipoDePara.TabIndex = 10
        '
        'CRTBAR1
        '
        Me.CRTBAR1.Align = VBLibrary.VBRUN.AlignConstants.vbAlignTop
        Me.CRTBAR1.BackColor = System.Drawing.SystemColors.Control
        Me.CRTBAR1.Dock = System.Windows.Forms.DockStyle.Top
        Me.CRTBAR1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CRTBAR1.Location = New System.Drawing.Point(0, 0)
        Me.CRTBAR1.Name = "CRTBAR1"
        Me.CRTBAR1.Size = New System.Drawing.Size(627, 39)
        Me.CRTBAR1.TabIndex = 8
        '
        'SSTab1
        '
        Me.SSTab1.Controls.Add(Me.SSTab1_TabPage0)
        Me.SSTab1.Controls.Add(Me.SSTab1_TabPage1)
        Me.SSTab1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SSTab1.ItemSize = New System.Drawing.Size(62, 20)
        Me.SSTab1.Location = New System.Drawing.Point(13, 87)
        Me.SSTab1.Multiline = True
        Me.SSTab1.Name = "SSTab1"
        Me.SSTab1.SelectedIndex = 0
        Me.SSTab1.ShowToolTips = True
        Me.SSTab1.Size = New System.Drawing.Size(601, 241)
        Me.SSTab1.SizeMode = System.Windows.Forms.TabSizeMode.FillToRight
        Me.SSTab1.Tab = CType(0, Short)
        Me.SSTab1.TabCaptionAlignment = System.Drawing.StringAlignment.Center
        Me.SSTab1.TabIndex = 4
        Me.SSTab1.TabMaxWidth = 0!
        '
        'SSTab1_TabPage0
        '
        Me.SSTab1_TabPage0.BackColor = System.Drawing.SystemColors.Control
        Me.SSTab1_TabPage0.Controls.Add(Me.msfDados)
        Me.SSTab1_TabPage0.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SSTab1_TabPage0.Location = New System.Drawing.Point(4, 24)
        Me.SSTab1_TabPage0.Name = "SSTab1_TabPage0"
        Me.SSTab1_TabPage0.Size = New System.Drawing.Size(593, 213)
        Me.SSTab1_TabPage0.TabIndex = 0
        Me.SSTab1_TabPage0.Text = "Cadastro"
        '
        'msfDados
        '
        Me.msfDados.AllowBigSelection = False
        Me.msfDados.Appearance = VBLibrary.MSFlexGridLib.AppearanceSettings.flexFlat
        Me.msfDados.BackColorBkg = System.Drawing.Color.Empty
        Me.msfDados.BackColorFixed = System.Drawing.Color.Empty
        Me.msfDados.BackColorSel = System.Drawing.Color.Empty
        Me.msfDados.BorderStyle = VBLibrary.MSFlexGridLib.BorderStyleSettings.flexBorderNone
        Me.msfDados.Cols = 3
        Me.msfDados.FixedCols = 0
        Me.msfDados.FocusRect = VBLibrary.MSFlexGridLib.FocusRectSettings.flexFocusNone
        Me.msfDados.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.msfDados.ForeColorFixed = System.Drawing.Color.Empty
        Me.msfDados.ForeColorSel = System.Drawing.Color.Empty
        Me.msfDados.FormatString = Nothing
        Me.msfDados.GridColor = System.Drawing.Color.Empty
        Me.msfDados.GridColorFixed = System.Drawing.Color.Empty
        Me.msfDados.GridLines = VBLibrary.MSFlexGridLib.GridLineSettings.flexGridNone
        Me.msfDados.GridLinesFixed = VBLibrary.MSFlexGridLib.GridLineSettings.flexGridNone
        Me.msfDados.GridLineWidth = CType(0, Short)
        Me.msfDados.HighLight = VBLibrary.MSFlexGridLib.HighLightSettings.flexHighlightNever
        Me.msfDados.Location = New System.Drawing.Point(12, 20)
        Me.msfDados.Name = "msfDados"
        Me.msfDados.Redraw = False
        Me.msfDados.Size = New System.Drawing.Size(577, 189)
        Me.msfDados.TabIndex = 7
        '
        'SSTab1_TabPage1
        '
        Me.SSTab1_TabPage1.BackColor = System.Drawing.SystemColors.Control
        Me.SSTab1_TabPage1.Controls.Add(Me.fraLotacao)
        Me.SSTab1_TabPage1.Controls.Add(Me.PL1)
        Me.SSTab1_TabPage1.Controls.Add(Me.cmdPList_000)
        Me.SSTab1_TabPage1.Controls.Add(Me.txtDenHumanus)
        Me.SSTab1_TabPage1.Controls.Add(Me.txtDenDestino)
        Me.SSTab1_TabPage1.Controls.Add(Me.txtCodHumanus_000)
        Me.SSTab1_TabPage1.Controls.Add(Me.txtCodDestino)
        Me.SSTab1_TabPage1.Controls.Add(Me.Label4)
        Me.SSTab1_TabPage1.Controls.Add(Me.Label3)
        Me.SSTab1_TabPage1.Controls.Add(Me.Label1)
        Me.SSTab1_TabPage1.Controls.Add(Me.Label2)
        Me.SSTab1_TabPage1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SSTab1_TabPage1.Location = New System.Drawing.Point(4, 24)
        Me.SSTab1_TabPage1.Name = "SSTab1_TabPage1"
        Me.SSTab1_TabPage1.Size = New System.Drawing.Size(593, 213)
        Me.SSTab1_TabPage1.TabIndex = 1
        Me.SSTab1_TabPage1.Text = "Edição"
        '
        'fraLotacao
        '
        Me.fraLotacao.BackColor = System.Drawing.SystemColors.Control
        Me.fraLotacao.Controls.Add(Me.txtCodCCustoHumanus)
        Me.fraLotacao.Controls.Add(Me.txtDenCCustoHumanus)
        Me.fraLotacao.Controls.Add(Me.cmdPList_001)
        Me.fraLotacao.Controls.Add(Me.Label6)
        Me.fraLotacao.Controls.Add(Me.Label5)
        Me.fraLotacao.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.fraLotacao.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraLotacao.Location = New System.Drawing.Point(8, 64)
        Me.fraLotacao.Name = "fraLotacao"
        Me.fraLotacao.Size = New System.Drawing.Size(585, 49)
        Me.fraLotacao.TabIndex = 14
        Me.fraLotacao.Visible = False
        '
        'txtCodCCustoHumanus
        '
        Me.txtCodCCustoHumanus.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCodCCustoHumanus.ForeColor = System.Drawing.SystemColors.InactiveCaption
        Me.txtCodCCustoHumanus.Location = New System.Drawing.Point(3, 16)
        Me.txtCodCCustoHumanus.MaxLength = 50
        Me.txtCodCCustoHumanus.Name = "txtCodCCustoHumanus"
        Me.txtCodCCustoHumanus.ReadOnly = True
        Me.txtCodCCustoHumanus.Size = New System.Drawing.Size(136, 20)
        Me.txtCodCCustoHumanus.TabIndex = 17
        '
        'txtDenCCustoHumanus
        '
        Me.txtDenCCustoHumanus.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDenCCustoHumanus.ForeColor = System.Drawing.SystemColors.InactiveCaption
        Me.txtDenCCustoHumanus.Location = New System.Drawing.Point(179, 16)
        Me.txtDenCCustoHumanus.MaxLength = 70
        Me.txtDenCCustoHumanus.Name = "txtDenCCustoHumanus"
        Me.txtDenCCustoHumanus.ReadOnly = True
        Me.txtDenCCustoHumanus.Size = New System.Drawing.Size(400, 20)
        Me.txtDenCCustoHumanus.TabIndex = 16
        '
        'cmdPList_001
        '
        Me.cmdPList_001.BackColor = System.Drawing.SystemColors.Control
        Me.cmdPList_001.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdPList_001.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdPList_001.Location = New System.Drawing.Point(142, 16)
        Me.cmdPList_001.Name = "cmdPList_001"
        Me.cmdPList_001.Picture = CType(resources.GetObject("cmdPList_001.Picture"), System.Drawing.Image)
        Me.cmdPList_001.Size = New System.Drawing.Size(20, 20)
        Me.cmdPList_001.TabIndex = 15
        Me.cmdPList_001.Text = "..."
        Me.cmdPList_001.UseVisualStyleBackColor = False
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.BackColor = System.Drawing.SystemColors.Control
        Me.Label6.BackStyle = VBLibrary.VB6BackStyleConstants.vb6TransparentOpaque
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label6.Location = New System.Drawing.Point(179, 0)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(73, 13)
        Me.Label6.TabIndex = 19
        Me.Label6.Text = "Denominação"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.BackColor = System.Drawing.SystemColors.Control
        Me.Label5.BackStyle = VBLibrary.VB6BackStyleConstants.vb6TransparentOpaque
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label5.Location = New System.Drawing.Point(4, 0)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(120, 13)
        Me.Label5.TabIndex = 18
        Me.Label5.Text = "Cód. C. Custo Humanus"
        '
        'PL1
        '
        Me.PL1.BackColor = System.Drawing.SystemColors.Control
        Me.PL1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PL1.InvisibleAtRuntime = True
        Me.PL1.KeyPreview = True
        Me.PL1.Location = New System.Drawing.Point(152, 128)
        Me.PL1.Name = "PL1"
        Me.PL1.Size = New System.Drawing.Size(22, 22)
        Me.PL1.TabIndex = 15
        '
        'cmdPList_000
        '
        Me.cmdPList_000.BackColor = System.Drawing.SystemColors.Control
        Me.cmdPList_000.Enabled = False
        Me.cmdPList_000.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdPList_000.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdPList_000.Location = New System.Drawing.Point(152, 36)
        Me.cmdPList_000.Name = "cmdPList_000"
        Me.cmdPList_000.Picture = CType(resources.GetObject("cmdPList_000.Picture"), System.Drawing.Image)
        Me.cmdPList_000.Size = New System.Drawing.Size(20, 20)
        Me.cmdPList_000.TabIndex = 13
        Me.cmdPList_000.Text = "..."
        Me.cmdPList_000.UseVisualStyleBackColor = False
        '
        'txtDenHumanus
        '
        Me.txtDenHumanus.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDenHumanus.ForeColor = System.Drawing.SystemColors.InactiveCaption
        Me.txtDenHumanus.Location = New System.Drawing.Point(188, 36)
        Me.txtDenHumanus.MaxLength = 70
        Me.txtDenHumanus.Name = "txtDenHumanus"
        Me.txtDenHumanus.ReadOnly = True
        Me.txtDenHumanus.Size = New System.Drawing.Size(400, 20)
        Me.txtDenHumanus.TabIndex = 1
        '
        'txtDenDestino
        '
        Me.txtDenDestino.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDenDestino.Location = New System.Drawing.Point(188, 128)
        Me.txtDenDestino.MaxLength = 70
        Me.txtDenDestino.Name = "txtDenDestino"
        Me.txtDenDestino.Size = New System.Drawing.Size(400, 20)
        Me.txtDenDestino.TabIndex = 3
        '
        'txtCodHumanus_000
        '
        Me.txtCodHumanus_000.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCodHumanus_000.ForeColor = System.Drawing.SystemColors.InactiveCaption
        Me.txtCodHumanus_000.Location = New System.Drawing.Point(12, 36)
        Me.txtCodHumanus_000.MaxLength = 50
        Me.txtCodHumanus_000.Name = "txtCodHumanus_000"
        Me.txtCodHumanus_000.ReadOnly = True
        Me.txtCodHumanus_000.Size = New System.Drawing.Size(136, 20)
        Me.txtCodHumanus_000.TabIndex = 0
        '
        'txtCodDestino
        '
        Me.txtCodDestino.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCodDestino.Location = New System.Drawing.Point(12, 128)
        Me.txtCodDestino.MaxLength = 50
        Me.txtCodDestino.Name = "txtCodDestino"
        Me.txtCodDestino.Size = New System.Drawing.Size(136, 20)
        Me.txtCodDestino.TabIndex = 2
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.BackColor = System.Drawing.SystemColors.Control
        Me.Label4.BackStyle = VBLibrary.VB6BackStyleConstants.vb6TransparentOpaque
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label4.Location = New System.Drawing.Point(188, 112)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(73, 13)
        Me.Label4.TabIndex = 12
        Me.Label4.Text = "Denominação"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.SystemColors.Control
        Me.Label3.BackStyle = VBLibrary.VB6BackStyleConstants.vb6TransparentOpaque
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label3.Location = New System.Drawing.Point(12, 112)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(68, 13)
        Me.Label3.TabIndex = 9
        Me.Label3.Text = "Cód. Destino"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.SystemColors.Control
        Me.Label1.BackStyle = VBLibrary.VB6BackStyleConstants.vb6TransparentOpaque
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(12, 20)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(77, 13)
        Me.Label1.TabIndex = 6
        Me.Label1.Text = "Cód. Humanus"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.SystemColors.Control
        Me.Label2.BackStyle = VBLibrary.VB6BackStyleConstants.vb6TransparentOpaque
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2.Location = New System.Drawing.Point(188, 20)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(73, 13)
        Me.Label2.TabIndex = 5
        Me.Label2.Text = "Denominação"
        '
        'Label0
        '
        Me.Label0.AutoSize = True
        Me.Label0.BackColor = System.Drawing.SystemColors.Control
        Me.Label0.BackStyle = VBLibrary.VB6BackStyleConstants.vb6TransparentOpaque
        Me.Label0.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label0.Location = New System.Drawing.Point(13, 40)
        Me.Label0.Name = "Label0"
        Me.Label0.Size = New System.Drawing.Size(82, 13)
        Me.Label0.TabIndex = 11
        Me.Label0.Text = "Tipo de DePara"
        '
        'frmCadDePara
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BorderStyle = VBLibrary.VBRUN.FormBorderStyleConstants.vbFixedSingle
        Me.ClientSize = New System.Drawing.Size(627, 336)
        Me.Controls.Add(Me.CRTBAR1)
        Me.Controls.Add(Me.cmbTipoDePara)
        Me.Controls.Add(Me.SSTab1)
        Me.Controls.Add(Me.Label0)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(149, 137)
        Me.MaxButton = False
        Me.MDIChild = True
        Me.MinButton = False
        Me.MinimizeBox = False
        Me.Name = "frmCadDePara"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Cadastro de De-Para"
        CType(Me.CRTBAR1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SSTab1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SSTab1.ResumeLayout(False)
        Me.SSTab1_TabPage0.ResumeLayout(False)
        CType(Me.msfDados, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SSTab1_TabPage1.ResumeLayout(False)
        Me.SSTab1_TabPage1.PerformLayout()
        Me.fraLotacao.ResumeLayout(False)
        Me.fraLotacao.PerformLayout()
        CType(Me.PL1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Public WithEvents cmbTipoDePara As VBLibrary.VB6ComboBox
    Public WithEvents CRTBAR1 As CRToolBar80.CRTBAR
    Public WithEvents SSTab1 As VBLibrary.VB6SSTab
    Public WithEvents SSTab1_TabPage0 As System.Windows.Forms.TabPage
    Public WithEvents msfDados As VBLibrary.VB6MSFlexGrid
    Public WithEvents SSTab1_TabPage1 As System.Windows.Forms.TabPage
    Public WithEvents fraLotacao As VBLibrary.VB6FrameNoBorder
    Public WithEvents txtCodCCustoHumanus As VBLibrary.VB6TextBox
    Public WithEvents txtDenCCustoHumanus As VBLibrary.VB6TextBox
    Public WithEvents cmdPList_001 As VBLibrary.VB6CommandButton
    Public WithEvents Label6 As VBLibrary.VB6Label
    Public WithEvents Label5 As VBLibrary.VB6Label
    Public WithEvents PL1 As CRPLst80.PL
    Public WithEvents cmdPList_000 As VBLibrary.VB6CommandButton
    Public WithEvents txtDenHumanus As VBLibrary.VB6TextBox
    Public WithEvents txtDenDestino As VBLibrary.VB6TextBox
    Public WithEvents txtCodHumanus_000 As VBLibrary.VB6TextBox
    Public WithEvents txtCodDestino As VBLibrary.VB6TextBox
    Public WithEvents Label4 As VBLibrary.VB6Label
    Public WithEvents Label3 As VBLibrary.VB6Label
    Public WithEvents Label1 As VBLibrary.VB6Label
    Public WithEvents Label2 As VBLibrary.VB6Label
    Public WithEvents Label0 As VBLibrary.VB6Label
End Class
