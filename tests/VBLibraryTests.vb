Imports System.Windows.Forms
Imports VBLibrary

''' <summary>The rules of the VB6 run-time that the forms and the export layouts rest on.</summary>
Public Class VBLibraryTests

    ''' <summary>A form built as the designers build theirs: a menu array with a gap and a handler without Handles.</summary>
    Private Class ArrayForm
        Inherits VB6Form

        Public mnuOpc_000 As New VB6Menu With {.Name = "mnuOpc_000"}
        Public mnuOpc_002 As New VB6Menu With {.Name = "mnuOpc_002"}
        Public mnuOpc As VB6ControlArray(Of VB6Menu)
        Public Clicked As New List(Of Short)

        Public Sub New()
            InitializeComponents()
        End Sub

        Protected Overrides Sub InitializeComponents()
            Me.ObjectIsInitializing = True
            mnuOpc = New VB6ControlArray(Of VB6Menu)(New VB6Menu() {mnuOpc_002, mnuOpc_000})
            Me.ObjectIsInitializing = False
        End Sub

        Private Sub mnuOpc_click(ByRef Index As Short)
            Clicked.Add(Index)
        End Sub
    End Class

    <Fact>
    Public Sub ControlArrayIsIndexedByTheNumberInTheName()
        Using f As New ArrayForm
            Assert.Same(f.mnuOpc_002, f.mnuOpc(2))
            Assert.Equal(2, f.mnuOpc.Count)
            Assert.Equal(2, f.mnuOpc.UBound)
            Assert.Throws(Of IndexOutOfRangeException)(Function() f.mnuOpc(1))
        End Using
    End Sub

    <Fact>
    Public Sub ControlArrayMemberReachesTheFormsHandlerWithItsIndex()
        Using f As New ArrayForm
            f.mnuOpc(2).PerformClick()
            f.mnuOpc(0).PerformClick()
            Assert.Equal(New Short() {2, 0}, f.Clicked.ToArray())
        End Using
    End Sub

    Private Class ClosingForm
        Inherits VB6Form

        Public Keep As Boolean
        Public Seen As New List(Of String)

        Private Sub Form_QueryUnload(ByRef Cancel As Short, ByRef UnloadMode As Short) Handles MyBase.QueryUnload
            Seen.Add("QueryUnload " & UnloadMode)
            If Keep Then Cancel = True
        End Sub

        Private Sub Form_Unload(ByRef Cancel As Short) Handles MyBase.Unload
            Seen.Add("Unload")
        End Sub
    End Class

    <Fact>
    Public Sub QueryUnloadCancelKeepsTheFormAndUnloadFollowsOtherwise()
        Dim f As New ClosingForm With {.Keep = True}
        f.Show(0)
        VB6Methods.Unload6(f)
        Assert.False(f.IsDisposed)
        Assert.Equal(New String() {"QueryUnload 1"}, f.Seen.ToArray())
        f.Keep = False
        f.Close()
        Assert.True(f.IsDisposed)
        Assert.Equal(New String() {"QueryUnload 1", "QueryUnload 0", "Unload"}, f.Seen.ToArray())
    End Sub

    <Fact>
    Public Sub FixedStringPadsAndCuts()
        Dim s As New VB6FixedString(5)
        Assert.Equal("     ", s.Value)
        s.Value = "AB"
        Assert.Equal("AB   ", s.Value)
        s.Value = "ABCDEFG"
        Assert.Equal("ABCDE", s.Value)
        Dim copy As VB6FixedString = s.Clone()
        copy.Value = "Z"
        Assert.Equal("ABCDE", s.Value)
    End Sub

    Private Structure Layout
        Dim C001 As VB6FixedString

        Public Sub InitializeUDT()
            C001 = New VB6FixedString(2)
        End Sub
    End Structure

    <Fact>
    Public Sub RedimPreserveKeepsEntriesAndReadiesTheNewStructures()
        Dim items() As Layout = Nothing
        VB6ArrayMethods.Redim6(items, 0, 1)
        items(1).C001.Value = "DS"
        VB6ArrayMethods.RedimPreserve6(items, 0, 2)
        Assert.Equal("DS", items(1).C001.Value)
        Assert.Equal("  ", items(2).C001.Value)
    End Sub

    <Fact>
    Public Sub Format6ReadsVB6Patterns()
        Dim d As New Date(2024, 3, 7, 14, 5, 9)
        Assert.Equal("07/03/2024", VB6Methods.Format6(d, "dd/mm/yyyy"))
        Assert.Equal("20240307", VB6Methods.Format6(d, "yyyymmdd"))
        Assert.Equal("14:05:09", VB6Methods.Format6(d, "hh:mm:ss"))
        Assert.Equal("07", VB6Methods.Format6(7, "0#"))
        Assert.Equal("12.345.678/0001-90", VB6Methods.Format6("12345678000190", "@@\.@@@\.@@@\/@@@@\-@@"))
        Assert.Equal("1.2  ", VB6Methods.Format6("12", "!@\.@@@"))
    End Sub

    <Fact>
    Public Sub DateTextsReadDayFirst()
        Assert.True(VB6Methods.IsDate6("31/01/2024"))
        Assert.False(VB6Methods.IsDate6("__/__/____"))
        Assert.Equal(New Date(2024, 3, 7), VB6Methods.CDate6("07/03/2024"))
        Assert.Equal("20240307", VB6Methods.Format6("07/03/2024", "yyyymmdd"))
        Assert.Equal(30L, VB6VariantMethods.DateDiff6("d", "01/01/2024", "31/01/2024"))
    End Sub

    <Fact>
    Public Sub GridAddItemSplitsTabsAndRemoveItemDropsTheRow()
        Using g As New VB6MSFlexGrid
            g.Cols = 3
            g.Rows = 1
            g.AddItem("001" & vbTab & "Matriz" & vbTab & "SP")
            g.AddItem("002" & vbTab & "Filial")
            Assert.Equal(3, g.Rows)
            Assert.Equal("Matriz", g.get_TextMatrix(1, 1))
            g.Row = 2
            g.Col = 1
            Assert.Equal("Filial", g.Text)
            g.RemoveItem(1)
            Assert.Equal("002", g.TextMatrix(1, 0))
            Assert.Equal(2, g.Rows)
        End Using
    End Sub

    <Fact>
    Public Sub ToolbarFindsButtonsByTheKeyInTheirTagAndRaisesButtonClick()
        Dim strip As New ToolStrip
        Dim bar As New VB6Toolbar With {.ToolStrip = strip}
        strip.Items.Add(New ToolStripButton("Sai") With {.Tag = "Key" & vbCr & "SAI" & vbLf})
        strip.Items.Add(New ToolStripButton("Empresa") With {.Tag = "Key" & vbCr & "EMPRESA" & vbLf})
        Dim clicked As String = ""
        AddHandler bar.ButtonClick, Sub(b) clicked = b.Key
        bar.Buttons("EMPRESA").Enabled = False
        Assert.False(strip.Items(1).Enabled)
        Assert.Equal(2, bar.Buttons.Count)
        strip.Items(0).PerformClick()
        Assert.Equal("SAI", clicked)
    End Sub

    <Fact>
    Public Sub ListsRaiseClickWhenCodeChoosesAnItemButNotWhenCleared()
        Using f As New VB6Form
            Dim cb As New VB6ComboBox
            Dim lst As New VB6CheckedListBox
            f.Controls.Add(cb)
            f.Controls.Add(lst)
            Dim clicks As New List(Of String)
            AddHandler cb.Click, Sub() clicks.Add("cb " & cb.ListIndex & " " & cb.Text)
            AddHandler lst.Click, Sub() clicks.Add("lst " & lst.SelCount)
            cb.AddItem("001 - Matriz")
            cb.ListIndex = 0
            cb.Clear()
            lst.AddItem("A")
            lst.set_Selected(0, True)
            lst.Selected(0) = True
            Assert.Equal(New String() {"cb 0 001 - Matriz", "lst 1"}, clicks.ToArray())
        End Using
    End Sub

End Class
