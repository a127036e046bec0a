Partial Friend Class f77MovimentoFinHeaderNew
    Inherits VBLibrary.VB6Form

    Private oMovHeader As New o77MovFinHeader
    Private oMovDetalhe As New o77MovFinDetalhe
    Private lsUsrPrivInd As String = ""

#Region "Windows Form Designer generated code "
    Private components As System.ComponentModel.IContainer
    Public TxCampo As VBLibrary.VB6ControlArray(Of VBLibrary.VB6TextBox)
    Public cmdPLst As VBLibrary.VB6ControlArray(Of VBLibrary.VB6CommandButton)
    Public Label1 As VBLibrary.VB6ControlArray(Of VBLibrary.VB6Label)
    Public WithEvents TxCampo_039 As VBLibrary.VB6TextBox
    Public WithEvents TxCampo_038 As VBLibrary.VB6TextBox
    Public WithEvents TxCampo_037 As VBLibrary.VB6TextBox
    Public WithEvents cmdPLst_006 As VBLibrary.VB6CommandButton
    Public WithEvents TxCampo_036 As VBLibrary.VB6TextBox
    Public WithEvents cmdPLst_005 As VBLibrary.VB6CommandButton
    Public WithEvents TxCampo_019 As VBLibrary.VB6TextBox
    Public WithEvents cmdPLst_004 As VBLibrary.VB6CommandButton
    Public WithEvents TxCampo_035 As VBLibrary.VB6TextBox
    Public WithEvents TxCampo_034 As VBLibrary.VB6TextBox
    Public WithEvents TxCampo_033 As VBLibrary.VB6TextBox
    Public WithEvents TxCampo_032 As VBLibrary.VB6TextBox
    Public WithEvents TxCampo_009 As VBLibrary.VB6TextBox
    Public WithEvents TxCampo_010 As VBLibrary.VB6TextBox
    Public WithEvents TxCampo_007 As VBLibrary.VB6TextBox
    Public WithEvents TxCampo_008 As VBLibrary.VB6TextBox
    Public WithEvents cmdPLst_003 As VBLibrary.VB6CommandButton
    Public WithEvents cmdPLst_001 As VBLibrary.VB6CommandButton
    Public WithEvents cmdPLst_000 As VBLibrary.VB6CommandButton
    Public WithEvents cmdPLst_002 As VBLibrary.VB6CommandButton
    Public WithEvents TxCampo_031 As VBLibrary.VB6TextBox
    Public WithEvents TxCampo_030 As VBLibrary.VB6TextBox
    Public WithEvents TxCampo_029 As VBLibrary.VB6TextBox
    Public WithEvents TxCampo_028 As VBLibrary.VB6TextBox
    Public WithEvents TxCampo_027 As VBLibrary.VB6TextBox
    Public WithEvents TxCampo_026 As VBLibrary.VB6TextBox
    Public WithEvents TxCampo_025 As VBLibrary.VB6TextBox
    Public WithEvents TxCampo_024 As VBLibrary.VB6TextBox
    Public WithEvents TxCampo_023 As VBLibrary.VB6TextBox
    Public WithEvents TxCampo_022 As VBLibrary.VB6TextBox
    Public WithEvents TxCampo_021 As VBLibrary.VB6TextBox
    Public WithEvents TxCampo_020 As VBLibrary.VB6TextBox
    Public WithEvents TxCampo_018 As VBLibrary.VB6TextBox
    Public WithEvents TxCampo_017 As VBLibrary.VB6TextBox
    Public WithEvents TxCampo_016 As VBLibrary.VB6TextBox
    Public WithEvents TxCampo_015 As VBLibrary.VB6TextBox
    Public WithEvents TxCampo_014 As VBLibrary.VB6TextBox
    Public WithEvents TxCampo_013 As VBLibrary.VB6TextBox
    Public WithEvents TxCampo_012 As VBLibrary.VB6TextBox
    Public WithEvents TxCampo_011 As VBLibrary.VB6TextBox
    Public WithEvents TxCampo_006 As VBLibrary.VB6TextBox
    Public WithEvents TxCampo_005 As VBLibrary.VB6TextBox
    Public WithEvents TxCampo_004 As VBLibrary.VB6TextBox
    Public WithEvents TxCampo_003 As VBLibrary.VB6TextBox
    Public WithEvents TxCampo_002 As VBLibrary.VB6TextBox
    Public WithEvents TxCampo_001 As VBLibrary.VB6TextBox
    Public WithEvents TxCampo_000 As VBLibrary.VB6TextBox
    Public WithEvents GridHeader As VBLibrary.VB6MSFlexGrid
    Public WithEvents Label1_000 As VBLibrary.VB6Label
    Public WithEvents Label1_044 As VBLibrary.VB6Label
    Public WithEvents Label1_009 As VBLibrary.VB6Label
    Public WithEvents Label1_010 As VBLibrary.VB6Label
    Public WithEvents Label1_007 As VBLibrary.VB6Label
    Public WithEvents Label1_008 As VBLibrary.VB6Label

    <System.Diagnostics.DebuggerNonUserCode()>
    Public Sub New()
        InitializeComponents()
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub InitializeComponents()
        MyBase.ObjectIsInitializing = True
        InitializeComponent()
        TxCampo = New VBLibrary.VB6ControlArray(Of VBLibrary.VB6TextBox)(New VBLibrary.VB6TextBox() {TxCampo_039, TxCampo_038, TxCampo_037, TxCampo_036, TxCampo_019, TxCampo_035, TxCampo_034, TxCampo_033, TxCampo_032, TxCampo_009, TxCampo_010, TxCampo_007, TxCampo_008, TxCampo_031, TxCampo_030, TxCampo_029, TxCampo_028, TxCampo_027, TxCampo_026, TxCampo_025, TxCampo_024, TxCampo_023, TxCampo_022, TxCampo_021, TxCampo_020, TxCampo_018, TxCampo_017, TxCampo_016, TxCampo_015, TxCampo_014, TxCampo_013, TxCampo_012, TxCampo_011, TxCampo_006, TxCampo_005, TxCampo_004, TxCampo_003, TxCampo_002, TxCampo_001, TxCampo_000})
        cmdPLst = New VBLibrary.VB6ControlArray(Of VBLibrary.VB6CommandButton)(New VBLibrary.VB6CommandButton() {cmdPLst_006, cmdPLst_005, cmdPLst_004, cmdPLst_003, cmdPLst_001, cmdPLst_000, cmdPLst_002})
        Label1 = New VBLibrary.VB6ControlArray(Of VBLibrary.VB6Label)(New VBLibrary.VB6Label() {Label1_000, Label1_044, Label1_009, Label1_010, Label1_007, Label1_008})
        MyBase.ObjectIsInitializing = False
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub
#End Region

    Private Function fGetDePara(ByRef pTipoDePara As String, ByRef pCodHumanus As String, Optional ByRef pCodEmpresa As String = "") As String
10000:  On Error GoTo 10095
10005:  Dim oDePara As New oCST_DEPARA
10010:  Dim iResp As Short
10015:  With oDePara
10020:      .BDConexao = CR77LibLogin.HSIS.BDConexao
10025:      .BDClasse = CR77LibLogin.HSIS.BDClasse
10030:      .TipoDePara = pTipoDePara
10035:      Select Case pTipoDePara
                Case "FILIAL"
10040:              .CodHumanus = CR77LibLogin.HSIS.CodEmpresa & ";" & pCodHumanus
                Case "TIPO_PLANO"
10045:              .CodHumanus = If(CR77Lib.P_EmpPlnContbl = "000", "000", pCodEmpresa) & ";" & pCodHumanus
                Case Else
10050:              .CodHumanus = pCodHumanus
10055:      End Select
10060:      .TotalSet = False
10065:      .MontaSet()
10070:      fGetDePara = .CodDestino & ""
10075:  End With
10080:
10085:  oDePara = Nothing
10090:  Exit Function
10095:
10100:  iResp = CR77Lib.oErr.CR_TrataErros(Err.Number, ErrorToString(), 0, "Func: fGetDePara - Linha: " & CStr(Erl()))
10105:  If iResp = 5 Then Resume Next
10110:  fGetDePara = ""
10115:  Resume 10080
    End Function

    Private Sub sBloqueiaCampos(ByRef pTipo As Boolean)
        Dim i As Short
        For i = 0 To 39
            TxCampo(i).Locked = pTipo
        Next
        cmdPLst(0).Enabled = Not pTipo
        cmdPLst(1).Enabled = Not pTipo
        cmdPLst(2).Enabled = Not pTipo
        cmdPLst(3).Enabled = Not pTipo
        cmdPLst(4).Enabled = Not pTipo
        cmdPLst(5).Enabled = Not pTipo
        cmdPLst(6).Enabled = Not pTipo
        TxCampo(0).Locked = True
        TxCampo(1).Locked = True
        TxCampo(2).Locked = True
        TxCampo(3).Locked = True
        TxCampo(7).Locked = True
        TxCampo(8).Locked = True
        TxCampo(11).Locked = True
        TxCampo(12).Locked = True
        TxCampo(13).Locked = True
        TxCampo(14).Locked = True
        TxCampo(15).Locked = True
        TxCampo(16).Locked = True
        TxCampo(17).Locked = True
        TxCampo(18).Locked = True
        TxCampo(19).Locked = True
        TxCampo(23).Locked = True
        TxCampo(24).Locked = True
        TxCampo(28).Locked = True
        TxCampo(32).Locked = True
        TxCampo(33).Locked = True
        TxCampo(34).Locked = True
        TxCampo(35).Locked = True
        TxCampo(36).Locked = True
    End Sub

    Public Sub sDefineTamCampo()
        TxCampo(0).MaxLength = 10
        TxCampo(1).MaxLength = 8
        TxCampo(2).MaxLength = 3
        TxCampo(3).MaxLength = 70
        TxCampo(4).MaxLength = 4
        TxCampo(5).MaxLength = 70
        TxCampo(6).MaxLength = 30
        TxCampo(7).MaxLength = 4
        TxCampo(8).MaxLength = 70
        TxCampo(9).MaxLength = 17
        TxCampo(10).MaxLength = 30
        TxCampo(11).MaxLength = 7
        TxCampo(12).MaxLength = 4
        TxCampo(13).MaxLength = 50
        TxCampo(14).MaxLength = 2
        TxCampo(15).MaxLength = 2
        TxCampo(16).MaxLength = 50
        TxCampo(17).MaxLength = 2
        TxCampo(18).MaxLength = 4
        TxCampo(19).MaxLength = 30
        TxCampo(20).MaxLength = 2
        TxCampo(21).MaxLength = 1
        TxCampo(22).MaxLength = 1
        TxCampo(23).MaxLength = 10
        TxCampo(24).MaxLength = 50
        TxCampo(25).MaxLength = 10
        TxCampo(26).MaxLength = 10
        TxCampo(27).MaxLength = 50
        TxCampo(28).MaxLength = 2
        TxCampo(29).MaxLength = 17
        TxCampo(30).MaxLength = 2000
        TxCampo(31).MaxLength = 10
        TxCampo(32).MaxLength = 0
        TxCampo(33).MaxLength = 0
        TxCampo(34).MaxLength = 0
        TxCampo(35).MaxLength = 0
        TxCampo(36).MaxLength = 17
        TxCampo(37).MaxLength = 1
        TxCampo(38).MaxLength = 9
        TxCampo(39).MaxLength = 9
    End Sub

    Private Sub sLimpaCampos()
        Dim i As Short
        For i = 0 To 39
            TxCampo(i).Text = ""
        Next
    End Sub

    Public Sub sMontaGrid()
        GridHeader.Clear()
        GridHeader.Rows = 1
        GridHeader.Row = 0
        GridHeader.Col = 0
        GridHeader.Text = "Data"
        GridHeader.Col = 1
        GridHeader.Text = "Hora"
        GridHeader.Col = 2
        GridHeader.Text = "Título"
        GridHeader.Col = 3
        GridHeader.Text = "Cód.Série"
        GridHeader.Col = 4
        GridHeader.Text = "Cód.Espécie"
        GridHeader.Col = 5
        GridHeader.Text = "Descr. Espécie"
        GridHeader.Col = 6
        GridHeader.Text = "Cód.Emp.Humanus"
        GridHeader.Col = 7
        GridHeader.Text = "Razão Social Emp. Humanus"
        GridHeader.Col = 8
        GridHeader.Text = "Cód.Filial Humanus"
        GridHeader.Col = 9
        GridHeader.Text = "Descr. Filial Humanus"
        GridHeader.Col = 10
        GridHeader.Text = "Emissão"
        GridHeader.Col = 11
        GridHeader.Text = "Vencimento"
        GridHeader.Col = 12
        GridHeader.Text = "Valor Título"
        GridHeader.Col = 13
        GridHeader.Text = "Cod.Emp.Ctbl./Fin."
        GridHeader.Col = 14
        GridHeader.Text = "Razão Social Ctbl./Fin."
        GridHeader.Col = 15
        GridHeader.Text = "Superv.Emp.Ctbl./Fin."
        GridHeader.Col = 16
        GridHeader.Text = "Cod.Filial Ctbl./Fin."
        GridHeader.Col = 17
        GridHeader.Text = "Superv.Filial Ctbl./Fin."
        GridHeader.Col = 18
        GridHeader.Text = "Competência"
        GridHeader.Col = 19
        GridHeader.Text = "Cód.Sigla Área"
        GridHeader.Col = 20
        GridHeader.Text = "Descr.Sigla Área"
        GridHeader.Col = 21
        GridHeader.Text = "Cód.Sigla Pagto."
        GridHeader.Col = 22
        GridHeader.Text = "Descr.Sigla Pagto."
        GridHeader.Col = 23
        GridHeader.Text = "Cód.Calendário"
        GridHeader.Col = 24
        GridHeader.Text = "Descr.Calendário"
        GridHeader.Col = 25
        GridHeader.Text = "Flout"
        GridHeader.Col = 26
        GridHeader.Text = "Flout (+ ou -)"
        GridHeader.Col = 27
        GridHeader.Text = "Flout (A ou P)"
        GridHeader.Col = 28
        GridHeader.Text = "Cód.Nat.Despesa"
        GridHeader.Col = 29
        GridHeader.Text = "Descr.Nat.Despesa"
        GridHeader.Col = 30
        GridHeader.Text = "Invoice"
        GridHeader.Col = 31
        GridHeader.Text = "Cód.Patr.Afetação"
        GridHeader.Col = 32
        GridHeader.Text = "Cód.Status Tit."
        GridHeader.Col = 33
        GridHeader.Text = "Descr.Status Tit."
        GridHeader.Col = 34
        GridHeader.Text = "Texto de Erro"
        GridHeader.Col = 35
        GridHeader.Text = "Data Sistema"
        GridHeader.Col = 36
        GridHeader.Text = "Anexa Doc.(0-Não 1-Sim)"
        GridHeader.Col = 37
        GridHeader.Text = "Seq. Processo"
        GridHeader.Col = 38
        GridHeader.Text = "Seq. Registro"
        GridHeader.ColWidth(0) = 1000
        GridHeader.ColWidth(1) = 1000
        GridHeader.ColWidth(2) = 1000
        GridHeader.ColWidth(3) = 1000
        GridHeader.ColWidth(4) = 1000
        GridHeader.ColWidth(5) = 2500
        GridHeader.ColWidth(6) = 1600
        GridHeader.ColWidth(7) = 2500
        GridHeader.ColWidth(8) = 1500
        GridHeader.ColWidth(9) = 2500
        GridHeader.ColWidth(10) = 1000
        GridHeader.ColWidth(11) = 1000
        GridHeader.ColWidth(12) = 1500
        GridHeader.ColWidth(13) = 1500
        GridHeader.ColWidth(14) = 2500
        GridHeader.ColWidth(15) = 1700
        GridHeader.ColWidth(16) = 1500
        GridHeader.ColWidth(17) = 1700
        GridHeader.ColWidth(18) = 1100
        GridHeader.ColWidth(19) = 1200
        GridHeader.ColWidth(20) = 2000
        GridHeader.ColWidth(21) = 1500
        GridHeader.ColWidth(22) = 2000
        GridHeader.ColWidth(23) = 1300
        GridHeader.ColWidth(24) = 2000
        GridHeader.ColWidth(25) = 600
        GridHeader.ColWidth(26) = 1100
        GridHeader.ColWidth(27) = 1100
        GridHeader.ColWidth(28) = 1500
        GridHeader.ColWidth(29) = 2000
        GridHeader.ColWidth(30) = 1200
        GridHeader.ColWidth(31) = 1700
        GridHeader.ColWidth(32) = 1200
        GridHeader.ColWidth(33) = 2000
        GridHeader.ColWidth(34) = 2150
        GridHeader.ColWidth(35) = 1100
        GridHeader.ColWidth(36) = 2000
        GridHeader.ColWidth(37) = 1500
        GridHeader.ColWidth(38) = 1500
        GridHeader.FixedAlignment(0) = VBLibrary.MSFlexGridLib.AlignmentSettings.flexAlignCenterCenter
        GridHeader.FixedAlignment(1) = VBLibrary.MSFlexGridLib.AlignmentSettings.flexAlignCenterCenter
        GridHeader.FixedAlignment(2) = VBLibrary.MSFlexGridLib.AlignmentSettings.flexAlignCenterCenter
        GridHeader.FixedAlignment(3) = VBLibrary.MSFlexGridLib.AlignmentSettings.flexAlignCenterCenter
        GridHeader.FixedAlignment(4) = VBLibrary.MSFlexGridLib.AlignmentSettings.flexAlignCenterCenter
        GridHeader.FixedAlignment(5) = VBLibrary.MSFlexGridLib.AlignmentSettings.flexAlignCenterCenter
        GridHeader.FixedAlignment(6) = VBLibrary.MSFlexGridLib.AlignmentSettings.flexAlignCenterCenter
        GridHeader.FixedAlignment(7) = VBLibrary.MSFlexGridLib.AlignmentSettings.flexAlignCenterCenter
        GridHeader.FixedAlignment(8) = VBLibrary.MSFlexGridLib.AlignmentSettings.flexAlignCenterCenter
        GridHeader.FixedAlignment(9) = VBLibrary.MSFlexGridLib.AlignmentSettings.flexAlignCenterCenter
        GridHeader.FixedAlignment(10) = VBLibrary.MSFlexGridLib.AlignmentSettings.flexAlignCenterCenter
        GridHeader.FixedAlignment(11) = VBLibrary.MSFlexGridLib.AlignmentSettings.flexAlignCenterCenter
        GridHeader.FixedAlignment(12) = VBLibrary.MSFlexGridLib.AlignmentSettings.flexAlignCenterCenter
        GridHeader.FixedAlignment(13) = VBLibrary.MSFlexGridLib.AlignmentSettings.flexAlignCenterCenter
        GridHeader.FixedAlignment(14) = VBLibrary.MSFlexGridLib.AlignmentSettings.flexAlignCenterCenter
        GridHeader.FixedAlignment(15) = VBLibrary.MSFlexGridLib.AlignmentSettings.flexAlignCenterCenter
        GridHeader.FixedAlignment(16) = VBLibrary.MSFlexGridLib.AlignmentSettings.flexAlignCenterCenter
        GridHeader.FixedAlignment(17) = VBLibrary.MSFlexGridLib.AlignmentSettings.flexAlignCenterCenter
        GridHeader.FixedAlignment(18) = VBLibrary.MSFlexGridLib.AlignmentSettings.flexAlignCenterCenter
        GridHeader.FixedAlignment(19) = VBLibrary.MSFlexGridLib.AlignmentSettings.flexAlignCenterCenter
        GridHeader.FixedAlignment(20) = VBLibrary.MSFlexGridLib.AlignmentSettings.flexAlignCenterCenter
        GridHeader.FixedAlignment(21) = VBLibrary.MSFlexGridLib.AlignmentSettings.flexAlignCenterCenter
        GridHeader.FixedAlignment(22) = VBLibrary.MSFlexGridLib.AlignmentSettings.flexAlignCenterCenter
        GridHeader.FixedAlignment(23) = VBLibrary.MSFlexGridLib.AlignmentSettings.flexAlignCenterCenter
        GridHeader.FixedAlignment(24) = VBLibrary.MSFlexGridLib.AlignmentSettings.flexAlignCenterCenter
        GridHeader.FixedAlignment(25) = VBLibrary.MSFlexGridLib.AlignmentSettings.flexAlignCenterCenter
        GridHeader.FixedAlignment(26) = VBLibrary.MSFlexGridLib.AlignmentSettings.flexAlignCenterCenter
        GridHeader.FixedAlignment(27) = VBLibrary.MSFlexGridLib.AlignmentSettings.flexAlignCenterCenter
        GridHeader.FixedAlignment(28) = VBLibrary.MSFlexGridLib.AlignmentSettings.flexAlignCenterCenter
        GridHeader.FixedAlignment(29) = VBLibrary.MSFlexGridLib.AlignmentSettings.flexAlignCenterCenter
        GridHeader.FixedAlignment(30) = VBLibrary.MSFlexGridLib.AlignmentSettings.flexAlignCenterCenter
        GridHeader.FixedAlignment(31) = VBLibrary.MSFlexGridLib.AlignmentSettings.flexAlignCenterCenter
        GridHeader.FixedAlignment(32) = VBLibrary.MSFlexGridLib.AlignmentSettings.flexAlignCenterCenter
        GridHeader.FixedAlignment(33) = VBLibrary.MSFlexGridLib.AlignmentSettings.flexAlignCenterCenter
        GridHeader.FixedAlignment(34) = VBLibrary.MSFlexGridLib.AlignmentSettings.flexAlignCenterCenter
        GridHeader.FixedAlignment(35) = VBLibrary.MSFlexGridLib.AlignmentSettings.flexAlignCenterCenter
        GridHeader.FixedAlignment(36) = VBLibrary.MSFlexGridLib.AlignmentSettings.flexAlignCenterCenter
        GridHeader.FixedAlignment(37) = VBLibrary.MSFlexGridLib.AlignmentSettings.flexAlignCenterCenter
        GridHeader.FixedAlignment(38) = VBLibrary.MSFlexGridLib.AlignmentSettings.flexAlignCenterCenter
    End Sub

    Private Sub Form_Unload(ByRef Cancel As Short) Handles MyBase.Unload
    End Sub
End Class
