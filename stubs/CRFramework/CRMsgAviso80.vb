' Stand-in for the vendor's CRMsgAviso80: the "please wait" notice (CRMsgAviso) that the forms show
' while they load a long list, written from its callers.
Namespace CRMsgAviso80

    Public Class CRMsgAviso
        Inherits Label

        Public Sub New(ByVal pContainer As System.ComponentModel.IContainer)
            pContainer.Add(Me)
            AutoSize = True
            BorderStyle = BorderStyle.FixedSingle
            Visible = False
        End Sub

        ''' <summary>Hidden until a message is shown.</summary>
        Public Sub Inicializa()
            Visible = False
        End Sub

        ''' <summary>Shows the message above the form's other controls until Fecha.</summary>
        Public Sub Exibe(ByVal pMensagem As String)
            Text = pMensagem
            Visible = True
            BringToFront()
            Refresh()
        End Sub

        Public Sub Fecha()
            Visible = False
        End Sub
    End Class

End Namespace
