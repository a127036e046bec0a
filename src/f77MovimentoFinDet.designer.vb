<Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class f77MovimentoFinDet
    Inherits VBLibrary.VB6Form

    Private oMovDetalhe As o77MovFinDetalhe = New o77MovFinDetalhe()
    Private lsUsrPrivInd As String = ""

#Region "Métodos do Windows Form"
    <System.Diagnostics.DebuggerNonUserCode()>
    Public Sub New()
        MyBase.New()
        InitializeComponents()
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub InitializeComponents()
        MyBase.ObjectIsInitializing = True
        InitializeComponent()
        Label1 = New VBLibrary.VB6ControlArray(Of VBLibrary.VB6Label)(New VBLibrary.VB6Label() {Label1_063, Label1_038, Label1_055, Label1_056, Label1_057, Label1_058, Label1_059, Label1_060, Label1_061, Label1_062, Label1_044, Label1_045, Label1_046, Label1_047, Label1_048, Label1_049, Label1_050, Label1_051, Label1_052, Label1_065, Label1_064, Label1_031, Label1_032, Label1_053, Label1_054, Label1_023, Label1_024, Label1_025, Label1_026, Label1_027, Label1_028, Label1_029, Label1_030, Label1_022, Label1_002, Label1_043, Label1_042, Label1_041, Label1_040, Label1_039, Label1_037, Label1_036, Label1_035, Label1_034, Label1_033, Label1_021, Label1_020, Label1_019, Label1_018, Label1_017, Label1_016, Label1_015, Label1_014, Label1_013, Label1_012, Label1_011, Label1_010, Label1_009, Label1_008, Label1_007, Label1_006, Label1_005, Label1_004, Label1_003, Label1_001, Label1_000})
        cmdPLst = New VBLibrary.VB6ControlArray(Of VBLibrary.VB6CommandButton)(New VBLibrary.VB6CommandButton() {cmdPLst_018, cmdPLst_017, cmdPLst_016, cmdPLst_015, cmdPLst_014, cmdPLst_013, cmdPLst_012, cmdPLst_011, cmdPLst_010, cmdPLst_009, cmdPLst_008, cmdPLst_007, cmdPLst_005, cmdPLst_004, cmdPLst_006, cmdPLst_003, cmdPLst_002, cmdPLst_001, cmdPLst_000})
        TxDetalhe = New VBLibrary.VB6ControlArray(Of VBLibrary.VB6TextBox)(New VBLibrary.VB6TextBox() {TxDetalhe_068, TxDetalhe_055, TxDetalhe_056, TxDetalhe_057, TxDetalhe_058, TxDetalhe_059, TxDetalhe_060, TxDetalhe_061, TxDetalhe_062, TxDetalhe_044, TxDetalhe_045, TxDetalhe_046, TxDetalhe_047, TxDetalhe_048, TxDetalhe_049, TxDetalhe_050, TxDetalhe_051, TxDetalhe_052, TxDetalhe_067, TxDetalhe_038, TxDetalhe_031, TxDetalhe_032, TxDetalhe_053, TxDetalhe_066, TxDetalhe_054, TxDetalhe_023, TxDetalhe_024, TxDetalhe_025, TxDetalhe_026, TxDetalhe_027, TxDetalhe_028, TxDetalhe_029, TxDetalhe_030, TxDetalhe_022, TxDetalhe_065, TxDetalhe_064, TxDetalhe_063, TxDetalhe_043, TxDetalhe_042, TxDetalhe_041, TxDetalhe_040, TxDetalhe_039, TxDetalhe_037, TxDetalhe_036, TxDetalhe_035, TxDetalhe_034, TxDetalhe_033, TxDetalhe_021, TxDetalhe_020, TxDetalhe_019, TxDetalhe_018, TxDetalhe_017, TxDetalhe_016, TxDetalhe_015, TxDetalhe_014, TxDetalhe_013, TxDetalhe_002, TxDetalhe_012, TxDetalhe_011, TxDetalhe_010, TxDetalhe_009, TxDetalhe_008, TxDetalhe_007, TxDetalhe_006, TxDetalhe_005, TxDetalhe_004, TxDetalhe_003, TxDetalhe_001, TxDetalhe_000})
        MyBase.ObjectIsInitializing = False
    End Sub

    ' O método substituído Dispose é usado para limpar a lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing Then
                If Not (components Is Nothing) Then
                    components.Dispose()
                End If
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub
    ' Requerido pelo Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Public Label1 As VBLibrary.VB6ControlArray(Of VBLibrary.VB6Label)
    Public cmdPLst As VBLibrary.VB6ControlArray(Of VBLibrary.VB6CommandButton)
    Public TxDetalhe As VBLibrary.VB6ControlArray(Of VBLibrary.VB6TextBox)
    Public WithEvents cmdPLst_008 As VBLibrary.VB6CommandButton
    Public WithEvents cmdPLst_007 As VBLibrary.VB6CommandButton
    Public WithEvents TxDetalhe_053 As VBLibrary.VB6TextBox
    Public WithEvents TxDetalhe_066 As VBLibrary.VB6TextBox
    Public WithEvents TxDetalhe_054 As VBLibrary.VB6TextBox
    Public WithEvents cmdPLst_006 As VBLibrary.VB6CommandButton
    Public WithEvents TxDetalhe_023 As VBLibrary.VB6TextBox
    Public WithEvents TxDetalhe_024 As VBLibrary.VB6TextBox
    Public WithEvents TxDetalhe_025 As VBLibrary.VB6TextBox
    Public WithEvents TxDetalhe_026 As VBLibrary.VB6TextBox
    Public WithEvents TxDetalhe_027 As VBLibrary.VB6TextBox
    Public WithEvents TxDetalhe_028 As VBLibrary.VB6TextBox
    Public WithEvents TxDetalhe_029 As VBLibrary.VB6TextBox
    Public WithEvents TxDetalhe_030 As VBLibrary.VB6TextBox
    Public WithEvents cmdPLst_003 As VBLibrary.VB6CommandButton
    Public WithEvents TxDetalhe_022 As VBLibrary.VB6TextBox
    Public WithEvents TxDetalhe_065 As VBLibrary.VB6TextBox
    Public WithEvents TxDetalhe_064 As VBLibrary.VB6TextBox
    Public WithEvents TxDetalhe_063 As VBLibrary.VB6TextBox
    Public WithEvents cmdPLst_002 As VBLibrary.VB6CommandButton
    Public WithEvents cmdPLst_001 As VBLibrary.VB6CommandButton
    Public WithEvents cmdPLst_000 As VBLibrary.VB6CommandButton
    Public WithEvents TxDetalhe_021 As VBLibrary.VB6TextBox
    Public WithEvents TxDetalhe_020 As VBLibrary.VB6TextBox
    Public WithEvents TxDetalhe_019 As VBLibrary.VB6TextBox
    Public WithEvents TxDetalhe_018 As VBLibrary.VB6TextBox
    Public WithEvents TxDetalhe_017 As VBLibrary.VB6TextBox
    Public WithEvents TxDetalhe_016 As VBLibrary.VB6TextBox
    Public WithEvents TxDetalhe_015 As VBLibrary.VB6TextBox
    Public WithEvents TxDetalhe_014 As VBLibrary.VB6TextBox
    Public WithEvents TxDetalhe_013 As VBLibrary.VB6TextBox
    Public WithEvents TxDetalhe_002 As VBLibrary.VB6TextBox
    Public WithEvents TxDetalhe_012 As VBLibrary.VB6TextBox
    Public WithEvents TxDetalhe_011 As VBLibrary.VB6TextBox
    Public WithEvents TxDetalhe_010 As VBLibrary.VB6TextBox
    Public WithEvents TxDetalhe_009 As VBLibrary.VB6TextBox
    Public WithEvents TxDetalhe_008 As VBLibrary.VB6TextBox
    Public WithEvents TxDetalhe_007 As VBLibrary.VB6TextBox
    Public WithEvents TxDetalhe_006 As VBLibrary.VB6TextBox
    Public WithEvents TxDetalhe_005 As VBLibrary.VB6TextBox
    Public WithEvents TxDetalhe_004 As VBLibrary.VB6TextBox
    Public WithEvents TxDetalhe_003 As VBLibrary.VB6TextBox
    Public WithEvents TxDetalhe_001 As VBLibrary.VB6TextBox
    Public WithEvents TxDetalhe_000 As VBLibrary.VB6TextBox
    Public WithEvents Label1_053 As VBLibrary.VB6Label
    Public WithEvents Label1_054 As VBLibrary.VB6Label
    Public WithEvents Label1_023 As VBLibrary.VB6Label
    Public WithEvents Label1_024 As VBLibrary.VB6Label
    Public WithEvents Label1_025 As VBLibrary.VB6Label
    Public WithEvents Label1_026 As VBLibrary.VB6Label
    Public WithEvents Label1_027 As VBLibrary.VB6Label
    Public WithEvents Label1_028 As VBLibrary.VB6Label
    Public WithEvents Label1_029 As VBLibrary.VB6Label
    Public WithEvents Label1_030 As VBLibrary.VB6Label
    Public WithEvents Label1_022 As VBLibrary.VB6Label
    Public WithEvents Label1_002 As VBLibrary.VB6Label
    Public WithEvents Label1_021 As VBLibrary.VB6Label
    Public WithEvents Label1_020 As VBLibrary.VB6Label
    Public WithEvents Label1_019 As VBLibrary.VB6Label
    Public WithEvents Label1_018 As VBLibrary.VB6Label
    Public WithEvents Label1_017 As VBLibrary.VB6Label
    Public WithEvents Label1_016 As VBLibrary.VB6Label
    Public WithEvents Label1_015 As VBLibrary.VB6Label
    Public WithEvents Label1_014 As VBLibrary.VB6Label
    Public WithEvents Label1_013 As VBLibrary.VB6Label
    Public WithEvents Label1_012 As VBLibrary.VB6Label
    Public WithEvents Label1_011 As VBLibrary.VB6Label
    Public WithEvents Label1_010 As VBLibrary.VB6Label
    Public WithEvents Label1_009 As VBLibrary.VB6Label
    Public WithEvents Label1_008 As VBLibrary.VB6Label
    Public WithEvents Label1_007 As VBLibrary.VB6Label
    Public WithEvents Label1_006 As VBLibrary.VB6Label
    Public WithEvents Label1_005 As VBLibrary.VB6Label
    Public WithEvents Label1_004 As VBLibrary.VB6Label
    Public WithEvents Label1_003 As VBLibrary.VB6Label
    Public WithEvents Label1_001 As VBLibrary.VB6Label
    Public WithEvents Label1_000 As VBLibrary.VB6Label
    Public WithEvents cmdPLst_018 As VBLibrary.VB6CommandButton
    Public WithEvents TxDetalhe_068 As VBLibrary.VB6TextBox
    Public WithEvents cmdPLst_017 As VBLibrary.VB6CommandButton
    Public WithEvents cmdPLst_016 As VBLibrary.VB6CommandButton
    Public WithEvents cmdPLst_015 As VBLibrary.VB6CommandButton
    Public WithEvents cmdPLst_014 As VBLibrary.VB6CommandButton
    Public WithEvents cmdPLst_013 As VBLibrary.VB6CommandButton
    Public WithEvents cmdPLst_012 As VBLibrary.VB6CommandButton
    Public WithEvents cmdPLst_011 As VBLibrary.VB6CommandButton
    Public WithEvents cmdPLst_010 As VBLibrary.VB6CommandButton
    Public WithEvents cmdPLst_009 As VBLibrary.VB6CommandButton
    Public WithEvents TxDetalhe_055 As VBLibrary.VB6TextBox
    Public WithEvents TxDetalhe_056 As VBLibrary.VB6TextBox
    Public WithEvents TxDetalhe_057 As VBLibrary.VB6TextBox
    Public WithEvents TxDetalhe_058 As VBLibrary.VB6TextBox
    Public WithEvents TxDetalhe_059 As VBLibrary.VB6TextBox
    Public WithEvents TxDetalhe_060 As VBLibrary.VB6TextBox
    Public WithEvents TxDetalhe_061 As VBLibrary.VB6TextBox
    Public WithEvents TxDetalhe_062 As VBLibrary.VB6TextBox
    Public WithEvents cmdPLst_005 As VBLibrary.VB6CommandButton
    Public WithEvents TxDetalhe_044 As VBLibrary.VB6TextBox
    Public WithEvents TxDetalhe_045 As VBLibrary.VB6TextBox
    Public WithEvents TxDetalhe_046 As VBLibrary.VB6TextBox
    Public WithEvents TxDetalhe_047 As VBLibrary.VB6TextBox
    Public WithEvents TxDetalhe_048 As VBLibrary.VB6TextBox
    Public WithEvents TxDetalhe_049 As VBLibrary.VB6TextBox
    Public WithEvents TxDetalhe_050 As VBLibrary.VB6TextBox
    Public WithEvents TxDetalhe_051 As VBLibrary.VB6TextBox
    Public WithEvents TxDetalhe_052 As VBLibrary.VB6TextBox
    Public WithEvents TxDetalhe_067 As VBLibrary.VB6TextBox
    Public WithEvents TxDetalhe_038 As VBLibrary.VB6TextBox
    Public WithEvents TxDetalhe_031 As VBLibrary.VB6TextBox
    Public WithEvents TxDetalhe_032 As VBLibrary.VB6TextBox
    Public WithEvents cmdPLst_004 As VBLibrary.VB6CommandButton
    Public WithEvents TxDetalhe_043 As VBLibrary.VB6TextBox
    Public WithEvents TxDetalhe_042 As VBLibrary.VB6TextBox
    Public WithEvents TxDetalhe_041 As VBLibrary.VB6TextBox
    Public WithEvents TxDetalhe_040 As VBLibrary.VB6TextBox
    Public WithEvents TxDetalhe_039 As VBLibrary.VB6TextBox
    Public WithEvents TxDetalhe_037 As VBLibrary.VB6TextBox
    Public WithEvents TxDetalhe_036 As VBLibrary.VB6TextBox
    Public WithEvents TxDetalhe_035 As VBLibrary.VB6TextBox
    Public WithEvents TxDetalhe_034 As VBLibrary.VB6TextBox
    Public WithEvents TxDetalhe_033 As VBLibrary.VB6TextBox
    Public WithEvents Label1_038 As VBLibrary.VB6Label
    Public WithEvents Label1_055 As VBLibrary.VB6Label
    Public WithEvents Label1_056 As VBLibrary.VB6Label
    Public WithEvents Label1_057 As VBLibrary.VB6Label
    Public WithEvents Label1_058 As VBLibrary.VB6Label
    Public WithEvents Label1_059 As VBLibrary.VB6Label
    Public WithEvents Label1_060 As VBLibrary.VB6Label
    Public WithEvents Label1_061 As VBLibrary.VB6Label
    Public WithEvents Label1_062 As VBLibrary.VB6Label
    Public WithEvents Label1_044 As VBLibrary.VB6Label
    Public WithEvents Label1_045 As VBLibrary.VB6Label
    Public WithEvents Label1_046 As VBLibrary.VB6Label
    Public WithEvents Label1_047 As VBLibrary.VB6Label
    Public WithEvents Label1_048 As VBLibrary.VB6Label
    Public WithEvents Label1_049 As VBLibrary.VB6Label
    Public WithEvents Label1_050 As VBLibrary.VB6Label
    Public WithEvents Label1_051 As VBLibrary.VB6Label
    Public WithEvents Label1_052 As VBLibrary.VB6Label
    Public WithEvents Label1_065 As VBLibrary.VB6Label
    Public WithEvents Label1_064 As VBLibrary.VB6Label
    Public WithEvents Label1_031 As VBLibrary.VB6Label
    Public WithEvents Label1_032 As VBLibrary.VB6Label
    Public WithEvents Label1_043 As VBLibrary.VB6Label
    Public WithEvents Label1_042 As VBLibrary.VB6Label
    Public WithEvents Label1_041 As VBLibrary.VB6Label
    Public WithEvents Label1_040 As VBLibrary.VB6Label
    Public WithEvents Label1_039 As VBLibrary.VB6Label
    Public WithEvents Label1_037 As VBLibrary.VB6Label
    Public WithEvents Label1_036 As VBLibrary.VB6Label
    Public WithEvents Label1_035 As VBLibrary.VB6Label
    Public WithEvents Label1_034 As VBLibrary.VB6Label
    Public WithEvents Label1_033 As VBLibrary.VB6Label
    Public WithEvents Label1_063 As VBLibrary.VB6Label
#End Region

    Public Sub sDefineTamCampo()
        TxDetalhe(0).MaxLength = 10
        TxDetalhe(1).MaxLength = 8
        TxDetalhe(2).MaxLength = 3
        TxDetalhe(3).MaxLength = 70
        TxDetalhe(4).MaxLength = 4
        TxDetalhe(5).MaxLength = 70
        TxDetalhe(6).MaxLength = 30
        TxDetalhe(7).MaxLength = 4
        TxDetalhe(8).MaxLength = 70
        TxDetalhe(9).MaxLength = 17
        TxDetalhe(10).MaxLength = 30
        TxDetalhe(11).MaxLength = 7
        TxDetalhe(12).MaxLength = 4
        TxDetalhe(13).MaxLength = 50
        TxDetalhe(14).MaxLength = 2
        TxDetalhe(15).MaxLength = 2
        TxDetalhe(16).MaxLength = 50
        TxDetalhe(17).MaxLength = 2
        TxDetalhe(18).MaxLength = 4
        TxDetalhe(19).MaxLength = 30
        TxDetalhe(20).MaxLength = 2
        TxDetalhe(21).MaxLength = 1
        TxDetalhe(22).MaxLength = 1
        TxDetalhe(23).MaxLength = 10
        TxDetalhe(24).MaxLength = 50
        TxDetalhe(25).MaxLength = 10
        TxDetalhe(26).MaxLength = 10
        TxDetalhe(27).MaxLength = 50
        TxDetalhe(28).MaxLength = 2
        TxDetalhe(29).MaxLength = 50
        TxDetalhe(30).MaxLength = 10
        TxDetalhe(31).MaxLength = 1
        TxDetalhe(32).MaxLength = 17
        TxDetalhe(33).MaxLength = 10
        TxDetalhe(34).MaxLength = 10
        TxDetalhe(35).MaxLength = 11
        TxDetalhe(36).MaxLength = 2
        TxDetalhe(37).MaxLength = 30
        TxDetalhe(38).MaxLength = 70
        TxDetalhe(39).MaxLength = 1
        TxDetalhe(40).MaxLength = 17
        TxDetalhe(41).MaxLength = 17
        TxDetalhe(42).MaxLength = 17
        TxDetalhe(43).MaxLength = 70
        TxDetalhe(44).MaxLength = 2200
        TxDetalhe(45).MaxLength = 2
        TxDetalhe(46).MaxLength = 50
        TxDetalhe(47).MaxLength = 17
        TxDetalhe(48).MaxLength = 70
        TxDetalhe(49).MaxLength = 17
        TxDetalhe(50).MaxLength = 70
        TxDetalhe(51).MaxLength = 17
        TxDetalhe(52).MaxLength = 70
        TxDetalhe(53).MaxLength = 17
        TxDetalhe(54).MaxLength = 3
        TxDetalhe(55).MaxLength = 17
        TxDetalhe(56).MaxLength = 70
        TxDetalhe(57).MaxLength = 70
        TxDetalhe(58).MaxLength = 15
        TxDetalhe(59).MaxLength = 70
        TxDetalhe(60).MaxLength = 70
        TxDetalhe(61).MaxLength = 2000
        TxDetalhe(62).MaxLength = 10
        TxDetalhe(63).MaxLength = 0
        TxDetalhe(64).MaxLength = 0
        TxDetalhe(65).MaxLength = 0
        TxDetalhe(66).MaxLength = 0
        TxDetalhe(67).MaxLength = 0
        TxDetalhe(68).MaxLength = 17
    End Sub

    Private Sub Form_Unload(ByRef Cancel As Short) Handles MyBase.Unload
    End Sub
End Class
