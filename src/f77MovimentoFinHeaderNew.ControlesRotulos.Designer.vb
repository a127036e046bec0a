Imports VBLibrary

Partial Friend Class f77MovimentoFinHeaderNew
    Inherits VBLibrary.VB6Form
#Region "Windows Form Designer generated code "
    Public WithEvents CRTBAR1 As CRToolBar80.CRTBAR
    Public WithEvents Picture1 As VB6PictureBox
    Public WithEvents Label2 As VB6Label
    Public WithEvents CommonDialog1_old As VB6CommonDialog
    Public WithEvents Label40 As VB6Label
    Public WithEvents Label39 As VB6Label
    Public WithEvents Label38 As VB6Label
    Public WithEvents Label37 As VB6Label
    Public WithEvents Label25 As VB6Label
    Public WithEvents Label13 As VB6Label
    Public WithEvents Label6 As VB6Label
    Public WithEvents Label5 As VB6Label
    Public WithEvents Label35 As VB6Label
    Public WithEvents Label34 As VB6Label
    Public WithEvents Label33 As VB6Label
    Public WithEvents Label32 As VB6Label
    Public WithEvents Label31 As VB6Label
    Public WithEvents Label30 As VB6Label
    Public WithEvents Label29 As VB6Label
    Public WithEvents Label28 As VB6Label
    Public WithEvents Label27 As VB6Label
    Public WithEvents Label26 As VB6Label
    Public WithEvents Label24 As VB6Label
    Public WithEvents Label23 As VB6Label
    Public WithEvents Label22 As VB6Label
    Public WithEvents Label21 As VB6Label
    Public WithEvents Label20 As VB6Label
    Public WithEvents Label19 As VB6Label
    Public WithEvents Label18 As VB6Label
    Public WithEvents Label17 As VB6Label
    Public WithEvents Label16 As VB6Label
    Public WithEvents Label15 As VB6Label
    Public WithEvents Label14 As VB6Label
    Public WithEvents Label12 As VB6Label
    Public WithEvents Label11 As VB6Label
    Public WithEvents Label10 As VB6Label
    Public WithEvents Label9 As VB6Label
    Public WithEvents Label8 As VB6Label
    Public WithEvents Label7 As VB6Label
    Public WithEvents Label4 As VB6Label
    Public WithEvents Label3 As VB6Label
#End Region 
End Class
