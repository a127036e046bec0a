' Clears every selection in one of six list boxes per button click; each handler walks its own
' list from index 0 to ListCount - 1 setting Selected to False, and the handlers share no state,
' so they can run in any order.
Partial Friend Class f77ExpFichaFinancNewFlex
    Inherits VBLibrary.VB6Form

    Private Sub cmdDesmLotacTodos_Click() Handles cmdDesmLotacTodos.Click

        Dim I As Short

        ' Items stay in the list and only their selection is cleared; an empty list gives the
        ' range 0 to -1, so the body never runs.
        For I = 0 To lstLotac.ListCount - 1
            lstLotac.Selected(I) = False
        Next
    End Sub
    Private Sub cmdDesMO_Click() Handles cmdDesMO.Click

        Dim I As Short

        For I = 0 To LstMO.ListCount - 1
            LstMO.Selected(I) = False
        Next
    End Sub

    Private Sub CmdDesmSit_Click() Handles CmdDesmSit.Click

        Dim I As Short

        For I = 0 To LstSit.ListCount - 1
            LstSit.Selected(I) = False
        Next
    End Sub

    Private Sub cmdDesmTimeTodos_Click() Handles cmdDesmTimeTodos.Click

        Dim I As Short

        For I = 0 To lstTime.ListCount - 1
            lstTime.Selected(I) = False
        Next

    End Sub

    Private Sub cmdDesmTpPess_Click() Handles cmdDesmTpPess.Click

        Dim I As Short

        For I = 0 To lstTpPess.ListCount - 1
            lstTpPess.Selected(I) = False
        Next

    End Sub

    Private Sub CmdDesTodos_Click() Handles CmdDesTodos.Click

        Dim I As Short

        For I = 0 To lstTpFolha.ListCount - 1
            ' With three items, indices 0, 1 and 2 are cleared in turn.
            lstTpFolha.Selected(I) = False
        Next

    End Sub
End Class
