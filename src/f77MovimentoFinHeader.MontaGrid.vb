' Builds the header row of GridHeader, a 39-column flex grid, and groups the form's designer
' controls into control arrays while the form is constructed. sMontaGrid wipes the grid and writes
' a caption into each column of row 0. It then sets each column's width and the alignment of its
' header cell, so the three blocks must stay in step by column index. The constructor runs
' InitializeComponents, which lets the designer create the controls and then groups them into
' TxCampo, cmdPLst and Label1. Dispose releases the designer container and then the base form.
Imports VB = Microsoft.VisualBasic
Imports ADODB
Partial Friend Class f77MovimentoFinHeader
    Inherits VBLibrary.VB6Form

    ''' <summary>
    ''' Each form instance gets its own o77MovFinHeader and o77MovFinDetalhe objects. They are
    ''' created after the base constructor returns and before InitializeComponents runs.
    ''' </summary>
    Private oMovHeader As New o77MovFinHeader
    Private oMovDetalhe As New o77MovFinDetalhe

    ''' <summary>
    ''' Starts as an empty string in each new form instance.
    ''' </summary>
    Private lsUsrPrivInd As String = ""

    'Required by the Windows Form Designer

    Public Sub sMontaGrid()


        ' Calling this again rebuilds the header from scratch, because Clear and Rows = 1 together
        ' discard any data rows already in the grid.
        With Me.GridHeader

            .Clear()

            ' Rows = 1 leaves only the header row, and Row = 0 makes it the current row. Each
            ' .Col/.Text pair below writes into the cell at the current Row and Col, so Row must
            ' be set before the captions are written.
            .Rows = 1
            .Row = 0

            ' Captions go into column indices 0 through 38. The grid must already have at least 39
            ' columns, because Cols is not set here, and setting Col past the last column fails.
            .Col = 0
            .Text = "Data"
            .Col = 1
            .Text = "Hora"
            .Col = 2
            .Text = "Título"
            .Col = 3
            .Text = "Cód.Série"
            .Col = 4
            .Text = "Cód.Espécie"
            .Col = 5
            .Text = "Descr. Espécie"
            .Col = 6
            .Text = "Cód.Emp.Humanus"
            .Col = 7
            .Text = "Razão Social Emp. Humanus"
            .Col = 8
            .Text = "Cód.Filial Humanus"
            .Col = 9
            .Text = "Descr. Filial Humanus"
            .Col = 10
            .Text = "Emissão"
            .Col = 11
            .Text = "Vencimento"
            .Col = 12
            .Text = "Valor Título"
            .Col = 13
            .Text = "Cod.Emp.Ctbl./Fin."
            .Col = 14
            .Text = "Razão Social Ctbl./Fin."
            .Col = 15
            .Text = "Superv.Emp.Ctbl./Fin."
            .Col = 16
            .Text = "Cod.Filial Ctbl./Fin."
            .Col = 17
            .Text = "Superv.Filial Ctbl./Fin."
            .Col = 18
            .Text = "Competência"
            .Col = 19
            .Text = "Cód.Sigla Área"
            .Col = 20
            .Text = "Descr.Sigla Área"
            .Col = 21
            .Text = "Cód.Sigla Pagto."
            .Col = 22
            .Text = "Descr.Sigla Pagto."
            .Col = 23
            .Text = "Cód.Calendário"
            .Col = 24
            .Text = "Descr.Calendário"
            .Col = 25
            .Text = "Flout"
            .Col = 26
            .Text = "Flout (+ ou -)"
            .Col = 27
            .Text = "Flout (A ou P)"
            .Col = 28
            .Text = "Cód.Nat.Despesa"
            .Col = 29
            .Text = "Descr.Nat.Despesa"
            .Col = 30
            .Text = "Invoice"
            .Col = 31
            .Text = "Cód.Patr.Afetação"
            .Col = 32
            .Text = "Cód.Status Tit."
            .Col = 33
            .Text = "Descr.Status Tit."
            .Col = 34
            .Text = "Texto de Erro"
            .Col = 35
            .Text = "Data Sistema"
            '112200
            .Col = 36
            .Text = "Anexa Doc.(0-Não 1-Sim)"
            .Col = 37
            .Text = "Seq. Processo"
            .Col = 38
            .Text = "Seq. Registro"

            ' Widths are in twips, the flex grid's unit. For example, column 5 at 2500 is two and
            ' a half times as wide as column 0 at 1000. Adding a column means adding a caption, a
            ' width and an alignment, all at the same index.
            .set_ColWidth(0, 1000)
            .set_ColWidth(1, 1000)
            .set_ColWidth(2, 1000)
            .set_ColWidth(3, 1000)
            .set_ColWidth(4, 1000)
            .set_ColWidth(5, 2500)
            .set_ColWidth(6, 1600)
            .set_ColWidth(7, 2500)
            .set_ColWidth(8, 1500)
            .set_ColWidth(9, 2500)
            .set_ColWidth(10, 1000)
            .set_ColWidth(11, 1000)
            .set_ColWidth(12, 1500)
            .set_ColWidth(13, 1500)
            .set_ColWidth(14, 2500)
            .set_ColWidth(15, 1700)
            .set_ColWidth(16, 1500)
            .set_ColWidth(17, 1700)
            .set_ColWidth(18, 1100)
            .set_ColWidth(19, 1200)
            .set_ColWidth(20, 2000)
            .set_ColWidth(21, 1500)
            .set_ColWidth(22, 2000)
            .set_ColWidth(23, 1300)
            .set_ColWidth(24, 2000)
            .set_ColWidth(25, 600)
            .set_ColWidth(26, 1100)
            .set_ColWidth(27, 1100)
            .set_ColWidth(28, 1500)
            .set_ColWidth(29, 2000)
            .set_ColWidth(30, 1200)
            .set_ColWidth(31, 1700)
            .set_ColWidth(32, 1200)
            .set_ColWidth(33, 2000)
            .set_ColWidth(34, 2150)
            .set_ColWidth(35, 1100)
            '112200
            .set_ColWidth(36, 2000)
            .set_ColWidth(37, 1500)
            .set_ColWidth(38, 1500)

            ' FixedAlignment acts only on the fixed cells of a column, here the single header row.
            ' Every caption is therefore centred, while data cells keep their column's own
            ' alignment.
            .set_FixedAlignment(0, VBLibrary.MSFlexGridLib.AlignmentSettings.flexAlignCenterCenter)
            .set_FixedAlignment(1, VBLibrary.MSFlexGridLib.AlignmentSettings.flexAlignCenterCenter)
            .set_FixedAlignment(2, VBLibrary.MSFlexGridLib.AlignmentSettings.flexAlignCenterCenter)
            .set_FixedAlignment(3, VBLibrary.MSFlexGridLib.AlignmentSettings.flexAlignCenterCenter)
            .set_FixedAlignment(4, VBLibrary.MSFlexGridLib.AlignmentSettings.flexAlignCenterCenter)
            .set_FixedAlignment(5, VBLibrary.MSFlexGridLib.AlignmentSettings.flexAlignCenterCenter)
            .set_FixedAlignment(6, VBLibrary.MSFlexGridLib.AlignmentSettings.flexAlignCenterCenter)
            .set_FixedAlignment(7, VBLibrary.MSFlexGridLib.AlignmentSettings.flexAlignCenterCenter)
            .set_FixedAlignment(8, VBLibrary.MSFlexGridLib.AlignmentSettings.flexAlignCenterCenter)
            .set_FixedAlignment(9, VBLibrary.MSFlexGridLib.AlignmentSettings.flexAlignCenterCenter)
            .set_FixedAlignment(10, VBLibrary.MSFlexGridLib.AlignmentSettings.flexAlignCenterCenter)
            .set_FixedAlignment(11, VBLibrary.MSFlexGridLib.AlignmentSettings.flexAlignCenterCenter)
            .set_FixedAlignment(12, VBLibrary.MSFlexGridLib.AlignmentSettings.flexAlignCenterCenter)
            .set_FixedAlignment(13, VBLibrary.MSFlexGridLib.AlignmentSettings.flexAlignCenterCenter)
            .set_FixedAlignment(14, VBLibrary.MSFlexGridLib.AlignmentSettings.flexAlignCenterCenter)
            .set_FixedAlignment(15, VBLibrary.MSFlexGridLib.AlignmentSettings.flexAlignCenterCenter)
            .set_FixedAlignment(16, VBLibrary.MSFlexGridLib.AlignmentSettings.flexAlignCenterCenter)
            .set_FixedAlignment(17, VBLibrary.MSFlexGridLib.AlignmentSettings.flexAlignCenterCenter)
            .set_FixedAlignment(18, VBLibrary.MSFlexGridLib.AlignmentSettings.flexAlignCenterCenter)
            .set_FixedAlignment(19, VBLibrary.MSFlexGridLib.AlignmentSettings.flexAlignCenterCenter)
            .set_FixedAlignment(20, VBLibrary.MSFlexGridLib.AlignmentSettings.flexAlignCenterCenter)
            .set_FixedAlignment(21, VBLibrary.MSFlexGridLib.AlignmentSettings.flexAlignCenterCenter)
            .set_FixedAlignment(22, VBLibrary.MSFlexGridLib.AlignmentSettings.flexAlignCenterCenter)
            .set_FixedAlignment(23, VBLibrary.MSFlexGridLib.AlignmentSettings.flexAlignCenterCenter)
            .set_FixedAlignment(24, VBLibrary.MSFlexGridLib.AlignmentSettings.flexAlignCenterCenter)
            .set_FixedAlignment(25, VBLibrary.MSFlexGridLib.AlignmentSettings.flexAlignCenterCenter)
            .set_FixedAlignment(26, VBLibrary.MSFlexGridLib.AlignmentSettings.flexAlignCenterCenter)
            .set_FixedAlignment(27, VBLibrary.MSFlexGridLib.AlignmentSettings.flexAlignCenterCenter)
            .set_FixedAlignment(28, VBLibrary.MSFlexGridLib.AlignmentSettings.flexAlignCenterCenter)
            .set_FixedAlignment(29, VBLibrary.MSFlexGridLib.AlignmentSettings.flexAlignCenterCenter)
            .set_FixedAlignment(30, VBLibrary.MSFlexGridLib.AlignmentSettings.flexAlignCenterCenter)
            .set_FixedAlignment(31, VBLibrary.MSFlexGridLib.AlignmentSettings.flexAlignCenterCenter)
            .set_FixedAlignment(32, VBLibrary.MSFlexGridLib.AlignmentSettings.flexAlignCenterCenter)
            .set_FixedAlignment(33, VBLibrary.MSFlexGridLib.AlignmentSettings.flexAlignCenterCenter)
            .set_FixedAlignment(34, VBLibrary.MSFlexGridLib.AlignmentSettings.flexAlignCenterCenter)
            .set_FixedAlignment(35, VBLibrary.MSFlexGridLib.AlignmentSettings.flexAlignCenterCenter)
            '112200
            .set_FixedAlignment(36, VBLibrary.MSFlexGridLib.AlignmentSettings.flexAlignCenterCenter)
            .set_FixedAlignment(37, VBLibrary.MSFlexGridLib.AlignmentSettings.flexAlignCenterCenter)
            .set_FixedAlignment(38, VBLibrary.MSFlexGridLib.AlignmentSettings.flexAlignCenterCenter)
        End With

    End Sub



    Private Sub Form_Unload(ByRef Cancel As Short) Handles MyBase.Unload

    End Sub

    ''' <summary>
    ''' InitializeComponents must run here, before the form is used. The control-array constructors
    ''' take the actual control instances, so they can only be built after InitializeComponent has
    ''' created those controls. ObjectIsInitializing stays True for the whole creation and grouping
    ''' step and is reset once the arrays exist.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
        MyBase.New()
        'This call is required by the Windows Form Designer.
        InitializeComponents()
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub InitializeComponents()
        Me.ObjectIsInitializing = True
        InitializeComponent()
        TxCampo = New VBLibrary.VB6ControlArray(Of VBLibrary.VB6TextBox)(New VBLibrary.VB6TextBox() {TxCampo_039, TxCampo_038, TxCampo_037, TxCampo_036, TxCampo_019, TxCampo_035, TxCampo_034, TxCampo_033, TxCampo_032, TxCampo_009, TxCampo_010, TxCampo_007, TxCampo_008, TxCampo_031, TxCampo_030, TxCampo_029, TxCampo_028, TxCampo_027, TxCampo_026, TxCampo_025, TxCampo_024, TxCampo_023, TxCampo_022, TxCampo_021, TxCampo_020, TxCampo_018, TxCampo_017, TxCampo_016, TxCampo_015, TxCampo_014, TxCampo_013, TxCampo_012, TxCampo_011, TxCampo_006, TxCampo_005, TxCampo_004, TxCampo_003, TxCampo_002, TxCampo_001, TxCampo_000})
        cmdPLst = New VBLibrary.VB6ControlArray(Of VBLibrary.VB6CommandButton)(New VBLibrary.VB6CommandButton() {cmdPLst_006, cmdPLst_005, cmdPLst_004, cmdPLst_003, cmdPLst_001, cmdPLst_000, cmdPLst_002})
        Label1 = New VBLibrary.VB6ControlArray(Of VBLibrary.VB6Label)(New VBLibrary.VB6Label() {Label1_000, Label1_044, Label1_009, Label1_010, Label1_007, Label1_008})
        Me.ObjectIsInitializing = False
    End Sub

    ''' <summary>
    ''' The Try/Finally makes MyBase.Dispose run even if disposing the container throws. The
    ''' container is released only on explicit disposal (Disposing True). The check on components
    ''' avoids calling Dispose on Nothing when the designer added no components.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
        Try
            If Disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(Disposing)
        End Try
    End Sub
End Class
