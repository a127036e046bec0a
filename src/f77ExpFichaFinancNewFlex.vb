' Declares the module-level state of a form built on VBLibrary.VB6Form: two ADODB recordsets,
' unbounded arrays of selection values, filter and field structures, and several Short and Boolean
' flags.
Option Strict Off
Option Explicit On
<Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Friend Class f77ExpFichaFinancNewFlex
    Inherits VBLibrary.VB6Form
	
	
	Private dset As ADODB.Recordset
	Private dsetaux As ADODB.Recordset
	Private vrCodGrupo As Short
	''' <summary>
	''' Arrays declared without bounds stay Nothing until sized with ReDim or assigned.
	''' </summary>
	Private vtCodFolha() As String
	Private vtCompet() As String
	Private SubGrupo() As Object
	Private Compet() As Object
	Private NroFilial As Short
	Private Matricula As Integer
	'Vetores da selecao
	Private vEmpresa() As String
	Private vFilial() As Short
	Private vCargo() As String
	Private vLotacao() As String
	Private vTpPess() As String
	Private vSituacao() As String
	Private vMaoObra() As String
	Private vTime() As String
	Private vCodReceb() As String
	
	''' <summary>
	''' Declared As Object, so with Option Strict Off every use of it is late-bound.
	''' </summary>
	Private i As Object
	Private lCodPessoa As Integer
	
	Dim iSelEmpresa As Short
	Dim lfLoading As Boolean
	Dim iRateioProjetoAtividade As Short
	'Insere novo Filtro
	Dim o76InformacaoAlvo As o76InformacaoAlvo
	Dim vFiltros() As TEstruturaFiltros
	Dim vEstruturaCampos() As TEstruturaCampos
	
	Const iTipoForm As Short = 55
	Dim iInclusao As Short
	Dim iMetodoRateio As Short

#Region "Windows Form Designer generated code "
#End Region
End Class
