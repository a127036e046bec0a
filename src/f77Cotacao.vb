Option Strict Off
Option Explicit On
''' <summary>
''' Quotation of an economic indicator (INDICE_FATOR, through o77IndiceFator). The calling form puts the
''' indicator in CTLib.F_ratCodIndic/F_ratNomeIndic; the chosen or newly entered quotation comes back in
''' F_DataCotacao, F_ValorCotacao, F_MultCotacao and F_DivCotacao. F_DataCotacao = "" means none was chosen.
''' </summary>
Friend Class f77Cotacao
    Inherits VBLibrary.VB6Form

    Friend WithEvents lblIndic As VBLibrary.VB6Label
    Friend WithEvents lstCotacao As VBLibrary.VB6ListBox
    Friend WithEvents txeData As VBLibrary.VB6TextBox
    Friend WithEvents txValor As VBLibrary.VB6TextBox
    Friend WithEvents txMult As VBLibrary.VB6TextBox
    Friend WithEvents txDiv As VBLibrary.VB6TextBox
    Friend WithEvents cmdConfirma As VBLibrary.VB6CommandButton
    Friend WithEvents cmdCancela As VBLibrary.VB6CommandButton

    ''' <summary>
    ''' Column n holds one quotation: row 0 the date, 1 the value, 2 the multiplier, 3 the divisor.
    ''' Column 0 stays empty, so list index i is column i+1.
    ''' </summary>
    Private vCotacao(,) As Object

    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        MyBase.New()
        InitializeComponents()
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub InitializeComponents()
        MyBase.ObjectIsInitializing = True
        InitializeComponent()
        MyBase.ObjectIsInitializing = False
    End Sub

    Private Sub InitializeComponent()
        lblIndic = New VBLibrary.VB6Label
        lstCotacao = New VBLibrary.VB6ListBox
        txeData = New VBLibrary.VB6TextBox
        txValor = New VBLibrary.VB6TextBox
        txMult = New VBLibrary.VB6TextBox
        txDiv = New VBLibrary.VB6TextBox
        cmdConfirma = New VBLibrary.VB6CommandButton
        cmdCancela = New VBLibrary.VB6CommandButton
        lblIndic.SetBounds(8, 8, 384, 16)
        lstCotacao.SetBounds(8, 28, 384, 120)
        Dim i As Short
        Dim vCampo() As System.Windows.Forms.Control = {txeData, txValor, txMult, txDiv}
        Dim vTitulo() As String = {"Data", "Valor", "Multiplicador", "Divisor"}
        For i = 0 To 3
            Dim lbl As New VBLibrary.VB6Label
            lbl.Text = vTitulo(i)
            lbl.SetBounds(8 + i * 96, 154, 90, 16)
            vCampo(i).SetBounds(8 + i * 96, 172, 90, 20)
            Controls.Add(lbl)
            Controls.Add(vCampo(i))
        Next i
        cmdConfirma.Text = "Confirmar"
        cmdConfirma.SetBounds(216, 202, 84, 24)
        cmdCancela.Text = "Cancelar"
        cmdCancela.SetBounds(308, 202, 84, 24)
        Controls.AddRange(New System.Windows.Forms.Control() {lblIndic, lstCotacao, cmdConfirma, cmdCancela})
        Text = "Cotação"
        ClientSize = New System.Drawing.Size(400, 234)
        FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
    End Sub

    ''' <summary>
    ''' Both loading and saving use an object built here, bound to the session connection and to the
    ''' indicator the caller chose.
    ''' </summary>
    Private Function fNovoIndice() As o77IndiceFator
        fNovoIndice = New o77IndiceFator
        fNovoIndice.BD = HSIS.BDConexao
        fNovoIndice.TipoBanco = HSIS.BDClasse
        fNovoIndice.CodIndicEconomico = F_ratCodIndic
    End Function

    Private Sub Form_Load() Handles MyBase.Load
        Dim oIndic As o77IndiceFator
        Dim n As Short

        ' Cleared first so that closing the window any way but Confirm returns no quotation.
        F_DataCotacao = ""
        lblIndic.Text = F_ratCodIndic & " - " & F_ratNomeIndic
        ' With no quotations the second bound stays 0, so the date search in cmdConfirma_Click
        ' runs no passes.
        ReDim vCotacao(3, 0)

        ' Every quotation of the indicator, newest first.
        oIndic = fNovoIndice()
        oIndic.TotalSet = True
        oIndic.dtInicio = "01/01/1900"
        oIndic.DtFInal = VBLibrary.VB6Methods.Format6(Today, "dd/mm/yyyy")
        oIndic.MontaSet()
        ' Retorno 0 means a quotation is current, and LeProximo moves to the next one.
        Do While oIndic.Retorno = 0
            n = n + 1
            ReDim Preserve vCotacao(3, n)
            vCotacao(0, n) = VBLibrary.VB6Methods.Format6(oIndic.DtInicVigencia, "dd/mm/yyyy")
            vCotacao(1, n) = oIndic.ValorIndice
            vCotacao(2, n) = oIndic.FatorMultiplicacao
            vCotacao(3, n) = oIndic.FatorDivisao
            lstCotacao.Items.Add(vCotacao(0, n) & "   " & VBLibrary.VB6Methods.Format6(vCotacao(1, n), "#,###,##0.00") & "   x " & vCotacao(2, n) & " / " & vCotacao(3, n))
            oIndic.LeProximo()
        Loop
        oIndic.Dispose()
    End Sub

    Private Sub lstCotacao_SelectedIndexChanged() Handles lstCotacao.SelectedIndexChanged
        ' SelectedIndex is -1 with nothing selected, giving 0, which exits.
        Dim n As Short = lstCotacao.SelectedIndex + 1
        If n < 1 Then Exit Sub
        txeData.Text = vCotacao(0, n)
        txValor.Text = vCotacao(1, n)
        txMult.Text = vCotacao(2, n)
        txDiv.Text = vCotacao(3, n)
    End Sub

    ''' <summary>
    ''' A date not yet listed is saved as a new quotation, a listed one is updated with the values typed.
    ''' </summary>
    Private Sub cmdConfirma_Click() Handles cmdConfirma.Click
        Dim oIndic As o77IndiceFator
        Dim n, iModo As Short

        If Not IsDate(txeData.Text) Or Not IsNumeric(txValor.Text) Or Not IsNumeric(txMult.Text) Or Not IsNumeric(txDiv.Text) Then
            VBLibrary.VB6Methods.MsgBox6("Informe data, valor, multiplicador e divisor da cotação!", MsgBoxStyle.Critical, "Crítica")
            Exit Sub
        End If
        ' This runs only after the numeric check, so CDbl cannot fail here.
        If CDbl(txDiv.Text) = 0 Then
            VBLibrary.VB6Methods.MsgBox6("O divisor da cotação não pode ser zero!", MsgBoxStyle.Critical, "Crítica")
            Exit Sub
        End If

        oIndic = fNovoIndice()
        ' The typed date is reformatted to dd/mm/yyyy so it compares as text with the dates stored
        ' in vCotacao.
        oIndic.DtInicVigencia = VBLibrary.VB6Methods.Format6(CDate(txeData.Text), "dd/mm/yyyy")
        oIndic.ValorIndice = CDbl(txValor.Text)
        oIndic.FatorMultiplicacao = CDbl(txMult.Text)
        oIndic.FatorDivisao = CDbl(txDiv.Text)
        ' Mode 1 saves a new quotation, and mode 2 is set when the date already appears in the
        ' list.
        iModo = 1
        For n = 1 To UBound(vCotacao, 2)
            If vCotacao(0, n) = oIndic.DtInicVigencia Then iModo = 2
        Next n
        oIndic.Salva(iModo)
        ' When the save fails the dialog stays open and nothing is returned.
        If oIndic.Retorno <> 0 Then
            oIndic.Dispose()
            Exit Sub
        End If

        ' The results are set only after a successful save, so the caller reads the values as
        ' stored.
        F_DataCotacao = oIndic.DtInicVigencia
        F_ValorCotacao = oIndic.ValorIndice
        F_MultCotacao = oIndic.FatorMultiplicacao
        F_DivCotacao = oIndic.FatorDivisao
        oIndic.Dispose()
        Close()
    End Sub

    Private Sub cmdCancela_Click() Handles cmdCancela.Click
        F_DataCotacao = ""
        Close()
    End Sub

End Class
