' Splits a person's competence period into segments by the GPS code in force, using the
' HIST_COD_GFIP history, and totals the days per code into the form-level parallel arrays
' vtCodLotGps, vtDias and vtPerc. Each history record dated inside the period closes the running
' segment and opens a new one with its own code. Where there is no history, or a record's
' hcgReserva is not numeric, the code comes from the current row of dsethd, so dsethd must be
' positioned before the call. Errors are reported through oErr and the function returns False.
Option Strict Off
Option Explicit On
Partial Friend Class f77ApropriaProjetoLotac
	Inherits VBLibrary.VB6Form
#Region "dsethd - dse Detalhe das Informações Cadastrais"
	
#End Region
#Region "Variáveis para o Cálculo da Quantidade e Percentual de Dias de Código GPS Diferentes - PESSOA"
    Private Function fBuscaCodGPSCompet(ByVal pCodPessoa As Object, ByVal pDataI As Object, ByVal pDataF As Object) As Boolean
        'Função para Buscar o Código de GPS do Lotac Associado a Pessoa para o intervalo passado e calcula a quantidade
        'de dias de cada código no arquivo
        'parametros :
        'pCodPessoa -> Código da Pessoa
        'pDataI     -> Data Inicial da Competência
        'pDataF     -> Data final da Competência
        'Valor de Retorno = True  -> OK Leitura OK True para continuar programa
        '                   False -> Não leu arquivo por erro ou não existe registro. Sai do programa

        On Error GoTo trata_erro
        Dim vDataA As Date
        Dim SqlA As String
        Dim dseA As ADODB.Recordset
        Dim vCodGPS As String
        '
        Dim fi As Short
        Dim achei As Boolean
        Dim passou As Boolean
        Dim fj As Short
        Dim sDias As Short
        Dim FaixaDias As Short

        Dim DifDias1 As Short
        Dim DifDias2 As Short
        Dim DifDias As Short

        '
        ReDim vtCodLotGps(0)
        ReDim vtDias(0)
        ReDim vtPerc(0)
        '
        fBuscaCodGPSCompet = False
        '
        SqlA = "SELECT * FROM HIST_COD_GFIP "
        ' Val turns a non-numeric person code into 0. Records after pDataF are excluded, and the
        ' ascending order lets each record end the segment opened by the one before it.
        SqlA = SqlA & " WHERE hcgCodPessoa = " & CStr(Val(pCodPessoa))
        SqlA = SqlA & " AND hcgDataCodigo <= " & oLib.CR_FormatData(pDataF, HSIS.BDClasse)
        SqlA = SqlA & " ORDER BY hcgDataCodigo ASC"
        '
        dseA = HSIS.BDConexao.Execute(SqlA)
        '
        If dseA.EOF Then
            ' With no history, the whole period, counted inclusively, goes to the dsethd code at
            ' 100.
            ReDim Preserve vtCodLotGps(1)
            vtCodLotGps(1) = dsethd.Fields("fihCodGRPS").Value
            '
            ReDim Preserve vtDias(1)
            vtDias(1) = DateDiff(Microsoft.VisualBasic.DateInterval.Day, pDataI, pDataF) + 1
            '
            ReDim Preserve vtPerc(1)
            vtPerc(1) = 100
            '
            fBuscaCodGPSCompet = True
        Else
            '
            fi = 0

            Do While Not dseA.EOF
                '
                If DateDiff(Microsoft.VisualBasic.DateInterval.Day, pDataI, dseA.Fields("hcgDataCodigo").Value) <= 0 Then
                    '
                    vDataA = pDataI

                    ' Records on or before pDataI each overwrite the opening code, so the latest
                    ' one wins; segment counting then starts at pDataI.
                    If Not IsNumeric(dseA.Fields("hcgReserva").Value) Then
                        '
                        vCodGPS = dsethd.Fields("fihCodGRPS").Value
                    Else
                        vCodGPS = CStr(Val(dseA.Fields("hcgReserva").Value))
                    End If
                    fi = 1
                Else
                    ' With no earlier record, the period opens with the dsethd code from pDataI.
                    ' The change date itself is not counted here; it belongs to the next segment.
                    If fi = 0 Then
                        sDias = DateDiff(Microsoft.VisualBasic.DateInterval.Day, pDataI, dseA.Fields("hcgDataCodigo").Value)
                        vCodGPS = dsethd.Fields("fihCodGRPS").Value
                    Else
                        If fi = 1 Then
                            sDias = DateDiff(Microsoft.VisualBasic.DateInterval.Day, vDataA, dseA.Fields("hcgDataCodigo").Value)
                        Else
                            sDias = DateDiff(Microsoft.VisualBasic.DateInterval.Day, vDataA, dseA.Fields("hcgDataCodigo").Value)
                        End If
                    End If
                    '
                    achei = False
                    '
                    For fj = 1 To UBound(vtCodLotGps)
                        ' A code that appears again, such as A, then B, then A, adds to its
                        ' existing slot.
                        If vtCodLotGps(fj) = vCodGPS Then
                            vtDias(fj) = vtDias(fj) + sDias
                            achei = True
                        End If
                    Next
                    '
                    If Not achei Then
                        ' After the For loop, fj is UBound plus 1, which is the next free slot.
                        ReDim Preserve vtCodLotGps(fj)
                        vtCodLotGps(fj) = vCodGPS
                        '
                        ReDim Preserve vtDias(fj)
                        vtDias(fj) = sDias
                        '
                        ReDim Preserve vtPerc(fj)
                        vtPerc(fj) = 0
                    End If

                    ' This record's date and code start the segment that the next record or the
                    ' period end will close.
                    vDataA = dseA.Fields("hcgDataCodigo").Value
                    If Not IsNumeric(dseA.Fields("hcgReserva").Value) Then
                        vCodGPS = dsethd.Fields("fihCodGRPS").Value
                    Else
                        vCodGPS = CStr(Val(dseA.Fields("hcgReserva").Value))
                    End If
                    fi = 2
                End If
                '
                dseA.MoveNext()
            Loop
            '
            sDias = DateDiff(Microsoft.VisualBasic.DateInterval.Day, vDataA, pDataF) + 1
            ' The last segment is counted inclusively up to pDataF. Example: period from 1 Mar to
            ' 31 Mar with records on 15 Feb (code 5) and 11 Mar (code 7) gives code 5 10 days and
            ' code 7 20 plus 1, so 21 days.
            achei = False
            '
            For fj = 1 To UBound(vtCodLotGps)
                If vtCodLotGps(fj) = vCodGPS Then
                    vtDias(fj) = vtDias(fj) + sDias
                    achei = True
                End If
            Next
            '
            If Not achei Then
                ReDim Preserve vtCodLotGps(fj)
                vtCodLotGps(fj) = vCodGPS
                '
                ReDim Preserve vtDias(fj)
                vtDias(fj) = sDias
                '
                ReDim Preserve vtPerc(fj)
                vtPerc(fj) = 0
            End If
            '
            FaixaDias = 0
            '
            For fj = 1 To UBound(vtCodLotGps)
                FaixaDias = FaixaDias + vtDias(fj)
            Next
            '
            For fj = 1 To UBound(vtCodLotGps)
                ' Percentages are stored as fractions rounded to 6 decimals. In the example, 10/31
                ' gives 0.322581 and 21/31 gives 0.677419.
                vtPerc(fj) = Format(vtDias(fj) / FaixaDias, "0.000000")
            Next

            fBuscaCodGPSCompet = True
        End If

' Reached on both success and error. The recordset is closed while ignoring errors.
trata_fim:
        On Error Resume Next
        If Not dseA Is Nothing Then
            dseA.Close()
        End If
        dseA = Nothing
        Exit Function
trata_erro:
        ' The failure is reported to the user, and the return is forced to False.
        oErr.CR_TrataErros(Err.Number, Err.Description, 0, "Busca Código GPS")
        fBuscaCodGPSCompet = False
        Resume trata_fim
        Resume
    End Function
#End Region
End Class
