Imports VBLibrary

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MDIZentaRia

    'Form overrides dispose to clean up the component list.
    <Global.System.Diagnostics.DebuggerNonUserCode()> _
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

    Public mnuArqOpc As VB6ControlArray(Of VB6Menu)
    Public mnuCadOpc As VB6ControlArray(Of VB6Menu)
    Public mnuCadAuxOpc As VB6ControlArray(Of VB6Menu)
    Public mnuApropOpc As VB6ControlArray(Of VB6Menu)
    Public mnuContOpc As VB6ControlArray(Of VB6Menu)
    Public mnuIntFin As VB6ControlArray(Of VB6Menu)
    Public mnuCustomOpc As VB6ControlArray(Of VB6Menu)
    Public mnuAjuOpc As VB6ControlArray(Of VB6Menu)
    Public WithEvents ImageList1 As VB6ImageList
    Public WithEvents Timer1 As VB6Timer
    Public WithEvents Toolbar As VB6Toolbar
    Public WithEvents picSelEmp As VB6PictureBox
    Public WithEvents cbEmpresa As VB6ComboBox
    Public WithEvents cmdFecha As VB6CommandButton
    Public WithEvents Label1 As VB6Label
    Public WithEvents stBar As VB6StatusBar
    Public WithEvents MenuStrip1 As VB6MainMenu
    Public WithEvents mnuArquivo As VB6Menu
    Public WithEvents mnuArqOpc_000 As VB6Menu
    Public WithEvents mnuArqOpc_001 As System.Windows.Forms.ToolStripSeparator
    Public WithEvents mnuArqOpc_002 As VB6Menu
    Public WithEvents mnuArqOpc_003 As VB6Menu
    Public WithEvents mnuArqOpc_004 As VB6Menu
    Public WithEvents mnuArqOpc_005 As System.Windows.Forms.ToolStripSeparator
    Public WithEvents mnuArqOpc_006 As VB6Menu
    Public WithEvents mnuCadastros As VB6Menu
    Public WithEvents mnuCadOpc_000 As VB6Menu
    Public WithEvents mnuCadOpc_001 As VB6Menu
    Public WithEvents mnuCadOpc_002 As VB6Menu
    Public WithEvents mnuCadOpc_003 As System.Windows.Forms.ToolStripSeparator
    Public WithEvents mnuCadOpc_004 As VB6Menu
    Public WithEvents mnuCadAuxOpc_000 As VB6Menu
    Public WithEvents mnuCadAuxOpc_001 As VB6Menu
    Public WithEvents mnuCadAuxOpc_002 As VB6Menu
    Public WithEvents mnuApropRat As VB6Menu
    Public WithEvents mnuApropOpc_000 As VB6Menu
    Public WithEvents mnuApropOpc_001 As System.Windows.Forms.ToolStripSeparator
    Public WithEvents mnuApropOpc_002 As VB6Menu
    Public WithEvents mnuApropOpc_003 As System.Windows.Forms.ToolStripSeparator
    Public WithEvents mnuApropOpc_004 As VB6Menu
    Public WithEvents mnuApropOpc_005 As VB6Menu
    Public WithEvents mnuContab As VB6Menu
    Public WithEvents mnuContOpc_000 As VB6Menu
    Public WithEvents mnuContOpc_001 As VB6Menu
    Public WithEvents mnuContOpc_002 As System.Windows.Forms.ToolStripSeparator
    Public WithEvents mnuContOpc_003 As VB6Menu
    Public WithEvents mnuContOpc_004 As System.Windows.Forms.ToolStripSeparator
    Public WithEvents mnuContOpc_005 As VB6Menu
    Public WithEvents mnuContOpc_006 As System.Windows.Forms.ToolStripSeparator
    Public WithEvents mnuContOpc_007 As VB6Menu
    Public WithEvents mnuIntegrFinanc As VB6Menu
    Public WithEvents mnuIntFin_000 As VB6Menu
    Public WithEvents mnuIntFin_001 As VB6Menu
    Public WithEvents mnuCustom As VB6Menu
    Public WithEvents mnuCustomOpc_000 As VB6Menu
    Public WithEvents mnuAjuda As VB6Menu
    Public WithEvents mnuAjuOpc_000 As VB6Menu
    Public WithEvents mnuAjuOpc_001 As System.Windows.Forms.ToolStripSeparator
    Public WithEvents mnuAjuOpc_002 As VB6Menu
    Public WithEvents Toolbar_Control As System.Windows.Forms.ToolStrip
    Public WithEvents Toolbar_Button1 As System.Windows.Forms.ToolStripButton
    Public WithEvents Toolbar_Button2 As System.Windows.Forms.ToolStripButton
    Public WithEvents Toolbar_Button3 As System.Windows.Forms.ToolStripSeparator
    Public WithEvents Toolbar_Button4 As System.Windows.Forms.ToolStripButton
    Public WithEvents Toolbar_Button5 As System.Windows.Forms.ToolStripButton
    Public WithEvents Toolbar_Button6 As System.Windows.Forms.ToolStripButton
    Public WithEvents Toolbar_Button7 As System.Windows.Forms.ToolStripSeparator
    Public WithEvents Toolbar_Button8 As System.Windows.Forms.ToolStripButton
    Public WithEvents Toolbar_Button9 As System.Windows.Forms.ToolStripButton
    Public WithEvents Toolbar_Button10 As System.Windows.Forms.ToolStripButton
    Public WithEvents Toolbar_Button11 As System.Windows.Forms.ToolStripSeparator
    Public WithEvents Toolbar_Button12 As System.Windows.Forms.ToolStripButton
    Public WithEvents Toolbar_Button13 As System.Windows.Forms.ToolStripButton
    Public WithEvents Toolbar_Button99 As System.Windows.Forms.ToolStripButton
    Public WithEvents ImageList1_Control As System.Windows.Forms.ImageList
    Public WithEvents stBar_Control As System.Windows.Forms.StatusStrip
    Public WithEvents stBar_Panel1 As System.Windows.Forms.ToolStripStatusLabel
    Public WithEvents stBar_Panel2 As System.Windows.Forms.ToolStripStatusLabel
    Public WithEvents stBar_Panel3 As System.Windows.Forms.ToolStripStatusLabel
    Public WithEvents stBar_Panel4 As System.Windows.Forms.ToolStripStatusLabel

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(MDIZentaRia))
        Me.ImageList1 = New VBLibrary.VB6ImageList()
        Me.ImageList1_Control = New System.Windows.Forms.ImageList(Me.components)
        Me.Timer1 = New VBLibrary.VB6Timer(Me.components)
        Me.Toolbar = New VBLibrary.VB6Toolbar()
        Me.Toolbar_Control = New System.Windows.Forms.ToolStrip()
        Me.Toolbar_Button1 = New System.Windows.Forms.ToolStripButton()
        Me.Toolbar_Button2 = New System.Windows.Forms.ToolStripButton()
        Me.Toolbar_Button3 = New System.Windows.Forms.ToolStripSeparator()
        Me.Toolbar_Button4 = New System.Windows.Forms.ToolStripButton()
        Me.Toolbar_Button5 = New System.Windows.Forms.ToolStripButton()
        Me.Toolbar_Button6 = New System.Windows.Forms.ToolStripButton()
        Me.Toolbar_Button7 = New System.Windows.Forms.ToolStripSeparator()
        Me.Toolbar_Button8 = New System.Windows.Forms.ToolStripButton()
        Me.Toolbar_Button9 = New System.Windows.Forms.ToolStripButton()
        Me.Toolbar_Button10 = New System.Windows.Forms.ToolStripButton()
        Me.Toolbar_Button11 = New System.Windows.Forms.ToolStripSeparator()
        Me.Toolbar_Button12 = New System.Windows.Forms.ToolStripButton()
        Me.Toolbar_Button13 = New System.Windows.Forms.ToolStripButton()
        Me.Toolbar_Button99 = New System.Windows.Forms.ToolStripButton()
        Me.picSelEmp = New VBLibrary.VB6PictureBox()
        Me.cbEmpresa = New VBLibrary.VB6ComboBox()
        Me.cmdFecha = New VBLibrary.VB6CommandButton()
        Me.Label1 = New VBLibrary.VB6Label()
        Me.stBar = New VBLibrary.VB6StatusBar()
        Me.stBar_Control = New System.Windows.Forms.StatusStrip()
        Me.stBar_Panel1 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.stBar_Panel2 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.stBar_Panel3 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.MenuStrip1 = New VBLibrary.VB6MainMenu()
        Me.mnuArquivo = New VBLibrary.VB6Menu()
        Me.mnuArqOpc_000 = New VBLibrary.VB6Menu()
        Me.mnuArqOpc_001 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuArqOpc_002 = New VBLibrary.VB6Menu()
        Me.mnuArqOpc_003 = New VBLibrary.VB6Menu()
        Me.mnuArqOpc_004 = New VBLibrary.VB6Menu()
        Me.mnuArqOpc_005 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuArqOpc_006 = New VBLibrary.VB6Menu()
        Me.mnuCadastros = New VBLibrary.VB6Menu()
        Me.mnuCadOpc_000 = New VBLibrary.VB6Menu()
        Me.mnuCadOpc_001 = New VBLibrary.VB6Menu()
        Me.mnuCadOpc_002 = New VBLibrary.VB6Menu()
        Me.mnuCadOpc_003 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuCadOpc_004 = New VBLibrary.VB6Menu()
        Me.mnuCadAuxOpc_000 = New VBLibrary.VB6Menu()
        Me.mnuCadAuxOpc_001 = New VBLibrary.VB6Menu()
        Me.mnuCadAuxOpc_002 = New VBLibrary.VB6Menu()
        Me.mnuApropRat = New VBLibrary.VB6Menu()
        Me.mnuApropOpc_000 = New VBLibrary.VB6Menu()
        Me.mnuApropOpc_001 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuApropOpc_002 = New VBLibrary.VB6Menu()
        Me.mnuApropOpc_003 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuApropOpc_004 = New VBLibrary.VB6Menu()
        Me.mnuApropOpc_005 = New VBLibrary.VB6Menu()
        Me.mnuContab = New VBLibrary.VB6Menu()
        Me.mnuContOpc_000 = New VBLibrary.VB6Menu()
        Me.mnuContOpc_001 = New VBLibrary.VB6Menu()
        Me.mnuContOpc_002 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuContOpc_003 = New VBLibrary.VB6Menu()
        Me.mnuContOpc_004 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuContOpc_005 = New VBLibrary.VB6Menu()
        Me.mnuContOpc_006 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuContOpc_007 = New VBLibrary.VB6Menu()
        Me.mnuIntegrFinanc = New VBLibrary.VB6Menu()
        Me.mnuIntFin_000 = New VBLibrary.VB6Menu()
        Me.mnuIntFin_001 = New VBLibrary.VB6Menu()
        Me.mnuCustom = New VBLibrary.VB6Menu()
        Me.mnuCustomOpc_000 = New VBLibrary.VB6Menu()
        Me.mnuAjuda = New VBLibrary.VB6Menu()
        Me.mnuAjuOpc_000 = New VBLibrary.VB6Menu()
        Me.mnuAjuOpc_001 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuAjuOpc_002 = New VBLibrary.VB6Menu()
        Me.stBar_Panel4 = New System.Windows.Forms.ToolStripStatusLabel()
        CType(Me.ImageList1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Toolbar, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Toolbar_Control.SuspendLayout()
        CType(Me.picSelEmp, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.picSelEmp.SuspendLayout()
        CType(Me.stBar, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.stBar_Control.SuspendLayout()
        Me.MenuStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'ImageList1
        '
        Me.ImageList1.ImageList = Me.ImageList1_Control
        Me.ImageList1.MaskColor = System.Drawing.Color.Silver
        Me.ImageList1.Name = "ImageList1"
        Me.ImageList1.Name6 = "ImageList1"
        Me.ImageList1.ParentForm = Me
        '
        'ImageList1_Control
        '
        Me.ImageList1_Control.ImageStream = CType(resources.GetObject("ImageList1_Control.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1_Control.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1_Control.Images.SetKeyName(0, "")
        Me.ImageList1_Control.Images.SetKeyName(1, "")
        Me.ImageList1_Control.Images.SetKeyName(2, "")
        Me.ImageList1_Control.Images.SetKeyName(3, "")
        Me.ImageList1_Control.Images.SetKeyName(4, "")
        Me.ImageList1_Control.Images.SetKeyName(5, "")
        Me.ImageList1_Control.Images.SetKeyName(6, "")
        Me.ImageList1_Control.Images.SetKeyName(7, "")
        Me.ImageList1_Control.Images.SetKeyName(8, "")
        Me.ImageList1_Control.Images.SetKeyName(9, "")
        Me.ImageList1_Control.Images.SetKeyName(10, "")
        Me.ImageList1_Control.Images.SetKeyName(11, "")
        Me.ImageList1_Control.Images.SetKeyName(12, "")
        Me.ImageList1_Control.Images.SetKeyName(13, "")
        '
        'Timer1
        '
        Me.Timer1.Interval = 1000
        Me.Timer1.Name6 = "Timer1"
        Me.Timer1.ParentForm = Me
        '
        'Toolbar
        '
        Me.Toolbar.ButtonHeight = 329.7451!
        Me.Toolbar.ButtonWidth = 345.0425!
        Me.Toolbar.ImageList = Me.ImageList1
        Me.Toolbar.Location = New System.Drawing.Point(0, 24)
        Me.Toolbar.Name = "Toolbar"
        Me.Toolbar.Size = New System.Drawing.Size(2, 2)
        Me.Toolbar.ToolStrip = Me.Toolbar_Control
        '
        'Toolbar_Control
        '
        Me.Toolbar_Control.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Toolbar_Control.ImageList = Me.ImageList1.ImageList
        Me.Toolbar_Control.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Toolbar_Button1, Me.Toolbar_Button2, Me.Toolbar_Button3, Me.Toolbar_Button4, Me.Toolbar_Button5, Me.Toolbar_Button6, Me.Toolbar_Button7, Me.Toolbar_Button8, Me.Toolbar_Button9, Me.Toolbar_Button10, Me.Toolbar_Button11, Me.Toolbar_Button12, Me.Toolbar_Button13, Me.Toolbar_Button99})
        Me.Toolbar_Control.Location = New System.Drawing.Point(0, 24)
        Me.Toolbar_Control.Name = "Toolbar_Control"
        Me.Toolbar_Control.Size = New System.Drawing.Size(620, 25)
        Me.Toolbar_Control.TabIndex = 5
        '
        'Toolbar_Button1
        '
        Me.Toolbar_Button1.AutoSize = False
        Me.Toolbar_Button1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Toolbar_Button1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Toolbar_Button1.ImageIndex = 0
        Me.Toolbar_Button1.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.Toolbar_Button1.ImageTransparentColor = System.Drawing.Color.Silver
        Me.Toolbar_Button1.Name = "Toolbar_Button1"
        Me.Toolbar_Button1.Size = New System.Drawing.Size(23, 22)
        Me.Toolbar_Button1.Tag = "Key" & vbCr & "SAI" & vbLf
        Me.Toolbar_Button1.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.Toolbar_Button1.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.Toolbar_Button1.ToolTipText = "Encerra o Programa"
        '
        'Toolbar_Button2
        '
        Me.Toolbar_Button2.AutoSize = False
        Me.Toolbar_Button2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Toolbar_Button2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Toolbar_Button2.ImageIndex = 13
        Me.Toolbar_Button2.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.Toolbar_Button2.ImageTransparentColor = System.Drawing.Color.Silver
        Me.Toolbar_Button2.Name = "Toolbar_Button2"
        Me.Toolbar_Button2.Size = New System.Drawing.Size(23, 22)
        Me.Toolbar_Button2.Tag = "Key" & vbCr & "EMPRESA" & vbLf
        Me.Toolbar_Button2.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.Toolbar_Button2.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.Toolbar_Button2.ToolTipText = "Seleciona Empresa"
        '
        'Toolbar_Button3
        '
        Me.Toolbar_Button3.AutoSize = False
        Me.Toolbar_Button3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Toolbar_Button3.Name = "Toolbar_Button3"
        Me.Toolbar_Button3.Size = New System.Drawing.Size(7, 22)
        Me.Toolbar_Button3.Tag = "Style" & vbCr & "3" & vbLf
        '
        'Toolbar_Button4
        '
        Me.Toolbar_Button4.AutoSize = False
        Me.Toolbar_Button4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Toolbar_Button4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Toolbar_Button4.ImageIndex = 2
        Me.Toolbar_Button4.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.Toolbar_Button4.ImageTransparentColor = System.Drawing.Color.Silver
        Me.Toolbar_Button4.Name = "Toolbar_Button4"
        Me.Toolbar_Button4.Size = New System.Drawing.Size(23, 22)
        Me.Toolbar_Button4.Tag = "Key" & vbCr & "CALENDAR" & vbLf
        Me.Toolbar_Button4.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.Toolbar_Button4.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.Toolbar_Button4.ToolTipText = "Abre o Calendário"
        '
        'Toolbar_Button5
        '
        Me.Toolbar_Button5.AutoSize = False
        Me.Toolbar_Button5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Toolbar_Button5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Toolbar_Button5.ImageIndex = 3
        Me.Toolbar_Button5.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.Toolbar_Button5.ImageTransparentColor = System.Drawing.Color.Silver
        Me.Toolbar_Button5.Name = "Toolbar_Button5"
        Me.Toolbar_Button5.Size = New System.Drawing.Size(23, 22)
        Me.Toolbar_Button5.Tag = "Key" & vbCr & "CALC" & vbLf
        Me.Toolbar_Button5.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.Toolbar_Button5.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.Toolbar_Button5.ToolTipText = "Abre a Calculadora do Windows"
        '
        'Toolbar_Button6
        '
        Me.Toolbar_Button6.AutoSize = False
        Me.Toolbar_Button6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Toolbar_Button6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Toolbar_Button6.ImageIndex = 4
        Me.Toolbar_Button6.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.Toolbar_Button6.ImageTransparentColor = System.Drawing.Color.Silver
        Me.Toolbar_Button6.Name = "Toolbar_Button6"
        Me.Toolbar_Button6.Size = New System.Drawing.Size(23, 22)
        Me.Toolbar_Button6.Tag = "Key" & vbCr & "AJUDA" & vbLf
        Me.Toolbar_Button6.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.Toolbar_Button6.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.Toolbar_Button6.ToolTipText = "Abre a Ajuda on-line"
        '
        'Toolbar_Button7
        '
        Me.Toolbar_Button7.AutoSize = False
        Me.Toolbar_Button7.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Toolbar_Button7.Name = "Toolbar_Button7"
        Me.Toolbar_Button7.Size = New System.Drawing.Size(7, 22)
        Me.Toolbar_Button7.Tag = "Style" & vbCr & "3" & vbLf
        '
        'Toolbar_Button8
        '
        Me.Toolbar_Button8.AutoSize = False
        Me.Toolbar_Button8.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Toolbar_Button8.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Toolbar_Button8.ImageIndex = 5
        Me.Toolbar_Button8.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.Toolbar_Button8.ImageTransparentColor = System.Drawing.Color.Silver
        Me.Toolbar_Button8.Name = "Toolbar_Button8"
        Me.Toolbar_Button8.Size = New System.Drawing.Size(23, 22)
        Me.Toolbar_Button8.Tag = "Key" & vbCr & "APRPROJ" & vbLf
        Me.Toolbar_Button8.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.Toolbar_Button8.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.Toolbar_Button8.ToolTipText = "Apropria Projetos"
        '
        'Toolbar_Button9
        '
        Me.Toolbar_Button9.AutoSize = False
        Me.Toolbar_Button9.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Toolbar_Button9.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Toolbar_Button9.ImageIndex = 6
        Me.Toolbar_Button9.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.Toolbar_Button9.ImageTransparentColor = System.Drawing.Color.Silver
        Me.Toolbar_Button9.Name = "Toolbar_Button9"
        Me.Toolbar_Button9.Size = New System.Drawing.Size(23, 22)
        Me.Toolbar_Button9.Tag = "Key" & vbCr & "APRCCUSTO" & vbLf
        Me.Toolbar_Button9.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.Toolbar_Button9.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.Toolbar_Button9.ToolTipText = "Apropria Centros de Custo"
        '
        'Toolbar_Button10
        '
        Me.Toolbar_Button10.AutoSize = False
        Me.Toolbar_Button10.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Toolbar_Button10.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Toolbar_Button10.ImageIndex = 7
        Me.Toolbar_Button10.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.Toolbar_Button10.ImageTransparentColor = System.Drawing.Color.Silver
        Me.Toolbar_Button10.Name = "Toolbar_Button10"
        Me.Toolbar_Button10.Size = New System.Drawing.Size(23, 22)
        Me.Toolbar_Button10.Tag = "Key" & vbCr & "RATMOV" & vbLf
        Me.Toolbar_Button10.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.Toolbar_Button10.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.Toolbar_Button10.ToolTipText = "Rateio do Movimento Variável"
        '
        'Toolbar_Button11
        '
        Me.Toolbar_Button11.AutoSize = False
        Me.Toolbar_Button11.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Toolbar_Button11.Name = "Toolbar_Button11"
        Me.Toolbar_Button11.Size = New System.Drawing.Size(7, 22)
        Me.Toolbar_Button11.Tag = "Style" & vbCr & "3" & vbLf
        '
        'Toolbar_Button12
        '
        Me.Toolbar_Button12.AutoSize = False
        Me.Toolbar_Button12.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Toolbar_Button12.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Toolbar_Button12.ImageIndex = 8
        Me.Toolbar_Button12.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.Toolbar_Button12.ImageTransparentColor = System.Drawing.Color.Silver
        Me.Toolbar_Button12.Name = "Toolbar_Button12"
        Me.Toolbar_Button12.Size = New System.Drawing.Size(23, 22)
        Me.Toolbar_Button12.Tag = "Key" & vbCr & "GERACTBL" & vbLf
        Me.Toolbar_Button12.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.Toolbar_Button12.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.Toolbar_Button12.ToolTipText = "Gera COntabilização"
        '
        'Toolbar_Button13
        '
        Me.Toolbar_Button13.AutoSize = False
        Me.Toolbar_Button13.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Toolbar_Button13.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Toolbar_Button13.ImageIndex = 9
        Me.Toolbar_Button13.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.Toolbar_Button13.ImageTransparentColor = System.Drawing.Color.Silver
        Me.Toolbar_Button13.Name = "Toolbar_Button13"
        Me.Toolbar_Button13.Size = New System.Drawing.Size(23, 22)
        Me.Toolbar_Button13.Tag = "Key" & vbCr & "EXPORTA" & vbLf
        Me.Toolbar_Button13.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.Toolbar_Button13.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.Toolbar_Button13.ToolTipText = "Relatório/Exportação Contábil"
        '
        'Toolbar_Button99
        '
        Me.Toolbar_Button99.AutoSize = False
        Me.Toolbar_Button99.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Toolbar_Button99.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Toolbar_Button99.Image = CType(resources.GetObject("Toolbar_Button99.Image"), System.Drawing.Image)
        Me.Toolbar_Button99.ImageTransparentColor = System.Drawing.Color.Silver
        Me.Toolbar_Button99.Name = "Toolbar_Button99"
        Me.Toolbar_Button99.Size = New System.Drawing.Size(23, 22)
        Me.Toolbar_Button99.Tag = "Key" & vbCr & "GRAVATELA" & vbLf
        Me.Toolbar_Button99.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.Toolbar_Button99.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.Toolbar_Button99.ToolTipText = "Grava a tela"
        '
        'picSelEmp
        '
        Me.picSelEmp.BackColor = System.Drawing.SystemColors.Control
        Me.picSelEmp.BorderStyle = VBLibrary.VB6BorderStyleConstants.vbFixedSingle
        Me.picSelEmp.Controls.Add(Me.cbEmpresa)
        Me.picSelEmp.Controls.Add(Me.cmdFecha)
        Me.picSelEmp.Controls.Add(Me.Label1)
        Me.picSelEmp.Dock = System.Windows.Forms.DockStyle.Top
        Me.picSelEmp.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.picSelEmp.ForeColor = System.Drawing.SystemColors.ControlText
        Me.picSelEmp.Location = New System.Drawing.Point(0, 49)
        Me.picSelEmp.Name = "picSelEmp"
        Me.picSelEmp.Size = New System.Drawing.Size(620, 29)
        Me.picSelEmp.TabIndex = 1
        '
        'cbEmpresa
        '
        Me.cbEmpresa.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbEmpresa.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbEmpresa.Location = New System.Drawing.Point(109, 2)
        Me.cbEmpresa.Name = "cbEmpresa"
        Me.cbEmpresa.Size = New System.Drawing.Size(441, 21)
        Me.cbEmpresa.Style = VBLibrary.VBRUN.ComboBoxConstants.vbComboDropdownList
        Me.cbEmpresa.TabIndex = 3
        '
        'cmdFecha
        '
        Me.cmdFecha.BackColor = System.Drawing.SystemColors.Control
        Me.cmdFecha.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdFecha.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdFecha.Location = New System.Drawing.Point(556, 1)
        Me.cmdFecha.Name = "cmdFecha"
        Me.cmdFecha.Size = New System.Drawing.Size(54, 23)
        Me.cmdFecha.TabIndex = 2
        Me.cmdFecha.Text = "&Fecha"
        Me.cmdFecha.UseVisualStyleBackColor = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.SystemColors.Control
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(5, 5)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(98, 13)
        Me.Label1.TabIndex = 4
        Me.Label1.Text = "Selecione Empresa"
        '
        'stBar
        '
        Me.stBar.Location = New System.Drawing.Point(0, 333)
        Me.stBar.Name = "stBar"
        Me.stBar.Size = New System.Drawing.Size(2, 2)
        Me.stBar.StatusStrip = Me.stBar_Control
        '
        'stBar_Control
        '
        Me.stBar_Control.BackColor = System.Drawing.SystemColors.Control
        Me.stBar_Control.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.stBar_Control.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.stBar_Panel1, Me.stBar_Panel2, Me.stBar_Panel3, Me.stBar_Panel4})
        Me.stBar_Control.Location = New System.Drawing.Point(0, 333)
        Me.stBar_Control.Name = "stBar_Control"
        Me.stBar_Control.ShowItemToolTips = True
        Me.stBar_Control.Size = New System.Drawing.Size(620, 22)
        Me.stBar_Control.TabIndex = 0
        '
        'stBar_Panel1
        '
        Me.stBar_Panel1.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.All
        Me.stBar_Panel1.BorderStyle = System.Windows.Forms.Border3DStyle.SunkenOuter
        Me.stBar_Panel1.DoubleClickEnabled = True
        Me.stBar_Panel1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.stBar_Panel1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.stBar_Panel1.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.stBar_Panel1.Name = "stBar_Panel1"
        Me.stBar_Panel1.Size = New System.Drawing.Size(4, 17)
        Me.stBar_Panel1.Tag = "AutoSize" & vbCr & "2" & vbLf & "MinWidth" & vbCr & "2000" & vbLf
        Me.stBar_Panel1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.stBar_Panel1.ToolTipText = "DSN (BD) em uso"
        '
        'stBar_Panel2
        '
        Me.stBar_Panel2.AutoSize = False
        Me.stBar_Panel2.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.All
        Me.stBar_Panel2.BorderStyle = System.Windows.Forms.Border3DStyle.SunkenOuter
        Me.stBar_Panel2.DoubleClickEnabled = True
        Me.stBar_Panel2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.stBar_Panel2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.stBar_Panel2.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.stBar_Panel2.Name = "stBar_Panel2"
        Me.stBar_Panel2.Size = New System.Drawing.Size(98, 17)
        Me.stBar_Panel2.Tag = "AutoSize" & vbCr & "1" & vbLf
        Me.stBar_Panel2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.stBar_Panel2.ToolTipText = "Empresa correntemente selecionada"
        '
        'stBar_Panel3
        '
        Me.stBar_Panel3.AutoSize = False
        Me.stBar_Panel3.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.All
        Me.stBar_Panel3.BorderStyle = System.Windows.Forms.Border3DStyle.SunkenOuter
        Me.stBar_Panel3.DoubleClickEnabled = True
        Me.stBar_Panel3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.stBar_Panel3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.stBar_Panel3.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.stBar_Panel3.Name = "stBar_Panel3"
        Me.stBar_Panel3.Size = New System.Drawing.Size(98, 17)
        Me.stBar_Panel3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.stBar_Panel3.ToolTipText = "Status do Módulo"
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuArquivo, Me.mnuCadastros, Me.mnuApropRat, Me.mnuContab, Me.mnuIntegrFinanc, Me.mnuCustom, Me.mnuAjuda})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(620, 24)
        Me.MenuStrip1.TabIndex = 3
        '
        'mnuArquivo
        '
        Me.mnuArquivo.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuArqOpc_000, Me.mnuArqOpc_001, Me.mnuArqOpc_002, Me.mnuArqOpc_003, Me.mnuArqOpc_004, Me.mnuArqOpc_005, Me.mnuArqOpc_006})
        Me.mnuArquivo.Name = "mnuArquivo"
        Me.mnuArquivo.Size = New System.Drawing.Size(55, 20)
        Me.mnuArquivo.Text = "&Arquivo"
        '
        'mnuArqOpc_000
        '
        Me.mnuArqOpc_000.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mnuArqOpc_000.Name = "mnuArqOpc_000"
        Me.mnuArqOpc_000.Size = New System.Drawing.Size(193, 22)
        Me.mnuArqOpc_000.Text = "Seleção de &Empresa..."
        '
        'mnuArqOpc_001
        '
        Me.mnuArqOpc_001.Name = "mnuArqOpc_001"
        Me.mnuArqOpc_001.Size = New System.Drawing.Size(190, 6)
        '
        'mnuArqOpc_002
        '
        Me.mnuArqOpc_002.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mnuArqOpc_002.Name = "mnuArqOpc_002"
        Me.mnuArqOpc_002.Size = New System.Drawing.Size(193, 22)
        Me.mnuArqOpc_002.Text = "&Altera a Senha..."
        '
        'mnuArqOpc_003
        '
        Me.mnuArqOpc_003.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mnuArqOpc_003.Name = "mnuArqOpc_003"
        Me.mnuArqOpc_003.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.F2), System.Windows.Forms.Keys)
        Me.mnuArqOpc_003.Size = New System.Drawing.Size(193, 22)
        Me.mnuArqOpc_003.Text = "Bloqueia Módulo"
        '
        'mnuArqOpc_004
        '
        Me.mnuArqOpc_004.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mnuArqOpc_004.Name = "mnuArqOpc_004"
        Me.mnuArqOpc_004.Size = New System.Drawing.Size(193, 22)
        Me.mnuArqOpc_004.Text = "&Mostra títulos Toolbar"
        '
        'mnuArqOpc_005
        '
        Me.mnuArqOpc_005.Name = "mnuArqOpc_005"
        Me.mnuArqOpc_005.Size = New System.Drawing.Size(190, 6)
        '
        'mnuArqOpc_006
        '
        Me.mnuArqOpc_006.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mnuArqOpc_006.Name = "mnuArqOpc_006"
        Me.mnuArqOpc_006.Size = New System.Drawing.Size(193, 22)
        Me.mnuArqOpc_006.Text = "&Sair"
        '
        'mnuCadastros
        '
        Me.mnuCadastros.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuCadOpc_000, Me.mnuCadOpc_001, Me.mnuCadOpc_002, Me.mnuCadOpc_003, Me.mnuCadOpc_004})
        Me.mnuCadastros.HelpContextID = 120100000
        Me.mnuCadastros.Name = "mnuCadastros"
        Me.mnuCadastros.Size = New System.Drawing.Size(66, 20)
        Me.mnuCadastros.Text = "&Cadastros"
        '
        'mnuCadOpc_000
        '
        Me.mnuCadOpc_000.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mnuCadOpc_000.HelpContextID = 650100
        Me.mnuCadOpc_000.Name = "mnuCadOpc_000"
        Me.mnuCadOpc_000.Size = New System.Drawing.Size(207, 22)
        Me.mnuCadOpc_000.Text = "&Plano de Contas"
        '
        'mnuCadOpc_001
        '
        Me.mnuCadOpc_001.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mnuCadOpc_001.Name = "mnuCadOpc_001"
        Me.mnuCadOpc_001.Size = New System.Drawing.Size(207, 22)
        Me.mnuCadOpc_001.Text = "&Históricos Contábeis"
        '
        'mnuCadOpc_002
        '
        Me.mnuCadOpc_002.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mnuCadOpc_002.Name = "mnuCadOpc_002"
        Me.mnuCadOpc_002.Size = New System.Drawing.Size(207, 22)
        Me.mnuCadOpc_002.Text = "Com&plementos de Históricos"
        '
        'mnuCadOpc_003
        '
        Me.mnuCadOpc_003.Name = "mnuCadOpc_003"
        Me.mnuCadOpc_003.Size = New System.Drawing.Size(204, 6)
        '
        'mnuCadOpc_004
        '
        Me.mnuCadOpc_004.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuCadAuxOpc_000, Me.mnuCadAuxOpc_001, Me.mnuCadAuxOpc_002})
        Me.mnuCadOpc_004.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mnuCadOpc_004.Name = "mnuCadOpc_004"
        Me.mnuCadOpc_004.Size = New System.Drawing.Size(207, 22)
        Me.mnuCadOpc_004.Text = "&Integração Financeira"
        '
        'mnuCadAuxOpc_000
        '
        Me.mnuCadAuxOpc_000.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mnuCadAuxOpc_000.Name = "mnuCadAuxOpc_000"
        Me.mnuCadAuxOpc_000.Size = New System.Drawing.Size(201, 22)
        Me.mnuCadAuxOpc_000.Text = "&Cadastros Auxiliares"
        '
        'mnuCadAuxOpc_001
        '
        Me.mnuCadAuxOpc_001.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mnuCadAuxOpc_001.Name = "mnuCadAuxOpc_001"
        Me.mnuCadAuxOpc_001.Size = New System.Drawing.Size(201, 22)
        Me.mnuCadAuxOpc_001.Text = "Calendário de &Pagamentos"
        '
        'mnuCadAuxOpc_002
        '
        Me.mnuCadAuxOpc_002.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mnuCadAuxOpc_002.Name = "mnuCadAuxOpc_002"
        Me.mnuCadAuxOpc_002.Size = New System.Drawing.Size(201, 22)
        Me.mnuCadAuxOpc_002.Text = "&Espécies de Pagamento"
        '
        'mnuApropRat
        '
        Me.mnuApropRat.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuApropOpc_000, Me.mnuApropOpc_001, Me.mnuApropOpc_002, Me.mnuApropOpc_003, Me.mnuApropOpc_004, Me.mnuApropOpc_005})
        Me.mnuApropRat.HelpContextID = 120200000
        Me.mnuApropRat.Name = "mnuApropRat"
        Me.mnuApropRat.Size = New System.Drawing.Size(112, 20)
        Me.mnuApropRat.Text = "A&propriação/Rateio"
        '
        'mnuApropOpc_000
        '
        Me.mnuApropOpc_000.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mnuApropOpc_000.Name = "mnuApropOpc_000"
        Me.mnuApropOpc_000.Size = New System.Drawing.Size(273, 22)
        Me.mnuApropOpc_000.Text = "Apropriação por &Projetos"
        '
        'mnuApropOpc_001
        '
        Me.mnuApropOpc_001.Name = "mnuApropOpc_001"
        Me.mnuApropOpc_001.Size = New System.Drawing.Size(270, 6)
        '
        'mnuApropOpc_002
        '
        Me.mnuApropOpc_002.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mnuApropOpc_002.Name = "mnuApropOpc_002"
        Me.mnuApropOpc_002.Size = New System.Drawing.Size(273, 22)
        Me.mnuApropOpc_002.Text = "Apropriação por &Centros de Custo"
        '
        'mnuApropOpc_003
        '
        Me.mnuApropOpc_003.Name = "mnuApropOpc_003"
        Me.mnuApropOpc_003.Size = New System.Drawing.Size(270, 6)
        '
        'mnuApropOpc_004
        '
        Me.mnuApropOpc_004.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mnuApropOpc_004.Name = "mnuApropOpc_004"
        Me.mnuApropOpc_004.Size = New System.Drawing.Size(273, 22)
        Me.mnuApropOpc_004.Text = "Rateio Movimento Variável"
        '
        'mnuApropOpc_005
        '
        Me.mnuApropOpc_005.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mnuApropOpc_005.Name = "mnuApropOpc_005"
        Me.mnuApropOpc_005.Size = New System.Drawing.Size(273, 22)
        Me.mnuApropOpc_005.Text = "Exportação do Rateio Movimento Variável"
        '
        'mnuContab
        '
        Me.mnuContab.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuContOpc_000, Me.mnuContOpc_001, Me.mnuContOpc_002, Me.mnuContOpc_003, Me.mnuContOpc_004, Me.mnuContOpc_005, Me.mnuContOpc_006, Me.mnuContOpc_007})
        Me.mnuContab.HelpContextID = 120300000
        Me.mnuContab.Name = "mnuContab"
        Me.mnuContab.Size = New System.Drawing.Size(88, 20)
        Me.mnuContab.Text = "Co&ntabilização"
        '
        'mnuContOpc_000
        '
        Me.mnuContOpc_000.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mnuContOpc_000.HelpContextID = 650000
        Me.mnuContOpc_000.Name = "mnuContOpc_000"
        Me.mnuContOpc_000.Size = New System.Drawing.Size(224, 22)
        Me.mnuContOpc_000.Text = "&Estrutura da Contabilização"
        '
        'mnuContOpc_001
        '
        Me.mnuContOpc_001.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mnuContOpc_001.HelpContextID = 650000
        Me.mnuContOpc_001.Name = "mnuContOpc_001"
        Me.mnuContOpc_001.Size = New System.Drawing.Size(224, 22)
        Me.mnuContOpc_001.Text = "&Contabilização das Rubricas"
        '
        'mnuContOpc_002
        '
        Me.mnuContOpc_002.Name = "mnuContOpc_002"
        Me.mnuContOpc_002.Size = New System.Drawing.Size(221, 6)
        '
        'mnuContOpc_003
        '
        Me.mnuContOpc_003.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mnuContOpc_003.HelpContextID = 670000
        Me.mnuContOpc_003.Name = "mnuContOpc_003"
        Me.mnuContOpc_003.Size = New System.Drawing.Size(224, 22)
        Me.mnuContOpc_003.Text = "&Geração da Contabilização"
        '
        'mnuContOpc_004
        '
        Me.mnuContOpc_004.Name = "mnuContOpc_004"
        Me.mnuContOpc_004.Size = New System.Drawing.Size(221, 6)
        '
        'mnuContOpc_005
        '
        Me.mnuContOpc_005.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mnuContOpc_005.Name = "mnuContOpc_005"
        Me.mnuContOpc_005.Size = New System.Drawing.Size(224, 22)
        Me.mnuContOpc_005.Text = "&Relatórios/Exportação..."
        '
        'mnuContOpc_006
        '
        Me.mnuContOpc_006.Name = "mnuContOpc_006"
        Me.mnuContOpc_006.Size = New System.Drawing.Size(221, 6)
        '
        'mnuContOpc_007
        '
        Me.mnuContOpc_007.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mnuContOpc_007.Name = "mnuContOpc_007"
        Me.mnuContOpc_007.Size = New System.Drawing.Size(224, 22)
        Me.mnuContOpc_007.Text = "&Movimento Contábil Individual..."
        '
        'mnuIntegrFinanc
        '
        Me.mnuIntegrFinanc.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuIntFin_000, Me.mnuIntFin_001})
        Me.mnuIntegrFinanc.Name = "mnuIntegrFinanc"
        Me.mnuIntegrFinanc.Size = New System.Drawing.Size(122, 20)
        Me.mnuIntegrFinanc.Text = "&Integração Financeira"
        '
        'mnuIntFin_000
        '
        Me.mnuIntFin_000.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mnuIntFin_000.Name = "mnuIntFin_000"
        Me.mnuIntFin_000.Size = New System.Drawing.Size(318, 22)
        Me.mnuIntFin_000.Text = "&Geração da Integração Financeira (Contas a Pagar)"
        '
        'mnuIntFin_001
        '
        Me.mnuIntFin_001.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mnuIntFin_001.Name = "mnuIntFin_001"
        Me.mnuIntFin_001.Size = New System.Drawing.Size(318, 22)
        Me.mnuIntFin_001.Text = "&Edição da Integração Financeira (Contas a Pagar)"
        '
        'mnuCustom
        '
        Me.mnuCustom.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuCustomOpc_000})
        Me.mnuCustom.Name = "mnuCustom"
        Me.mnuCustom.Size = New System.Drawing.Size(85, 20)
        Me.mnuCustom.Text = "Customi&zação"
        '
        'mnuCustomOpc_000
        '
        Me.mnuCustomOpc_000.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mnuCustomOpc_000.Name = "mnuCustomOpc_000"
        Me.mnuCustomOpc_000.Size = New System.Drawing.Size(152, 22)
        Me.mnuCustomOpc_000.Text = "<lista vazia>"
        '
        'mnuAjuda
        '
        Me.mnuAjuda.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuAjuOpc_000, Me.mnuAjuOpc_001, Me.mnuAjuOpc_002})
        Me.mnuAjuda.Name = "mnuAjuda"
        Me.mnuAjuda.Size = New System.Drawing.Size(46, 20)
        Me.mnuAjuda.Text = "Aj&uda"
        '
        'mnuAjuOpc_000
        '
        Me.mnuAjuOpc_000.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mnuAjuOpc_000.Name = "mnuAjuOpc_000"
        Me.mnuAjuOpc_000.Size = New System.Drawing.Size(181, 22)
        Me.mnuAjuOpc_000.Text = "&Procurar ajuda sobre..."
        '
        'mnuAjuOpc_001
        '
        Me.mnuAjuOpc_001.Name = "mnuAjuOpc_001"
        Me.mnuAjuOpc_001.Size = New System.Drawing.Size(178, 6)
        '
        'mnuAjuOpc_002
        '
        Me.mnuAjuOpc_002.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mnuAjuOpc_002.Name = "mnuAjuOpc_002"
        Me.mnuAjuOpc_002.Size = New System.Drawing.Size(181, 22)
        Me.mnuAjuOpc_002.Text = "&Sobre o Mitadex..."
        '
        'stBar_Panel4
        '
        Me.stBar_Panel4.AutoSize = False
        Me.stBar_Panel4.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.All
        Me.stBar_Panel4.BorderStyle = System.Windows.Forms.Border3DStyle.SunkenOuter
        Me.stBar_Panel4.DoubleClickEnabled = True
        Me.stBar_Panel4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.stBar_Panel4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.stBar_Panel4.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.stBar_Panel4.Name = "stBar_Panel4"
        Me.stBar_Panel4.Size = New System.Drawing.Size(98, 17)
        Me.stBar_Panel4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.stBar_Panel4.ToolTipText = "Versão do Módulo"
        '
        'MDIZentaRia
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(620, 355)
        Me.Controls.Add(Me.stBar)
        Me.Controls.Add(Me.picSelEmp)
        Me.Controls.Add(Me.Toolbar_Control)
        Me.Controls.Add(Me.Toolbar)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Controls.Add(Me.stBar_Control)
        Me.HelpContextID = 120000000
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Location = New System.Drawing.Point(119, 55)
        Me.MainMenuStrip = Me.MenuStrip1
        Me.MinimumSize = New System.Drawing.Size(636, 394)
        Me.Name = "MDIZentaRia"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Tag = "MOD_Ctb"
        Me.Text = "CR Contabilização e Rateio V.8.0"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.Controls.SetChildIndex(Me.stBar_Control, 0)
        Me.Controls.SetChildIndex(Me.MenuStrip1, 0)
        Me.Controls.SetChildIndex(Me.Toolbar, 0)
        Me.Controls.SetChildIndex(Me.Toolbar_Control, 0)
        Me.Controls.SetChildIndex(Me.picSelEmp, 0)
        Me.Controls.SetChildIndex(Me.stBar, 0)
        CType(Me.ImageList1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Toolbar, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Toolbar_Control.ResumeLayout(False)
        Me.Toolbar_Control.PerformLayout()
        CType(Me.picSelEmp, System.ComponentModel.ISupportInitialize).EndInit()
        Me.picSelEmp.ResumeLayout(False)
        Me.picSelEmp.PerformLayout()
        CType(Me.stBar, System.ComponentModel.ISupportInitialize).EndInit()
        Me.stBar_Control.ResumeLayout(False)
        Me.stBar_Control.PerformLayout()
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
