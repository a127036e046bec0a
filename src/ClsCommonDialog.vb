' Empty class with only a default constructor, holding no state.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Public Class ClsCommonDialog
    Public Sub New()
        MyBase.New()
    End Sub

End Class
