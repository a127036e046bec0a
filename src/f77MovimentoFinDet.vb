<Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Friend Class f77MovimentoFinDet
	Inherits VBLibrary.VB6Form

#Region "Windows Form Designer generated code "
	'Required by the Windows Form Designer
#End Region
End Class
