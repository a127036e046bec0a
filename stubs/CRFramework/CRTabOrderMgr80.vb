' Stand-in for the vendor's CRTabOrderMgr80: sets a form's tab order from the controls' places,
' written from its caller.
Namespace CRTabOrderMgr80

    Public Class TabOrderManager
        Public Enum TabScheme
            ColumnsFirst
        End Enum

        Private ReadOnly mContainer As Control

        Public Sub New(ByVal pContainer As Control)
            mContainer = pContainer
        End Sub

        ''' <summary>ColumnsFirst: left to right by column, top to bottom within one, in every container.</summary>
        Public Sub SetTabOrder(ByVal pEsquema As TabScheme)
            sOrdena(mContainer)
        End Sub

        Private Sub sOrdena(ByVal pContainer As Control)
            Dim oControles As New List(Of Control)
            For Each oControle As Control In pContainer.Controls
                oControles.Add(oControle)
            Next
            oControles.Sort(Function(a, b) If(a.Left = b.Left, a.Top.CompareTo(b.Top), a.Left.CompareTo(b.Left)))
            For i As Integer = 0 To oControles.Count - 1
                oControles(i).TabIndex = i
                sOrdena(oControles(i))
            Next
        End Sub
    End Class

End Namespace
