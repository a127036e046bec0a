<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class f77CalendHeader
    Inherits VBLibrary.VB6Form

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

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.frEdicao = New VBLibrary.VB6Frame()
        Me.txCodCalend = New VBLibrary.VB6TextBox()
        Me.txDescricao = New VBLibrary.VB6TextBox()
        Me.chkHabilitado = New VBLibrary.VB6CheckBox()
        Me.Label1 = New VBLibrary.VB6Label()
        Me.Label7 = New VBLibrary.VB6Label()
        Me.grCot = New VBLibrary.VB6MSFlexGrid()
        Me.CRTBAR1 = New CRToolBar80.CRTBAR()
        Me.frEdicao.SuspendLayout()
        Me.SuspendLayout()
        '
        'frEdicao
        '
        Me.frEdicao.Controls.Add(Me.txCodCalend)
        Me.frEdicao.Controls.Add(Me.txDescricao)
        Me.frEdicao.Controls.Add(Me.chkHabilitado)
        Me.frEdicao.Controls.Add(Me.Label1)
        Me.frEdicao.Controls.Add(Me.Label7)
        Me.frEdicao.Enabled = False
        Me.frEdicao.Location = New System.Drawing.Point(8, 248)
        Me.frEdicao.Name = "frEdicao"
        Me.frEdicao.Size = New System.Drawing.Size(449, 96)
        Me.frEdicao.Text = "..."
        '
        'txCodCalend
        '
        Me.txCodCalend.Enabled = False
        Me.txCodCalend.Location = New System.Drawing.Point(100, 20)
        Me.txCodCalend.MaxLength = 20
        Me.txCodCalend.Name = "txCodCalend"
        Me.txCodCalend.Size = New System.Drawing.Size(83, 20)
        '
        'txDescricao
        '
        Me.txDescricao.Location = New System.Drawing.Point(100, 48)
        Me.txDescricao.MaxLength = 70
        Me.txDescricao.Name = "txDescricao"
        Me.txDescricao.Size = New System.Drawing.Size(337, 20)
        '
        'chkHabilitado
        '
        Me.chkHabilitado.Location = New System.Drawing.Point(250, 20)
        Me.chkHabilitado.Name = "chkHabilitado"
        Me.chkHabilitado.Size = New System.Drawing.Size(187, 17)
        Me.chkHabilitado.Text = "Calendário Desabilitado"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(8, 23)
        Me.Label1.Name = "Label1"
        Me.Label1.Text = "Cód. Calendário"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(8, 51)
        Me.Label7.Name = "Label7"
        Me.Label7.Text = "Descrição"
        '
        'grCot
        '
        Me.grCot.FixedCols = 0
        Me.grCot.Location = New System.Drawing.Point(8, 48)
        Me.grCot.Name = "grCot"
        Me.grCot.SelectionMode = VBLibrary.MSFlexGridLib.SelectionModeSettings.flexSelectionByRow
        Me.grCot.Size = New System.Drawing.Size(449, 189)
        '
        'CRTBAR1
        '
        Me.CRTBAR1.Dock = System.Windows.Forms.DockStyle.Top
        Me.CRTBAR1.Name = "CRTBAR1"
        Me.CRTBAR1.Size = New System.Drawing.Size(465, 39)
        '
        'f77CalendHeader
        '
        Me.ClientSize = New System.Drawing.Size(465, 352)
        Me.Controls.Add(Me.CRTBAR1)
        Me.Controls.Add(Me.frEdicao)
        Me.Controls.Add(Me.grCot)
        Me.MaxButton = False
        Me.MDIChild = True
        Me.Name = "f77CalendHeader"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Calendário de Pagamentos"
        Me.frEdicao.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Public WithEvents frEdicao As VBLibrary.VB6Frame
    Public WithEvents txCodCalend As VBLibrary.VB6TextBox
    Public WithEvents txDescricao As VBLibrary.VB6TextBox
    Public WithEvents chkHabilitado As VBLibrary.VB6CheckBox
    Public WithEvents Label1 As VBLibrary.VB6Label
    Public WithEvents Label7 As VBLibrary.VB6Label
    Public WithEvents grCot As VBLibrary.VB6MSFlexGrid
    Public WithEvents CRTBAR1 As CRToolBar80.CRTBAR
End Class
