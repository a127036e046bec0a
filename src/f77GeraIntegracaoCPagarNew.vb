' Form that works with ADODB recordsets and parallel-style arrays of payroll, accounting and title
' settings, and offers list and grid controls for choosing companies, branches and payment kinds.
' The two list handlers clear every selection in the company or branch list. The
' deselect-all-payrolls handler validates both competence fields first, then clears the marker
' picture in each filled grid row and reloads payrolls through sBuscaFolhas.
Option Strict Off
Option Explicit On

Imports ADODB
<Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Friend Class f77GeraIntegracaoCPagarNew
    Inherits VBLibrary.VB6Form

    Dim dsetEP As Recordset

    Dim dset As Recordset
    Dim dsettrb As Recordset

    Dim llCompetencia As Integer
    Dim llCompetenciaF As Integer
    Dim vrCodGrupo As Short

    Dim vtCodFolha() As String
    Dim vtCompetencia() As Integer
    Dim vtDtInicVigencia() As Object
    Dim vtDtFimVigencia() As Object
    Dim vtTpFol() As Short
    Dim vtCaracFolha() As Short

    Dim lCodPessoaPsq As Integer
    Dim iFilialPsq As Short

    Dim iNroFilialGer As Short

    Dim vtCodSubGrupo() As Short
    Dim vtCodContaEstrutMestra() As String
    Dim vtPercentual() As Double
    Dim vtCodGrupamento() As String
    Dim vtCodCentroResultado() As String
    Dim vtCaractOrganiz() As String
    Dim vtCodEspecia() As String
    Dim vtFloutDtTitulo() As Short
    Dim vtNroDiasFlout() As Short
    Dim vtSinalFlout() As Short
    Dim vtPagtoTitulo() As Short
    Dim vtUtilizaCalendario() As Short
    Dim vtCSGI() As Short
    Dim vtCSGF() As Short
    Dim iCtblTransf As Short

    Dim compet_ant As Integer
    Dim iPlanoPermanente As Short


    Private FolhaAberta As Boolean
    Private DataChave As Date
    Dim vtCodEspecie() As String
    Dim vtCodEspecieProc() As String

    Dim NroSeqTitulo As Integer
    Dim NroSeqTituloOriginal As Integer

    Private vFilial() As Short
    Private vEmpresa() As String

    Dim dtInicio As Object
    Dim dtFim As Object
    Dim datai As Object
    Dim dataf As Object

    Private components As System.ComponentModel.IContainer

    Public opRegAlvo As VBLibrary.VB6ControlArray(Of VBLibrary.VB6OptionButton)
    Public cmdPLst As VBLibrary.VB6ControlArray(Of VBLibrary.VB6CommandButton)

    Private Sub cmdDesmEmpTodos_Click() Handles cmdDesmEmpTodos.Click
        ' $Version=1.0.3$(08) 'Conferido
        Dim i As Short

        With lstEmpresa
            ' The list is hidden while each entry is deselected, so it redraws once when shown
            ' again rather than after every change.
            .Visible = False
            For i = 0 To .ListCount - 1
                .Selected(i) = False
            Next i
            .Visible = True
        End With
    End Sub

    Private Sub cmdDesmFilTodos_Click() Handles cmdDesmFilTodos.Click
        ' $Version=1.0.3$(08) 'Conferido
        Dim i As Short

        With lstFilial
            ' Unlike the company list, this loop leaves the list visible while it clears each
            ' entry.
            For i = 0 To .ListCount - 1
                .Selected(i) = False
            Next i
        End With
    End Sub

    Private Sub CmdDesTodasFolhas_Click() Handles CmdDesTodasFolhas.Click
        ' $Version=1.0.2$(12)
        Dim i As Short
        Dim w_i As Short
        ' Both competence fields must pass validation before the grid is touched. On failure,
        ' message 535 appears, the first tab is selected and focus goes to the field that failed.
        If CR77Lib.oLib.CR_fValidaCompetencia(txeCompet.FormattedText) = CRLib80.crEnumValCompetencia.crValCompetenciaErrada Then
            Call CR77Lib.oErr.CR_Msg(535, vbCritical, "Crítica")
            SSTab1.Tab = 0
            txeCompet.SetFocus()
            Exit Sub
        End If
        ' The end competence is checked on its own, so focus lands on whichever field is wrong.
        If CR77Lib.oLib.CR_fValidaCompetencia(txeCompetF.FormattedText) = CRLib80.crEnumValCompetencia.crValCompetenciaErrada Then
            Call CR77Lib.oErr.CR_Msg(535, vbCritical, "Crítica")
            SSTab1.Tab = 0
            txeCompetF.SetFocus()
            Exit Sub
        End If

        ' The hourglass stays on through the grid reset and sBuscaFolhas. It returns to default at
        ' the end only if both finish without leaving the routine early.
        Me.MousePointer = VBLibrary.VBRUN.MousePointerConstants.vbHourglass
        With grEspPg
            ' Row 0 is skipped as the header. Only rows whose column 0 holds text get their column
            ' 2 picture replaced by LoadPicture6 called with no argument.
            For w_i = 1 To .Rows - 1
                .Row = w_i
                .Col = 0
                If .Text <> "" Then
                    .Col = 2
                    .CellPicture = VBLibrary.VB6Methods.LoadPicture6()
                End If
            Next

        End With
        ' Payrolls are reloaded only after every marker has been reset.
        Call sBuscaFolhas()

        Me.MousePointer = VBLibrary.VBRUN.MousePointerConstants.vbDefault
    End Sub

End Class
