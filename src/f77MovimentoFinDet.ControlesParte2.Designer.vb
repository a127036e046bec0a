Partial Class f77MovimentoFinDet
    Inherits VBLibrary.VB6Form

    Public WithEvents SSTab_TabPage1 As System.Windows.Forms.TabPage
End Class
