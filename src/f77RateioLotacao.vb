' Declares the payroll-allocation form's shared state and one helper that splits a date range
' across the GPS codes a person held in it. Recordsets, period dates and several groups of
' parallel code, day and share arrays are kept as form-level fields. The helper reads the
' HIST_COD_GFIP history through the HSIS connection and also reads fihCodGRPS from the current row
' of dset. It leaves its result in vtCodLotGps, vtDias and vtPerc, where the caller picks it up.
Imports VB = Microsoft.VisualBasic
Imports VBLibrary
Imports ADODB
Imports CR77Lib
Imports CR77LibLogin

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Friend Class f77RateioLotacao
    Inherits VBLibrary.VB6Form

    ''' <summary>
    ''' The helper reads fihCodGRPS from this recordset's current row as the default code, so it
    ''' must be open and positioned before the helper is called.
    ''' </summary>
    Dim dset As Recordset
    Dim dsetmov As Recordset
    Dim dsetmvc As Recordset
    Dim dsetmvl As Recordset
    Dim llCompetencia As Integer
    Dim vtCodFolha() As String
    Dim vtDtInicVigencia() As Object
    Dim vtDtFimVigencia() As Object
    Dim vtTpFol() As Short
    Dim vtCaracFolha() As Short
    Dim tbTotParLot() As Double
    Dim tbLotac() As String
    Dim nroPrm As Short
    Dim iMetodoRateio As Short
    Dim dtInicio, dtFim, dtFimAux As Object
    ''' <summary>
    ''' Parallel arrays filled by fBuscaCodGPSCompet: entry i holds a code, its day count and its
    ''' share, and slot 0 is left unused.
    ''' </summary>
    Dim vtCodLotGps() As String
    Dim vtDias() As Short
    Dim vtPerc() As Double
    Dim dtInicioPesq, dtFimPesq As Date
    Dim vtCodLotGpsHT() As String
    Dim vtDiasHT() As Short
    Dim vtPercHT() As Double
    Dim vtCodLotGpsH13() As String
    Dim vtDiasH13() As Short
    Dim vtPercH13() As Double
    Dim vtCodLotGpsHFV() As String
    Dim vtDiasHFV() As Short
    Dim vtPercHFV() As Double
    Dim vtCodLotGpsHFP() As String
    Dim vtDiasHFP() As Short
    Dim vtPercHFP() As Double
    Dim vtCodLotGpsHFN() As String
    Dim vtDiasHFN() As Short
    Dim vtPercHFN() As Double

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer
    Public cmdPLst As VBLibrary.VB6ControlArray(Of VBLibrary.VB6CommandButton)
    Public opEstrLot As VBLibrary.VB6ControlArray(Of VBLibrary.VB6OptionButton)
    Public optOpc As VBLibrary.VB6ControlArray(Of VBLibrary.VB6OptionButton)
    Public opRes As VBLibrary.VB6ControlArray(Of VBLibrary.VB6OptionButton)

#Region "Rotinas Auxiliares"
    ''' <summary>
    ''' Returns True once the three arrays are filled, and False after an error has been reported.
    ''' </summary>
    Private Function fBuscaCodGPSCompet(ByVal pCodPessoa As Object, ByVal pDataI As Object, ByVal pDataF As Object) As Boolean
        Dim pData As Date
        Dim fAchouMarca As Boolean
        Dim sSql As String = ""
        Dim oRs As Recordset
        Dim sReserva As String = ""

        On Error GoTo L1

        ' Shrinks each array to the single unused slot 0, so its upper bound is 0 and real entries
        ' start at 1.
        ReDim vtCodLotGps(0)
        ReDim vtDias(0)
        ReDim vtPerc(0)

        fBuscaCodGPSCompet = False

        ' Rows are sorted by date and none after pDataF is taken, so each row starts a segment
        ' that runs until the next row's date.
        sSql = "SELECT * FROM HIST_COD_GFIP "
        sSql = sSql & " WHERE hcgCodPessoa = " & CLng(pCodPessoa)
        sSql = sSql & " AND hcgDataCodigo <= " & CR_FormatData(pDataF, HSIS.BDClasse)
        sSql = sSql & " ORDER BY hcgDataCodigo ASC"
        oRs = HSIS.BDConexao.Execute(sSql, , 0)
        If oRs.EOF Then
            ReDim Preserve vtCodLotGps(1)
            vtCodLotGps(1) = dset!fihCodGRPS
            ReDim Preserve vtDias(1)
            ' Both end days count, so 1st to 30th gives 29 + 1 = 30 days, all under the default
            ' code.
            vtDias(1) = VB6VariantMethods.DateDiff6("d", pDataI, pDataF, FirstDayOfWeek.Sunday, FirstWeekOfYear.Jan1) + 1
            ReDim Preserve vtPerc(1)
            vtPerc(1) = 100#

            fBuscaCodGPSCompet = True

        Else
            ' verificar as 3 situações possíveis
            Dim iTipo As Short = 0
            Do While Not oRs.EOF
                ' A row dated on or before pDataI only sets the code in force at the start; it
                ' adds no days.
                If VB6VariantMethods.DateDiff6("d", pDataI, oRs!hcgDataCodigo, FirstDayOfWeek.Sunday, FirstWeekOfYear.Jan1) <= 0 Then
                    '1a Situação -> hist. início anterior à Comp. Inicial -> Considerar Cód. GPS na Comp. Final (Último hist <= Data Inicial
                    pData = pDataI
                    ' A non-numeric hcgReserva falls back to the default code from dset.
                    If Not VB6Methods.IsNumeric6(oRs!hcgReserva) Then
                        sReserva = dset!fihCodGRPS
                    Else
                        sReserva = Val(oRs!hcgReserva)
                    End If
                    iTipo = 1
                Else
                    Dim dias As Short
                    Dim lin As Short
                    ' If no row came on or before pDataI yet, the days from pDataI up to this
                    ' row's date belong to the default code. Otherwise they are counted from the
                    ' previous boundary pData.
                    If iTipo = 0 Then
                        dias = VB6VariantMethods.DateDiff6("d", pDataI, oRs!hcgDataCodigo, FirstDayOfWeek.Sunday, FirstWeekOfYear.Jan1)
                        sReserva = dset!fihCodGRPS
                    ElseIf iTipo = 1 Then
                        dias = VB6VariantMethods.DateDiff6("d", pData, oRs!hcgDataCodigo, FirstDayOfWeek.Sunday, FirstWeekOfYear.Jan1)
                    Else
                        dias = VB6VariantMethods.DateDiff6("d", pData, oRs!hcgDataCodigo, FirstDayOfWeek.Sunday, FirstWeekOfYear.Jan1)
                    End If
                    ' SE NÃO ACHOU ZERA A VARIÁVEL
                    fAchouMarca = False
                    ' Adds the days to an existing entry with the same code. If none matches, lin
                    ' ends at UBound+1 and becomes the index of the new entry.
                    For lin = 1 To VB6ArrayMethods.UBound6(vtCodLotGps, 1)
                        If vtCodLotGps(lin) = sReserva Then
                            vtDias(lin) += dias
                            fAchouMarca = True
                        End If
                    Next lin
                    If Not fAchouMarca Then
                        ReDim Preserve vtCodLotGps(lin)
                        vtCodLotGps(lin) = sReserva
                        ReDim Preserve vtDias(lin)
                        vtDias(lin) = dias
                        ReDim Preserve vtPerc(lin)
                        vtPerc(lin) = 0
                    End If
                    '2a Situação -> Entre Data inicial e Data Final da Comp - Pegar No intervalo
                    pData = oRs!hcgDataCodigo
                    If Not VB6Methods.IsNumeric6(oRs!hcgReserva) Then
                        sReserva = dset!fihCodGRPS
                    Else
                        sReserva = Val(oRs!hcgReserva)
                    End If
                    iTipo = 2
                End If
                oRs.MoveNext()
            Loop

            Dim dias2 As Short
            Dim lin2 As Short
            ' The last segment includes pDataF. For example, with pDataI on the 1st, pDataF on the
            ' 30th and one row on the 10th with code 5, the loop gives the default code 9 days and
            ' this step gives code 5 21 days, 30 in total.
            dias2 = VB6VariantMethods.DateDiff6("d", pData, pDataF, FirstDayOfWeek.Sunday, FirstWeekOfYear.Jan1) + 1
            fAchouMarca = False
            For lin2 = 1 To VB6ArrayMethods.UBound6(vtCodLotGps, 1)
                If vtCodLotGps(lin2) = sReserva Then
                    vtDias(lin2) += dias2
                    fAchouMarca = True
                End If
            Next lin2
            If Not fAchouMarca Then
                ReDim Preserve vtCodLotGps(lin2)
                vtCodLotGps(lin2) = sReserva
                ReDim Preserve vtDias(lin2)
                vtDias(lin2) = dias2
                ReDim Preserve vtPerc(lin2)
                vtPerc(lin2) = 0
            End If

            ' Calcular as porcentagens
            Dim totdias As Short = 0
            For lin2 = 1 To VB6ArrayMethods.UBound6(vtCodLotGps, 1)
                totdias = totdias + vtDias(lin2)
            Next lin2

            For lin2 = 1 To VB6ArrayMethods.UBound6(vtCodLotGps, 1)
                ' Each share is that code's days divided by the total, written with six decimals.
                ' In the example that is 0.300000 and 0.700000.
                vtPerc(lin2) = VB6Methods.Format6(CDbl(vtDias(lin2)) / CDbl(totdias), "0.000000", 0, 0)
            Next lin2
            fBuscaCodGPSCompet = True
        End If

L0:
        If Not oRs Is Nothing Then
            oRs.Close()
        End If
        oRs = Nothing
        Exit Function

L1:
        ' Reports the error and returns False. Resume L0 still closes the recordset if it was
        ' opened.
        CR_TrataErros(Err.Number, Err.Description, 0, "Busca Código GPS")
        fBuscaCodGPSCompet = False
        Resume L0

    End Function

#End Region
End Class
