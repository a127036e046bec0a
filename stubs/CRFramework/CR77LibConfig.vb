' Stand-in for the vendor's CR77LibConfig: its common dialog (oCmdDialog), over WinForms' open and
' save file dialogs.
Namespace CR77LibConfig

    ''' <summary>The file dialog: Action 1 opens, 2 saves; with CancelError a cancel raises error 32755.</summary>
    Public Module CR77LibConfig
        Public oCmdDialog As New CRCmdDialog
    End Module

    Public Class CRCmdDialog
        Public DialogTitle As String = ""
        Public CancelError As Boolean
        Public InitDir As String = ""
        Public FileName As String = ""
        Public Filter As String = ""
        Public FilterIndex As Integer = 1

        Public WriteOnly Property Action As Integer
            Set(ByVal value As Integer)
                Using d As FileDialog = IIf(value = 2, New SaveFileDialog, New OpenFileDialog)
                    d.Title = DialogTitle
                    d.InitialDirectory = InitDir
                    d.FileName = FileName
                    d.Filter = Filter
                    d.FilterIndex = FilterIndex
                    If d.ShowDialog() = DialogResult.OK Then
                        FileName = d.FileName
                        FilterIndex = d.FilterIndex
                    ElseIf CancelError Then
                        Err.Raise(32755, "oCmdDialog", "Cancelado pelo usuário")
                    End If
                End Using
            End Set
        End Property
    End Class

End Namespace
