Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports ZentaRia.cListaPrinter
Imports ADODB
Imports VBLibrary

Partial Friend Class f77GeraContabilizacaoNew
	Inherits VBLibrary.VB6Form
    ''' <summary>
    ''' Form-level state, so company, cost-centre and posting values carry over between runs until
    ''' the form closes.
    ''' </summary>
    Dim lsDtCompet As String = ""
    Dim vrTpPlano As String = ""
    Dim vrTpPlanoAux As String = ""
    Dim sql As String = ""
    Dim sCodEmpr As String = ""

    Dim sCodLotacGer As String = ""
    Dim sCodCCustoGer As String = ""
    ''' <summary>
    ''' Created once per form instance and reused by every run.
    ''' </summary>
    Dim oCtTrab As New oContabilTrab
    Dim oLcCont As New oLanctoContabil
    Dim Report1 As New CRRelMgr80.CRGerenciadorRelatorios
    Dim sCodEmpresaProc As String = ""
    Dim sDenomCResultado As String = ""

    'Required by the Windows Form Designer

#Region "Windows Form Designer generated code "
    <System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
        MyBase.New()
        'This call is required by the Windows Form Designer.
        InitializeComponents()
    End Sub
    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
        ' Finally makes the base Dispose run even if disposing the component list throws.
        Try
            ' Components are released only on an explicit Dispose, not when Disposing is False.
            If Disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(Disposing)
        End Try
    End Sub
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerNonUserCode()> Protected Overrides Sub InitializeComponents()
		Me.ObjectIsInitializing = True
		InitializeComponent()
		Me.cmdPLst = New VB6ControlArray(Of VB6CommandButton)(New VB6CommandButton() {Me.cmdPLst_001, Me.cmdPLst_000, Me.cmdPLst_002, Me.cmdPLst_003})
		Me.opGeracao = New VB6ControlArray(Of VB6OptionButton)(New VB6OptionButton() {Me.opGeracao_002, Me.opGeracao_001, Me.opGeracao_000, Me.opGeracao_003})
		Me.opContbl = New VB6ControlArray(Of VB6OptionButton)(New VB6OptionButton() {Me.opContbl_001, Me.opContbl_000, Me.opContbl_002})
		Me.ObjectIsInitializing = False
	End Sub
#End Region 

End Class
