' Stand-in for VBLibrary, the VB6 migration run-time: the VB6 forms, controls, control arrays,
' fixed strings and VB6 functions that the program calls, over Windows Forms and Microsoft.VisualBasic.
Imports System.ComponentModel
Imports System.Reflection

Namespace VBLibrary

    ''' <summary>A VB6 form: Caption, MousePointer, Show(modal), QueryUnload and Unload.</summary>
    Public Class VB6Form
        Inherits Form

        Public Event QueryUnload(ByRef Cancel As Short, ByRef UnloadMode As Short)
        Public Event Unload(ByRef Cancel As Short)

        ''' <summary>The designers of several forms use Me.ToolTip1 without declaring it.</summary>
        Protected ToolTip1 As New ToolTip
        Private mInitializing As Boolean
        Private mMousePointer As Short
        Private mBorderStyle As Short
        Private mByCode As Boolean
        Private mUnloaded As Boolean
        Private mLoading As Boolean

        Public Property HelpContextID As Integer
        Public Property MDIChild As Boolean
        Public Property FillStyle As Short

        Protected Overridable Sub InitializeComponents()
        End Sub

        ''' <summary>Set back to False at the end of InitializeComponents: the control arrays are joined then.</summary>
        Public Property ObjectIsInitializing As Boolean
            Get
                Return mInitializing
            End Get
            Set(ByVal value As Boolean)
                mInitializing = value
                If Not value Then VB6ControlArrayJoin.Join(Me)
            End Set
        End Property

        Public Property Caption As String
            Get
                Return Text
            End Get
            Set(ByVal value As String)
                Text = value
            End Set
        End Property

        Public Property MousePointer As Short
            Get
                Return mMousePointer
            End Get
            Set(ByVal value As Short)
                mMousePointer = value
                Cursor = VB6Cursor(value)
                System.Windows.Forms.Cursor.Current = Cursor
            End Set
        End Property

        ''' <summary>VB6's BorderStyle: 0 none, 1 fixed single, 2 sizable, 3 fixed double, 4/5 tool windows.</summary>
        Public Property BorderStyle As VBRUN.FormBorderStyleConstants
            Get
                Return mBorderStyle
            End Get
            Set(ByVal value As VBRUN.FormBorderStyleConstants)
                mBorderStyle = value
                Dim styles() As FormBorderStyle = {FormBorderStyle.None, FormBorderStyle.FixedSingle, FormBorderStyle.Sizable,
                    FormBorderStyle.FixedDialog, FormBorderStyle.FixedToolWindow, FormBorderStyle.SizableToolWindow}
                FormBorderStyle = styles(value)
            End Set
        End Property

        ''' <summary>VB6's position and size are in twips.</summary>
        Public Shadows Property Left As Single
            Get
                ' Twips stay at 15 per pixel here at any dpi. VB6 read the ratio from the screen
                ' (Screen.TwipsPerPixelX), which is 12 at 120 dpi. So a Left of 1200 twips is 80
                ' pixels here but was 100 pixels in VB6 on such a screen.
                Return MyBase.Left * TwipsPerPixel
            End Get
            Set(ByVal value As Single)
                MyBase.Left = CInt(value / TwipsPerPixel)
            End Set
        End Property

        Public Shadows Property Top As Single
            Get
                Return MyBase.Top * TwipsPerPixel
            End Get
            Set(ByVal value As Single)
                MyBase.Top = CInt(value / TwipsPerPixel)
            End Set
        End Property

        Public Shadows Property Width As Single
            Get
                Return MyBase.Width * TwipsPerPixel
            End Get
            Set(ByVal value As Single)
                MyBase.Width = CInt(value / TwipsPerPixel)
            End Set
        End Property

        Public Shadows Property Height As Single
            Get
                Return MyBase.Height * TwipsPerPixel
            End Get
            Set(ByVal value As Single)
                MyBase.Height = CInt(value / TwipsPerPixel)
            End Set
        End Property

        Public Property MaxButton As Boolean
            Get
                Return MaximizeBox
            End Get
            Set(ByVal value As Boolean)
                MaximizeBox = value
            End Set
        End Property

        Public Property MinButton As Boolean
            Get
                Return MinimizeBox
            End Get
            Set(ByVal value As Boolean)
                MinimizeBox = value
            End Set
        End Property

        ''' <summary>A control of the form, found by name at any depth.</summary>
        Public Function Controls6(ByVal Name As String) As Object
            ' A name that no control has gives Nothing here, where VB6's Controls collection
            ' raised a run-time error.
            Return FindControl(Controls, Name)
        End Function

        Private Shared Function FindControl(ByVal controls As Control.ControlCollection, ByVal name As String) As Control
            For Each c As Control In controls
                If String.Equals(c.Name, name, StringComparison.OrdinalIgnoreCase) Then Return c
                Dim inner As Control = FindControl(c.Controls, name)
                If inner IsNot Nothing Then Return inner
            Next
            Return Nothing
        End Function

        ''' <summary>Show(1) is modal; Show(0) opens an MDI child inside the open VB6MdiForm.</summary>
        Public Overloads Sub Show(ByVal Modal As Short, Optional ByVal OwnerForm As Object = Nothing)
            ' OwnerForm is ignored on both paths. VB6's Show made the form owned by it, so it
            ' stayed above that form and was closed with it.
            If Modal <> 0 Then
                mUnloaded = False
                ShowDialog()
                If mUnloaded AndAlso Not IsDisposed Then Dispose()
                Exit Sub
            End If
            If MDIChild AndAlso MdiParent Is Nothing AndAlso Not IsMdiContainer Then
                For Each f As Form In Application.OpenForms
                    If TypeOf f Is VB6MdiForm Then MdiParent = f : Exit For
                Next
            End If
            MyBase.Show()
            Activate()
        End Sub

        Protected Overrides Sub OnLoad(ByVal e As EventArgs)
            VB6ControlArrayJoin.Join(Me)
            mLoading = True
            Try
                MyBase.OnLoad(e)
            Finally
                mLoading = False
            End Try
        End Sub

        Protected Overrides Sub OnFormClosing(ByVal e As FormClosingEventArgs)
            MyBase.OnFormClosing(e)
            If e.Cancel Then Exit Sub
            Dim mode As Short
            Select Case e.CloseReason
                Case CloseReason.MdiFormClosing : mode = 4
                Case CloseReason.WindowsShutDown : mode = 2
                Case CloseReason.TaskManagerClosing : mode = 3
                Case CloseReason.FormOwnerClosing : mode = 5
                Case Else : mode = If(mByCode, 1S, 0S)
            End Select
            mByCode = False
            e.Cancel = Not RaiseUnload(mode)
        End Sub

        ''' <summary>QueryUnload then Unload; True when neither cancelled.</summary>
        Private Function RaiseUnload(ByVal mode As Short) As Boolean
            Dim Cancel As Short = 0
            RaiseEvent QueryUnload(Cancel, mode)
            If Cancel = 0 Then RaiseEvent Unload(Cancel)
            mUnloaded = (Cancel = 0)
            Return mUnloaded
        End Function

        ''' <summary>VB6's Unload statement: closes a shown form, or unloads one that was never shown.</summary>
        Friend Sub Unload6()
            If IsDisposed Then Exit Sub
            If mLoading Then
                ' Unloaded from its own Load: the form is closed once the load is over.
                BeginInvoke(New Action(AddressOf Unload6))
            ElseIf IsHandleCreated Then
                mByCode = True
                Close()
            ElseIf RaiseUnload(1) Then
                Dispose()
            End If
        End Sub

        ''' <summary>
        ''' Only pointers 1, 2, 3, 11 and 13 get a cursor of their own. VB6's other pointers, such
        ''' as 4 to 10, 12, 14, 15 and 99 (custom, from MouseIcon), fall back to the default cursor
        ''' here.
        ''' </summary>
        Friend Shared Function VB6Cursor(ByVal pointer As Short) As Cursor
            Select Case pointer
                Case 11 : Return Cursors.WaitCursor
                Case 1 : Return Cursors.Arrow
                Case 2 : Return Cursors.Cross
                Case 3 : Return Cursors.IBeam
                Case 13 : Return Cursors.AppStarting
                Case Else : Return Cursors.Default
            End Select
        End Function
    End Class

    ''' <summary>A VB6 MDI form: the container of the forms whose MDIChild is set.</summary>
    Public Class VB6MdiForm
        Inherits VB6Form

        Public Sub New()
            MyBase.New()
            IsMdiContainer = True
        End Sub

        ''' <summary>The active MDI child, Nothing when none is open.</summary>
        Public Shadows ReadOnly Property ActiveForm As Form
            Get
                Return ActiveMdiChild
            End Get
        End Property
    End Class

    ''' <summary>A VB6 user control (the vendor controls derive from it).</summary>
    Public Class VB6UserControl
        Inherits UserControl
        Implements ISupportInitialize

        Private mAlign As VBRUN.AlignConstants

        Public Property BackStyle As VB6BackStyleConstants
        Public Property KeyPreview As Boolean
        Public Property ScaleMode As VBRUN.ScaleModeConstants
        Public Property InvisibleAtRuntime As Boolean

        Public Property Align As VBRUN.AlignConstants
            Get
                Return mAlign
            End Get
            Set(ByVal value As VBRUN.AlignConstants)
                mAlign = value
                Dim docks() As DockStyle = {DockStyle.None, DockStyle.Top, DockStyle.Bottom, DockStyle.Left, DockStyle.Right}
                Dock = docks(value)
            End Set
        End Property

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
            If InvisibleAtRuntime Then Visible = False
        End Sub
    End Class

    ''' <summary>
    ''' A VB6 control array. Members are indexed by the number after the last underscore of their
    ''' names, so mnuArqOpc(6) is mnuArqOpc_006 even when 5 is missing.
    ''' </summary>
    Public Class VB6ControlArray(Of T)
        Implements IEnumerable(Of T), IVB6ControlArray

        Private ReadOnly mItems As New SortedDictionary(Of Integer, T)
        Private Property Joined As Boolean Implements IVB6ControlArray.Joined

        Public Sub New(ByVal members() As T)
            For Each m As T In members
                If m IsNot Nothing Then mItems(IndexOf(m)) = m
            Next
        End Sub

        Friend Shared Function IndexOf(ByVal member As Object) As Short
            Dim name As String = CObj(member).Name
            Return CShort(name.Substring(name.LastIndexOf("_"c) + 1))
        End Function

        Default Public ReadOnly Property Item(ByVal Index As Integer) As T
            Get
                ' VB6 raised run-time error 340 with this text, while here an
                ' IndexOutOfRangeException is thrown. The array also has no LBound, UBound or
                ' Count, which VB6's control arrays had.
                If Not mItems.ContainsKey(Index) Then Throw New IndexOutOfRangeException("Control array element '" & Index & "' doesn't exist")
                Return mItems(Index)
            End Get
        End Property

        Public Function GetEnumerator() As IEnumerator(Of T) Implements IEnumerable(Of T).GetEnumerator
            Return mItems.Values.GetEnumerator()
        End Function

        Private Function GetEnumerator1() As IEnumerator Implements IEnumerable.GetEnumerator
            Return GetEnumerator()
        End Function
    End Class

    Friend Interface IVB6ControlArray
        Property Joined As Boolean
    End Interface

    ''' <summary>
    ''' Joins the control arrays of a form to its handlers: a member's event reaches the form's
    ''' method named array_Event (any case) with the member's Index first, as VB6 did.
    ''' </summary>
    Friend Module VB6ControlArrayJoin

        Friend Sub Join(ByVal form As Object)
            Const all As BindingFlags = BindingFlags.Instance Or BindingFlags.Public Or BindingFlags.NonPublic
            Dim t As Type = form.GetType()
            Do While t IsNot Nothing AndAlso t IsNot GetType(VB6Form)
                For Each f As FieldInfo In t.GetFields(all Or BindingFlags.DeclaredOnly)
                    If Not f.FieldType.IsGenericType OrElse f.FieldType.GetGenericTypeDefinition() IsNot GetType(VB6ControlArray(Of )) Then Continue For
                    Dim arr As IVB6ControlArray = f.GetValue(form)
                    If arr Is Nothing OrElse arr.Joined Then Continue For
                    arr.Joined = True
                    For Each m As MethodInfo In form.GetType().GetMethods(all)
                        Dim ps() As ParameterInfo = m.GetParameters()
                        If ps.Length = 0 OrElse Not m.Name.StartsWith(f.Name & "_", StringComparison.OrdinalIgnoreCase) Then Continue For
                        If Not String.Equals(ps(0).Name, "Index", StringComparison.OrdinalIgnoreCase) Then Continue For
                        Dim eventName As String = m.Name.Substring(f.Name.Length + 1)
                        For Each member As Object In CType(arr, IEnumerable)
                            Dim ev As EventInfo = FindEvent(member.GetType(), eventName)
                            If ev IsNot Nothing Then
                                Dim hook As New ArrayHook With {.Target = form, .Method = m, .Index = VB6ControlArray(Of Object).IndexOf(member)}
                                ev.AddEventHandler(member, hook.HandlerFor(ev.EventHandlerType))
                            End If
                        Next
                    Next
                Next
                t = t.BaseType
            Loop
        End Sub

        ''' <summary>The most derived event of that name, so a VB6 event wins over the Windows Forms one it shadows.</summary>
        Private Function FindEvent(ByVal t As Type, ByVal name As String) As EventInfo
            Do While t IsNot Nothing
                Dim ev As EventInfo = t.GetEvent(name, BindingFlags.Instance Or BindingFlags.Public Or BindingFlags.DeclaredOnly Or BindingFlags.IgnoreCase)
                If ev IsNot Nothing Then Return ev
                t = t.BaseType
            Loop
            Return Nothing
        End Function

        ''' <summary>Calls a form's array handler with the member's Index and the event's VB6 arguments.</summary>
        Private Class ArrayHook
            Public Target As Object
            Public Method As MethodInfo
            Public Index As Short

            Public Function HandlerFor(ByVal handlerType As Type) As [Delegate]
                For Each name As String In {"FireNone", "FireSender", "FireOne", "FireTwo"}
                    Dim d As [Delegate] = [Delegate].CreateDelegate(handlerType, Me, GetType(ArrayHook).GetMethod(name), False)
                    If d IsNot Nothing Then Return d
                Next
                Throw New ArgumentException("No array handler for " & handlerType.Name)
            End Function

            Public Sub FireNone()
                Fire()
            End Sub

            Public Sub FireSender(ByVal sender As Object, ByVal e As EventArgs)
                Fire()
            End Sub

            Public Sub FireOne(ByRef a As Short)
                a = Fire(a)(1)
            End Sub

            Public Sub FireTwo(ByRef a As Short, ByRef b As Short)
                Dim args() As Object = Fire(a, b)
                a = args(1) : b = args(2)
            End Sub

            Private Function Fire(ByVal ParamArray more() As Object) As Object()
                Dim ps() As ParameterInfo = Method.GetParameters()
                Dim args(Math.Max(ps.Length, more.Length + 1) - 1) As Object
                args(0) = Index
                more.CopyTo(args, 1)
                Dim callArgs(ps.Length - 1) As Object
                Array.Copy(args, callArgs, ps.Length)
                Method.Invoke(Target, callArgs)
                Array.Copy(callArgs, args, ps.Length)
                Return args
            End Function
        End Class
    End Module

    ''' <summary>VB6's String * n: always n characters, padded with spaces or cut.</summary>
    Public Class VB6FixedString
        Implements ICloneable

        Private ReadOnly mLength As Integer
        Private mValue As String

        Public Sub New(ByVal length As Integer)
            mLength = length
            mValue = New String(" "c, length)
        End Sub

        Public Property Value As String
            Get
                Return mValue
            End Get
            Set(ByVal value As String)
                If value Is Nothing Then value = ""
                mValue = If(value.Length >= mLength, value.Substring(0, mLength), value.PadRight(mLength))
            End Set
        End Property

        Public Function Clone() As Object Implements ICloneable.Clone
            Dim copy As New VB6FixedString(mLength)
            copy.mValue = mValue
            Return copy
        End Function

        Public Overrides Function ToString() As String
            Return mValue
        End Function
    End Class

    ' ---------------------------------------------------------------- controls

    ''' <summary>Whether a control's VB6 events may be raised: not while its form is being built.</summary>
    Friend Module VB6Events
        ''' <summary>VB6 measures in twips: 15 to a pixel on the 96 dpi screens it was drawn for.</summary>
        Friend Const TwipsPerPixel As Integer = 15

        Friend Function Live(ByVal c As Control) As Boolean
            Dim f As Form = c.FindForm()
            If f Is Nothing Then Return False
            Return Not (TypeOf f Is VB6Form AndAlso CType(f, VB6Form).ObjectIsInitializing)
        End Function

        Friend ReadOnly Tips As New ToolTip

        ''' <summary>A Windows Forms KeyPress as VB6's KeyPress(KeyAscii): 0 drops the key.</summary>
        Friend Function KeyAscii(ByVal e As KeyPressEventArgs, ByVal raise As Action(Of Short())) As Boolean
            Dim k() As Short = {CShort(AscW(e.KeyChar))}
            raise(k)
            If k(0) = 0 Then e.Handled = True Else e.KeyChar = ChrW(k(0))
            Return e.Handled
        End Function
    End Module

    Public Class VB6TextBox
        Inherits TextBox

        Public Event Change()
        Public Shadows Event KeyPress(ByRef KeyAscii As Short)

        Public Sub SetFocus()
            Focus()
        End Sub

        Public Property Locked As Boolean
            Get
                Return [ReadOnly]
            End Get
            Set(ByVal value As Boolean)
                Dim back As Color = BackColor
                [ReadOnly] = value
                BackColor = back
            End Set
        End Property

        ''' <summary>VB6's width is in twips.</summary>
        Public Shadows Property Width As Single
            Get
                Return MyBase.Width * TwipsPerPixel
            End Get
            Set(ByVal value As Single)
                MyBase.Width = CInt(value / TwipsPerPixel)
            End Set
        End Property

        Public Property ToolTipText As String
            Get
                Return Tips.GetToolTip(Me)
            End Get
            Set(ByVal value As String)
                Tips.SetToolTip(Me, value)
            End Set
        End Property

        Protected Overrides Sub OnTextChanged(ByVal e As EventArgs)
            MyBase.OnTextChanged(e)
            If Live(Me) Then RaiseEvent Change()
        End Sub

        Protected Overrides Sub OnKeyPress(ByVal e As KeyPressEventArgs)
            MyBase.OnKeyPress(e)
            KeyAscii(e, Sub(k) RaiseEvent KeyPress(k(0)))
        End Sub
    End Class

    Public Class VB6Label
        Inherits Label

        Private mBackStyle As VB6BackStyleConstants = VB6BackStyleConstants.Opaque

        Public Property Appearance As VB6AppearanceConstants

        Public Property Caption As String
            Get
                Return Text
            End Get
            Set(ByVal value As String)
                Text = value
            End Set
        End Property

        Public Property BackStyle As VB6BackStyleConstants
            Get
                Return mBackStyle
            End Get
            Set(ByVal value As VB6BackStyleConstants)
                mBackStyle = value
                If value = VB6BackStyleConstants.Transparent Then BackColor = Color.Transparent
            End Set
        End Property
    End Class

    Public Class VB6CommandButton
        Inherits Button

        Public Property DisabledPicture As Image
        Public Property Style As VBRUN.ButtonConstants

        Public Property Picture As Image
            Get
                Return Image
            End Get
            Set(ByVal value As Image)
                Image = value
            End Set
        End Property

        Public Sub SetFocus()
            Focus()
        End Sub
    End Class

    ''' <summary>A VB6 check box: Value 0/1/2; Click follows every change of Value.</summary>
    Public Class VB6CheckBox
        Inherits CheckBox

        Public Shadows Event Click()

        Public Property Value As Short
            Get
                Return CShort(CheckState)
            End Get
            Set(ByVal value As Short)
                CheckState = CType(value, CheckState)
            End Set
        End Property

        Public Property Caption As String
            Get
                Return Text
            End Get
            Set(ByVal value As String)
                Text = value
            End Set
        End Property

        Protected Overrides Sub OnCheckStateChanged(ByVal e As EventArgs)
            MyBase.OnCheckStateChanged(e)
            If Live(Me) Then RaiseEvent Click()
        End Sub
    End Class

    ''' <summary>A VB6 option button: Click follows its selection, by the user or by code.</summary>
    Public Class VB6OptionButton
        Inherits RadioButton

        Public Shadows Event Click()

        Public Property Value As Boolean
            Get
                Return Checked
            End Get
            Set(ByVal value As Boolean)
                Checked = value
            End Set
        End Property

        Public Property Caption As String
            Get
                Return Text
            End Get
            Set(ByVal value As String)
                Text = value
            End Set
        End Property

        Protected Overrides Sub OnCheckedChanged(ByVal e As EventArgs)
            MyBase.OnCheckedChanged(e)
            If Checked AndAlso Live(Me) Then RaiseEvent Click()
        End Sub
    End Class

    ''' <summary>A list entry with VB6's ItemData.</summary>
    Friend Class VB6ListItem
        Public Text As String
        Public Data As Integer

        Public Overrides Function ToString() As String
            Return Text
        End Function
    End Class

    ''' <summary>AddItem, ItemData and the rest of VB6's list members over a list's items.</summary>
    Friend Module VB6Lists
        Friend Function AddItem(ByVal items As IList, ByVal sorted As Boolean, ByVal item As Object, ByVal index As Integer) As Integer
            Dim entry As New VB6ListItem With {.Text = CStr(item)}
            If index >= 0 AndAlso Not sorted Then
                items.Insert(index, entry)
                Return index
            End If
            Return items.Add(entry)
        End Function

        Friend Function GetData(ByVal items As IList, ByVal index As Integer) As Integer
            Dim entry As VB6ListItem = TryCast(items(index), VB6ListItem)
            Return If(entry Is Nothing, 0, entry.Data)
        End Function

        Friend Sub SetData(ByVal items As IList, ByVal index As Integer, ByVal value As Integer)
            Dim entry As VB6ListItem = TryCast(items(index), VB6ListItem)
            If entry Is Nothing Then
                items(index) = New VB6ListItem With {.Text = CStr(items(index)), .Data = value}
            Else
                entry.Data = value
            End If
        End Sub

        Friend Function ItemText(ByVal items As IList, ByVal index As Integer) As String
            If index < 0 OrElse index >= items.Count Then Return ""
            Return CStr(items(index).ToString())
        End Function
    End Module

    Public Class VB6ComboBox
        Inherits ComboBox

        Private mNewIndex As Integer = -1
        Private mClearing As Boolean
        Public Shadows Event Click()

        Public Sub AddItem(ByVal Item As Object, Optional ByVal Index As Integer = -1)
            mNewIndex = VB6Lists.AddItem(Items, Sorted, Item, Index)
        End Sub

        ''' <summary>Empties the list without a Click, as VB6's Clear.</summary>
        Public Sub Clear()
            mClearing = True
            Items.Clear()
            mClearing = False
        End Sub

        Public Property ItemData(ByVal Index As Integer) As Integer
            Get
                Return GetData(Items, Index)
            End Get
            Set(ByVal value As Integer)
                SetData(Items, Index, value)
            End Set
        End Property

        Public Function GetItemData(ByVal Index As Integer) As Integer
            Return ItemData(Index)
        End Function

        Public ReadOnly Property List(ByVal Index As Integer) As String
            Get
                Return ItemText(Items, Index)
            End Get
        End Property

        Public ReadOnly Property ListCount As Integer
            Get
                Return Items.Count
            End Get
        End Property

        Public Property ListIndex As Integer
            Get
                Return SelectedIndex
            End Get
            Set(ByVal value As Integer)
                SelectedIndex = value
            End Set
        End Property

        Public ReadOnly Property NewIndex As Integer
            Get
                Return mNewIndex
            End Get
        End Property

        ''' <summary>VB6's Style: 2 is a drop-down list.</summary>
        Public Property Style As VBRUN.ComboBoxConstants
            Get
                Return If(DropDownStyle = ComboBoxStyle.DropDownList, 2, If(DropDownStyle = ComboBoxStyle.Simple, 1, 0))
            End Get
            Set(ByVal value As VBRUN.ComboBoxConstants)
                Dim styles() As ComboBoxStyle = {ComboBoxStyle.DropDown, ComboBoxStyle.Simple, ComboBoxStyle.DropDownList}
                DropDownStyle = styles(value)
            End Set
        End Property

        Public Sub SetFocus()
            Focus()
        End Sub

        Protected Overrides Sub OnSelectedIndexChanged(ByVal e As EventArgs)
            MyBase.OnSelectedIndexChanged(e)
            If Not mClearing AndAlso Live(Me) Then RaiseEvent Click()
        End Sub
    End Class

    Public Class VB6ListBox
        Inherits ListBox

        Private mNewIndex As Integer = -1

        Public Sub AddItem(ByVal Item As Object, Optional ByVal Index As Integer = -1)
            mNewIndex = VB6Lists.AddItem(Items, Sorted, Item, Index)
        End Sub

        ''' <summary>Removes the item; the others keep their selection, as in VB6 (Mono would leave it on the indexes).</summary>
        Public Sub RemoveItem(ByVal Index As Integer)
            Dim oMarcados As New List(Of Object)
            For Each o As Object In SelectedItems
                oMarcados.Add(o)
            Next
            Items.RemoveAt(Index)
            If SelectionMode = SelectionMode.None Then Exit Sub
            ClearSelected()
            For Each o As Object In oMarcados
                If Items.Contains(o) Then SetSelected(Items.IndexOf(o), True)
            Next
        End Sub

        Public Sub Clear()
            Items.Clear()
        End Sub

        Public Property ItemData(ByVal Index As Integer) As Integer
            Get
                Return GetData(Items, Index)
            End Get
            Set(ByVal value As Integer)
                SetData(Items, Index, value)
            End Set
        End Property

        Public ReadOnly Property List(ByVal Index As Integer) As String
            Get
                Return ItemText(Items, Index)
            End Get
        End Property

        Public ReadOnly Property ListCount As Integer
            Get
                Return Items.Count
            End Get
        End Property

        Public ReadOnly Property NewIndex As Integer
            Get
                Return mNewIndex
            End Get
        End Property

        Public ReadOnly Property SelCount As Integer
            Get
                Return SelectedIndices.Count
            End Get
        End Property

        Public Property Selected(ByVal Index As Integer) As Boolean
            Get
                Return GetSelected(Index)
            End Get
            Set(ByVal value As Boolean)
                SetSelected(Index, value)
            End Set
        End Property
    End Class

    ''' <summary>The list members of VB6CheckedListBox, where Selected is the check of an item.</summary>
    Public Class VB6CheckedListBase
        Inherits CheckedListBox

        Public Shadows Event Click()

        Public Property ItemDataValues As String

        Public Sub AddItem(ByVal Item As Object, Optional ByVal Index As Integer = -1)
            VB6Lists.AddItem(Items, Sorted, Item, Index)
        End Sub

        Public Sub RemoveItem(ByVal Index As Integer)
            Items.RemoveAt(Index)
        End Sub

        Public Sub Clear()
            Items.Clear()
        End Sub

        Public ReadOnly Property List(ByVal Index As Integer) As String
            Get
                Return ItemText(Items, Index)
            End Get
        End Property

        Public ReadOnly Property ListCount As Integer
            Get
                Return Items.Count
            End Get
        End Property

        Public Property ListIndex As Integer
            Get
                Return SelectedIndex
            End Get
            Set(ByVal value As Integer)
                SelectedIndex = value
            End Set
        End Property

        Public ReadOnly Property SelCount As Integer
            Get
                Return CheckedIndices.Count
            End Get
        End Property

        ''' <summary>A change made by code raises Click once the check has changed, as in VB6.</summary>
        Public Property Selected(ByVal Index As Integer) As Boolean
            Get
                Return GetItemChecked(Index)
            End Get
            Set(ByVal value As Boolean)
                If GetItemChecked(Index) = value Then Exit Property
                mSetting = True
                SetItemChecked(Index, value)
                mSetting = False
                If Live(Me) Then RaiseEvent Click()
            End Set
        End Property

        Private mSetting As Boolean

        Protected Overrides Sub OnSelectedIndexChanged(ByVal e As EventArgs)
            MyBase.OnSelectedIndexChanged(e)
            If Not CheckOnClick AndAlso Live(Me) Then RaiseEvent Click()
        End Sub

        ''' <summary>A user's check: Windows Forms tells before the change, so Click is raised after it.</summary>
        Protected Overrides Sub OnItemCheck(ByVal ice As ItemCheckEventArgs)
            MyBase.OnItemCheck(ice)
            If mSetting OrElse Not Live(Me) Then Exit Sub
            If IsHandleCreated Then BeginInvoke(New Action(Sub() RaiseEvent Click()))
        End Sub
    End Class

    Public Class VB6CheckedListBox
        Inherits VB6CheckedListBase

        Public Shadows Function get_List(ByVal Index As Integer) As String
            Return List(Index)
        End Function

        Public Shadows Function get_Selected(ByVal Index As Integer) As Boolean
            Return Selected(Index)
        End Function

        Public Shadows Sub set_Selected(ByVal Index As Integer, ByVal value As Boolean)
            Selected(Index) = value
        End Sub
    End Class

    Public Class VB6Frame
        Inherits GroupBox

        Public Property Caption As String
            Get
                Return Text
            End Get
            Set(ByVal value As String)
                Text = value
            End Set
        End Property

        ''' <summary>VB6's position and size are in twips.</summary>
        Public Shadows Property Left As Single
            Get
                Return MyBase.Left * TwipsPerPixel
            End Get
            Set(ByVal value As Single)
                MyBase.Left = CInt(value / TwipsPerPixel)
            End Set
        End Property

        Public Shadows Property Top As Single
            Get
                Return MyBase.Top * TwipsPerPixel
            End Get
            Set(ByVal value As Single)
                MyBase.Top = CInt(value / TwipsPerPixel)
            End Set
        End Property

        Public Shadows Property Height As Single
            Get
                Return MyBase.Height * TwipsPerPixel
            End Get
            Set(ByVal value As Single)
                MyBase.Height = CInt(value / TwipsPerPixel)
            End Set
        End Property

        Public Sub ZOrder(Optional ByVal Position As Integer = 0)
            If Position = 0 Then BringToFront() Else SendToBack()
        End Sub
    End Class

    Public Class VB6FrameNoBorder
        Inherits Panel
    End Class

    Public Class VB6PictureBox
        Inherits PictureBox

        Private mBlank As Image
        Public Property Appearance As VB6AppearanceConstants

        ''' <summary>
        ''' The picture; a box with none still has one picture object of its own (a check mark),
        ''' so the grids can tell a cell marked with it from an empty one.
        ''' </summary>
        Public Property Picture As Image
            Get
                If Image IsNot Nothing Then Return Image
                If BackgroundImage IsNot Nothing Then Return BackgroundImage
                If mBlank Is Nothing Then
                    Dim b As New Bitmap(16, 16)
                    Using g As Graphics = Graphics.FromImage(b)
                        g.DrawLines(New Pen(Color.Black, 2), {New Point(3, 8), New Point(6, 12), New Point(13, 3)})
                    End Using
                    mBlank = b
                End If
                Return mBlank
            End Get
            Set(ByVal value As Image)
                Image = value
            End Set
        End Property
    End Class

    ''' <summary>A VB6 masked edit box over a MaskedTextBox (VB6's masks read the same).</summary>
    Public Class VB6MaskEdBox
        Inherits MaskedTextBox

        Public Event Change()
        Public Shadows Event KeyPress(ByRef KeyAscii As Short)
        Public Shadows Event KeyDown(ByRef KeyCode As Short, ByRef Shift As Short)

        ''' <summary>
        ''' AutoTab and ClipMode are only stored. Focus doesn't move on when the mask is full, and
        ''' copying ignores ClipMode, both of which VB6's masked edit box did.
        ''' </summary>
        Public Property AutoTab As Boolean
        Public Property ClipMode As MSMask.ClipModeConstants

        ''' <summary>As in Windows Forms, a new mask keeps the text already typed (Mono's drops it).</summary>
        Public Shadows Property Mask As String
            Get
                Return MyBase.Mask
            End Get
            Set(ByVal value As String)
                Dim sTexto As String = Text
                MyBase.Mask = value
                If Text = "" Then Text = sTexto
            End Set
        End Property

        ''' <summary>The text as shown, with its literals and prompts.</summary>
        Public ReadOnly Property FormattedText As String
            Get
                If MaskedTextProvider Is Nothing Then Return Text
                Return MaskedTextProvider.ToDisplayString()
            End Get
        End Property

        Public Property SelStart As Integer
            Get
                Return SelectionStart
            End Get
            Set(ByVal value As Integer)
                SelectionStart = value
            End Set
        End Property

        Public Property SelLength As Integer
            Get
                Return SelectionLength
            End Get
            Set(ByVal value As Integer)
                SelectionLength = value
            End Set
        End Property

        Public Sub SetFocus()
            Focus()
        End Sub

        Protected Overrides Sub OnTextChanged(ByVal e As EventArgs)
            MyBase.OnTextChanged(e)
            If Live(Me) Then RaiseEvent Change()
        End Sub

        Protected Overrides Sub OnKeyPress(ByVal e As KeyPressEventArgs)
            KeyAscii(e, Sub(k) RaiseEvent KeyPress(k(0)))
            MyBase.OnKeyPress(e)
        End Sub

        Protected Overrides Sub OnKeyDown(ByVal e As KeyEventArgs)
            Dim code As Short = CShort(e.KeyCode)
            Dim shift As Short = CShort(If(e.Shift, 1, 0) Or If(e.Control, 2, 0) Or If(e.Alt, 4, 0))
            RaiseEvent KeyDown(code, shift)
            If code = 0 Then e.Handled = True
            MyBase.OnKeyDown(e)
        End Sub
    End Class

    ''' <summary>A VB6 SSTab over a TabControl; Tab counts the hidden tabs too.</summary>
    Public Class VB6SSTab
        Inherits TabControl
        Implements ISupportInitialize

        Private mPages As List(Of TabPage)
        Private mPrevious As Short
        Private mByCode As Boolean
        Public Shadows Event Click(ByRef PreviousTab As Short)

        Public Property TabCaptionAlignment As StringAlignment
        Public Property TabMaxWidth As Integer

        Private ReadOnly Property Pages As List(Of TabPage)
            Get
                If mPages Is Nothing Then mPages = New List(Of TabPage)
                For Each page As TabPage In TabPages
                    If Not mPages.Contains(page) Then mPages.Add(page)
                Next
                Return mPages
            End Get
        End Property

        Public Property Tab As Short
            Get
                Return CShort(Pages.IndexOf(SelectedTab))
            End Get
            Set(ByVal value As Short)
                mByCode = True
                If TabPages.Contains(Pages(value)) Then SelectedTab = Pages(value)
                mByCode = False
            End Set
        End Property

        Public Property TabCaption(ByVal Index As Integer) As String
            Get
                Return Pages(Index).Text
            End Get
            Set(ByVal value As String)
                Pages(Index).Text = value
            End Set
        End Property

        Public Property TabEnabled(ByVal Index As Integer) As Boolean
            Get
                Return Pages(Index).Enabled
            End Get
            Set(ByVal value As Boolean)
                Pages(Index).Enabled = value
            End Set
        End Property

        Public Property TabVisible(ByVal Index As Integer) As Boolean
            Get
                Return TabPages.Contains(Pages(Index))
            End Get
            Set(ByVal value As Boolean)
                Dim page As TabPage = Pages(Index)
                If Not value Then
                    TabPages.Remove(page)
                ElseIf Not TabPages.Contains(page) Then
                    Dim at As Integer = 0
                    For i As Integer = 0 To Index - 1
                        If TabPages.Contains(Pages(i)) Then at += 1
                    Next
                    TabPages.Insert(at, page)
                End If
            End Set
        End Property

        ''' <summary>A disabled tab can't be chosen by the user, as in VB6; the code's Tab still selects it.</summary>
        Protected Overrides Sub OnSelecting(ByVal e As TabControlCancelEventArgs)
            MyBase.OnSelecting(e)
            If Not mByCode AndAlso e.TabPage IsNot Nothing AndAlso Not e.TabPage.Enabled Then e.Cancel = True
        End Sub

        Protected Overrides Sub OnSelectedIndexChanged(ByVal e As EventArgs)
            MyBase.OnSelectedIndexChanged(e)
            Dim previous As Short = mPrevious
            mPrevious = Tab
            If Live(Me) Then RaiseEvent Click(previous)
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    ''' <summary>A node of VB6TreeView: Key, Tag, Image (1-based, as VB6's ImageList), Expanded.</summary>
    Public Class VB6Node
        Inherits TreeNode

        Private mExpanded As Boolean
        Public Key As String

        Public Property Expanded As Boolean
            Get
                Return mExpanded
            End Get
            Set(ByVal value As Boolean)
                mExpanded = value
                If value Then Expand() Else Collapse()
            End Set
        End Property

        Public Property Image As Object
            Get
                Return ImageIndex + 1
            End Get
            Set(ByVal value As Object)
                If TypeOf value Is String Then
                    ImageKey = value : SelectedImageKey = value
                Else
                    ImageIndex = CInt(value) - 1 : SelectedImageIndex = ImageIndex
                End If
            End Set
        End Property

        Public Shadows ReadOnly Property Parent As VB6Node
            Get
                Return TryCast(MyBase.Parent, VB6Node)
            End Get
        End Property
    End Class

    ''' <summary>VB6's Nodes: Add(Relative, Relationship, Key, Text, Image), Item (1-based), Count, Clear.</summary>
    Public Class VB6Nodes
        Private ReadOnly mTree As TreeView
        Private ReadOnly mAll As New List(Of VB6Node)

        Friend Sub New(ByVal tree As TreeView)
            mTree = tree
        End Sub

        Public Function Add(Optional ByVal Relative As Object = Nothing, Optional ByVal Relationship As Object = Nothing,
                            Optional ByVal Key As Object = Nothing, Optional ByVal Text As Object = Nothing,
                            Optional ByVal Image As Object = Nothing, Optional ByVal SelectedImage As Object = Nothing) As VB6Node
            ' A Key already in use is accepted, and Item then finds the first node with it; VB6
            ' raised a run-time error for a key that wasn't unique.
            Dim node As New VB6Node With {.Key = If(Key Is Nothing, "", CStr(Key)), .Text = If(Text Is Nothing, "", CStr(Text))}
            If Image IsNot Nothing AndAlso Not (TypeOf Image Is Integer AndAlso CInt(Image) = 0) Then node.Image = Image
            Dim rel As VB6Node = If(Relative Is Nothing, Nothing, Item(Relative))
            Dim how As Integer = If(Relationship Is Nothing, 1, CInt(Relationship))
            If rel Is Nothing Then
                mTree.Nodes.Add(node)
            ElseIf how = MSComctlLib.TreeRelationshipConstants.tvwChild Then
                rel.Nodes.Add(node)
                If rel.Expanded Then rel.Expand()
            Else
                Dim siblings As TreeNodeCollection = If(rel.Parent Is Nothing, mTree.Nodes, rel.Parent.Nodes)
                Select Case how
                    Case 0 : siblings.Insert(0, node)
                    Case 2 : siblings.Insert(rel.Index + 1, node)
                    Case 3 : siblings.Insert(rel.Index, node)
                    Case Else : siblings.Add(node)
                End Select
            End If
            mAll.Add(node)
            Return node
        End Function

        ''' <summary>A node by its 1-based position or by its Key.</summary>
        Default Public ReadOnly Property Item(ByVal Index As Object) As VB6Node
            Get
                ' An unknown Key gives Nothing, and an index past the end throws
                ' ArgumentOutOfRangeException. VB6's Nodes raised a run-time error for both.
                If TypeOf Index Is String Then Return mAll.Find(Function(n) n.Key = CStr(Index))
                Return mAll(CInt(Index) - 1)
            End Get
        End Property

        Public ReadOnly Property Count As Integer
            Get
                Return mAll.Count
            End Get
        End Property

        Public Sub Clear()
            mTree.Nodes.Clear()
            mAll.Clear()
        End Sub
    End Class

    Public Class VB6TreeView
        Inherits TreeView

        Public Event NodeClick(ByVal Node As VB6Node)
        Public Event DblClick()
        Private ReadOnly mNodes As VB6Nodes
        Private mLabelEdit As MSComctlLib.LabelEditConstants

        ''' <summary>
        ''' Style and Indentation are only stored. VB6's tree drew its lines, plus signs and
        ''' pictures by Style and indented children by Indentation.
        ''' </summary>
        Public Property Style As MSComctlLib.TreeStyleConstants
        Public Property Indentation As Single

        Public Sub New()
            mNodes = New VB6Nodes(Me)
        End Sub

        Public Shadows ReadOnly Property Nodes As VB6Nodes
            Get
                Return mNodes
            End Get
        End Property

        Public Shadows Property LabelEdit As MSComctlLib.LabelEditConstants
            Get
                Return mLabelEdit
            End Get
            Set(ByVal value As MSComctlLib.LabelEditConstants)
                mLabelEdit = value
                MyBase.LabelEdit = (value = MSComctlLib.LabelEditConstants.tvwAutomatic)
            End Set
        End Property

        ''' <summary>A VB6ImageList or a Windows Forms ImageList.</summary>
        Public Shadows Property ImageList As Object
            Get
                Return MyBase.ImageList
            End Get
            Set(ByVal value As Object)
                MyBase.ImageList = If(TypeOf value Is VB6ImageList, CType(value, VB6ImageList).ImageList, value)
            End Set
        End Property

        Public Property SelectedItem As VB6Node
            Get
                Return TryCast(SelectedNode, VB6Node)
            End Get
            Set(ByVal value As VB6Node)
                SelectedNode = value
            End Set
        End Property

        Public Sub SetFocus()
            Focus()
        End Sub

        Protected Overrides Sub OnNodeMouseClick(ByVal e As TreeNodeMouseClickEventArgs)
            MyBase.OnNodeMouseClick(e)
            SelectedNode = e.Node
            If TypeOf e.Node Is VB6Node Then RaiseEvent NodeClick(CType(e.Node, VB6Node))
        End Sub

        Protected Overrides Sub OnNodeMouseDoubleClick(ByVal e As TreeNodeMouseClickEventArgs)
            MyBase.OnNodeMouseDoubleClick(e)
            RaiseEvent DblClick()
        End Sub
    End Class

    ''' <summary>A VB6 menu item; Click reaches the form's array handler through VB6ControlArray.</summary>
    Public Class VB6Menu
        Inherits ToolStripMenuItem

        Public Property HelpContextID As Integer

        Public Property Caption As String
            Get
                Return Text
            End Get
            Set(ByVal value As String)
                Text = value
            End Set
        End Property
    End Class

    Public Class VB6MainMenu
        Inherits MenuStrip
    End Class

    ''' <summary>
    ''' The items of a VB6 toolbar or status bar, 1-based or by the Key written in their Tag as the
    ''' designers do it ("Key" vbCr "SAI" vbLf).
    ''' </summary>
    Public Class VB6Items(Of T)
        Private ReadOnly mItems As New List(Of T)
        Private ReadOnly mKeys As New List(Of String)

        Friend Sub Add(ByVal item As T, ByVal key As String)
            mItems.Add(item)
            mKeys.Add(key)
        End Sub

        Default Public ReadOnly Property Item(ByVal Index As Object) As T
            Get
                ' A Key that no item has gives index -1, so the list throws
                ' ArgumentOutOfRangeException, where VB6's Buttons and Panels raised a run-time
                ' error.
                If TypeOf Index Is String Then Return mItems(mKeys.IndexOf(CStr(Index)))
                Return mItems(CInt(Index) - 1)
            End Get
        End Property

        Public ReadOnly Property Count As Integer
            Get
                Return mItems.Count
            End Get
        End Property

        ''' <summary>One entry of a designer's Tag property bag, or Nothing.</summary>
        Friend Shared Function TagValue(ByVal tag As Object, ByVal name As String) As String
            For Each entry As String In CStr(If(tag, "")).Split(ChrW(10))
                Dim parts() As String = entry.Split(ChrW(13))
                If parts.Length = 2 AndAlso parts(0) = name Then Return parts(1)
            Next
            Return Nothing
        End Function
    End Class

    ''' <summary>A button of VB6Toolbar (or of the vendor toolbar): Key, Enabled, Tag.</summary>
    Public Class VB6Button
        Public Property Key As String
        Public Property Tag As Object
        Friend ReadOnly Item As ToolStripItem

        Public Sub New(ByVal item As ToolStripItem)
            Me.Item = item
            Key = VB6Items(Of VB6Button).TagValue(item.Tag, "Key")
            Tag = VB6Items(Of VB6Button).TagValue(item.Tag, "Tag")
        End Sub

        Public Property Enabled As Boolean
            Get
                Return Item.Enabled
            End Get
            Set(ByVal value As Boolean)
                Item.Enabled = value
            End Set
        End Property
    End Class

    ''' <summary>A VB6 toolbar: its buttons are the items of the ToolStrip the designer gives it.</summary>
    Public Class VB6Toolbar
        Inherits Control
        Implements ISupportInitialize

        Private mStrip As ToolStrip
        Private ReadOnly mButtons As New Dictionary(Of ToolStripItem, VB6Button)
        Public Event ButtonClick(ByVal Button As VB6Button)

        Public Property ButtonHeight As Single
        Public Property ButtonWidth As Single
        Public Property ImageList As VB6ImageList

        Public Property ToolStrip As ToolStrip
            Get
                Return mStrip
            End Get
            Set(ByVal value As ToolStrip)
                mStrip = value
                For Each item As ToolStripItem In mStrip.Items
                    AddHandler item.Click, AddressOf ItemClick
                Next
                AddHandler mStrip.ItemAdded, Sub(s, e) AddHandler e.Item.Click, AddressOf ItemClick
            End Set
        End Property

        Private Function ButtonOf(ByVal item As ToolStripItem) As VB6Button
            If Not mButtons.ContainsKey(item) Then mButtons(item) = New VB6Button(item)
            Return mButtons(item)
        End Function

        Public ReadOnly Property Buttons As VB6Items(Of VB6Button)
            Get
                Dim list As New VB6Items(Of VB6Button)
                For Each item As ToolStripItem In mStrip.Items
                    Dim b As VB6Button = ButtonOf(item)
                    list.Add(b, b.Key)
                Next
                Return list
            End Get
        End Property

        Private Sub ItemClick(ByVal sender As Object, ByVal e As EventArgs)
            RaiseEvent ButtonClick(ButtonOf(CType(sender, ToolStripItem)))
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    ''' <summary>A VB6 status bar: Panels(i) are the labels of the StatusStrip the designer gives it.</summary>
    Public Class VB6StatusBar
        Inherits Control
        Implements ISupportInitialize

        Public Property StatusStrip As StatusStrip

        Public ReadOnly Property Panels As VB6Items(Of ToolStripItem)
            Get
                Dim list As New VB6Items(Of ToolStripItem)
                For Each item As ToolStripItem In StatusStrip.Items
                    list.Add(item, VB6Items(Of ToolStripItem).TagValue(item.Tag, "Key"))
                Next
                Return list
            End Get
        End Property

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    ''' <summary>A VB6 image list: holds the Windows Forms ImageList the designer gives it.</summary>
    Public Class VB6ImageList
        Inherits Component
        Implements ISupportInitialize

        Public Property ImageList As ImageList
        Public Property MaskColor As Color
        Public Property Name As String
        Public Property Name6 As String
        Public Property ParentForm As Form

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    ''' <summary>A VB6 timer: raises Timer every Interval milliseconds (0 stops it).</summary>
    Public Class VB6Timer
        Inherits Component

        Private WithEvents mTimer As New System.Windows.Forms.Timer
        Public Event Timer()

        Public Property Name6 As String
        Public Property ParentForm As Form

        Public Sub New(ByVal container As IContainer)
            container.Add(Me)
        End Sub

        Public Property Interval As Integer
            Get
                Return mTimer.Interval
            End Get
            Set(ByVal value As Integer)
                ' Any positive Interval starts the timer, as there is no Enabled here. VB6's Timer
                ' kept Enabled apart, so setting Interval on a disabled one didn't start it, and
                ' it refused values above 65535.
                If value > 0 Then mTimer.Interval = value
                mTimer.Enabled = value > 0
            End Set
        End Property

        Private Sub mTimer_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles mTimer.Tick
            RaiseEvent Timer()
        End Sub

        Protected Overrides Sub Dispose(ByVal disposing As Boolean)
            If disposing Then mTimer.Dispose()
            MyBase.Dispose(disposing)
        End Sub
    End Class

    ''' <summary>VB6's common dialog: Action 1 opens, 2 saves; CancelError raises error 32755 on cancel.</summary>
    Public Class VB6CommonDialog
        Inherits Component

        Public Property ColorDialog As ColorDialog
        Public Property FontDialog As FontDialog
        Public Property OpenFileDialog As OpenFileDialog
        Public Property SaveFileDialog As SaveFileDialog
        Public Property PrintDialog As PrintDialog
        Public Property FontSize As Single
        Public Property Name As String
        Public Property Name6 As String
        Public Property ParentForm As Form
        Public Property CancelError As Boolean
        Public Property DialogTitle As String = ""
        Public Property FileName As String = ""
        Public Property Filter As String = ""
        Public Property InitDir As String = ""

        Public WriteOnly Property Action As Short
            Set(ByVal value As Short)
                ' Only 2 gives a save dialog. Every other value, including VB6's 3 (color), 4
                ' (font) and 5 (printer), shows the open dialog, and Action uses none of the
                ' ColorDialog, FontDialog or PrintDialog properties.
                Dim dialog As FileDialog = If(value = 2, CType(New SaveFileDialog, FileDialog), New OpenFileDialog)
                Using dialog
                    dialog.Title = DialogTitle
                    dialog.Filter = Filter
                    dialog.InitialDirectory = InitDir
                    dialog.FileName = FileName
                    If dialog.ShowDialog(ParentForm) = DialogResult.OK Then
                        FileName = dialog.FileName
                    ElseIf CancelError Then
                        Err.Raise(32755, , "Cancel was selected.")
                    End If
                End Using
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Stand-in for VB6's MAPI session: e-mail is not sent from here (see the README); a session
    ''' only numbers its sign-ons.
    ''' </summary>
    Public Class VB6MAPISession
        Inherits Component

        Public Property Name As String
        Public Property Name6 As String
        Public Property ParentForm As Form
        Public Property DownLoadMail As Boolean
        Public Property LogonUI As Boolean
        Public Property NewSession As Boolean
        Public Property SessionID As Integer

        Public Sub SignOn()
            SessionID += 1
        End Sub

        Public Sub SignOff()
        End Sub
    End Class

    ''' <summary>Stand-in for VB6's MAPI messages: Send writes the message to mapi-outbox.txt in the temp folder.</summary>
    Public Class VB6MAPIMessages
        Inherits Component

        Public Property Name As String
        Public Property Name6 As String
        Public Property ParentForm As Form
        Public Property SessionID As Integer
        Public Property RecipAddress As String
        Public Property MsgSubject As String
        Public Property MsgNoteText As String

        Public Sub Compose()
            RecipAddress = "" : MsgSubject = "" : MsgNoteText = ""
        End Sub

        Public Sub Send(Optional ByVal DialogBox As Object = Nothing)
            IO.File.AppendAllText(IO.Path.Combine(IO.Path.GetTempPath(), "mapi-outbox.txt"),
                "To: " & RecipAddress & vbCrLf & "Subject: " & MsgSubject & vbCrLf & vbCrLf & MsgNoteText & vbCrLf & vbCrLf)
        End Sub
    End Class

    ''' <summary>
    ''' VB6's MSFlexGrid over a DataGridView: Rows and Cols count the fixed ones, Row and Col are
    ''' the current cell that Text, CellPicture and CellAlignment work on, widths are in twips.
    ''' </summary>
    Public Class VB6FlexGridBase
        Inherits UserControl
        Implements ISupportInitialize

        Protected ReadOnly View As New DataGridView
        Private mRow, mCol, mRowSel, mColSel As Integer
        ''' <summary>
        ''' The fixed rows stay at one, as nothing here changes this field, whereas VB6's grid let
        ''' FixedRows be set.
        ''' </summary>
        Private mFixedRows As Integer = 1
        Private mFixedCols As Integer = 1
        Private ReadOnly mFixedAlignment As New Dictionary(Of Integer, DataGridViewContentAlignment)
        Private mHighLight As MSFlexGridLib.HighLightSettings = MSFlexGridLib.HighLightSettings.flexHighlightAlways

        Public Shadows Event Click()
        Public Event DblClick()

        Public Property AllowBigSelection As Boolean
        Public Property AllowUserResizing As MSFlexGridLib.AllowUserResizeSettings
        Public Property Appearance As MSFlexGridLib.AppearanceSettings
        Public Property BackColorBkg As Color
        Public Property BackColorSel As Color
        Public Property BackColorFixed As Color
        Public Property ForeColorFixed As Color
        Public Property ForeColorSel As Color
        Public Property FocusRect As MSFlexGridLib.FocusRectSettings
        ''' <summary>
        ''' FormatString, Redraw, WordWrap, GridLines and the fixed grid colors are only stored.
        ''' VB6's grid used FormatString to set headers, widths and alignments, and Redraw False
        ''' held back repainting.
        ''' </summary>
        Public Property FormatString As String
        Public Property GridColorFixed As Color
        Public Property GridLines As MSFlexGridLib.GridLineSettings
        Public Property GridLinesFixed As MSFlexGridLib.GridLineSettings
        Public Property GridLineWidth As Integer
        Public Property Redraw As Boolean
        Public Property WordWrap As Boolean

        Public Sub New()
            With View
                .Dock = DockStyle.Fill
                .ReadOnly = True
                .AllowUserToAddRows = False
                .AllowUserToDeleteRows = False
                .AllowUserToResizeRows = False
                .RowHeadersVisible = False
                .ColumnHeadersVisible = False
                .MultiSelect = False
                .SelectionMode = DataGridViewSelectionMode.CellSelect
            End With
            Controls.Add(View)
            AddHandler View.CellClick, AddressOf ViewCellClick
            AddHandler View.CellDoubleClick, Sub(s, e) RaiseEvent DblClick()
            AddHandler View.CellFormatting, AddressOf ViewCellFormatting
            AddHandler View.CellPainting, AddressOf ViewCellPainting
            Cols = 2
            Rows = 2
        End Sub

        Public Property Rows As Integer
            Get
                Return View.Rows.Count
            End Get
            Set(ByVal value As Integer)
                If View.Rows.Count < value Then View.Rows.Add(value - View.Rows.Count)
                Do While View.Rows.Count > value
                    View.Rows.RemoveAt(View.Rows.Count - 1)
                Loop
            End Set
        End Property

        Public Property Cols As Integer
            Get
                Return View.ColumnCount
            End Get
            Set(ByVal value As Integer)
                View.ColumnCount = value
                For Each c As DataGridViewColumn In View.Columns
                    c.SortMode = DataGridViewColumnSortMode.NotSortable
                Next
            End Set
        End Property


        Public Property FixedCols As Integer
            Get
                Return mFixedCols
            End Get
            Set(ByVal value As Integer)
                mFixedCols = value
                View.Invalidate()
            End Set
        End Property

        Public Property Row As Integer
            Get
                Return mRow
            End Get
            Set(ByVal value As Integer)
                ' Row and Col only store the index: the DataGridView's current cell and highlight
                ' stay where they were, whereas VB6 moved the highlight with them. RowSel can't be
                ' set here, though VB6's RowSel could be set to widen the selection.
                If value < 0 OrElse value >= Rows Then Err.Raise(30009, , "Invalid Row value")
                mRow = value : mRowSel = value
            End Set
        End Property

        Public Property Col As Integer
            Get
                Return mCol
            End Get
            Set(ByVal value As Integer)
                If value < 0 OrElse value >= Cols Then Err.Raise(30010, , "Invalid Col value")
                mCol = value : mColSel = value
            End Set
        End Property

        Public ReadOnly Property RowSel As Integer
            Get
                Return mRowSel
            End Get
        End Property

        Public Property ColSel As Integer
            Get
                Return mColSel
            End Get
            Set(ByVal value As Integer)
                mColSel = value
            End Set
        End Property

        Public Property TextMatrix(ByVal Row As Integer, ByVal Col As Integer) As String
            Get
                Return CStr(If(View.Rows(Row).Cells(Col).Value, ""))
            End Get
            Set(ByVal value As String)
                View.Rows(Row).Cells(Col).Value = value
            End Set
        End Property

        Public Shadows Property Text As String
            Get
                Return TextMatrix(mRow, mCol)
            End Get
            Set(ByVal value As String)
                TextMatrix(mRow, mCol) = value
            End Set
        End Property

        ''' <summary>The picture of the current cell, drawn over its text.</summary>
        Public Property CellPicture As Image
            Get
                Return TryCast(View.Rows(mRow).Cells(mCol).Tag, Image)
            End Get
            Set(ByVal value As Image)
                View.Rows(mRow).Cells(mCol).Tag = value
                View.InvalidateCell(mCol, mRow)
            End Set
        End Property

        ''' <summary>
        ''' Write-only here; VB6's CellAlignment could also be read.
        ''' </summary>
        Public WriteOnly Property CellAlignment As MSFlexGridLib.AlignmentSettings
            Set(ByVal value As MSFlexGridLib.AlignmentSettings)
                View.Rows(mRow).Cells(mCol).Style.Alignment = Alignment(value)
            End Set
        End Property

        Public Property ColWidth(ByVal Index As Integer) As Integer
            Get
                Return If(View.Columns(Index).Visible, View.Columns(Index).Width * TwipsPerPixel, 0)
            End Get
            Set(ByVal value As Integer)
                ' A width of 0 hides the column, as in VB6.
                View.Columns(Index).Visible = value > 0
                ' A negative width hides the column too, -1 included. VB6 instead took -1 to mean
                ' the default width.
                If value > 0 Then View.Columns(Index).Width = Math.Max(value \ TwipsPerPixel, View.Columns(Index).MinimumWidth)
            End Set
        End Property

        ''' <summary>The height in twips, as the callers size their rows by it (Height / 230).</summary>
        Public Shadows Property Height As Integer
            Get
                Return MyBase.Height * 15
            End Get
            Set(ByVal value As Integer)
                MyBase.Height = value \ 15
            End Set
        End Property

        Public Property ColAlignment(ByVal Index As Integer) As MSFlexGridLib.AlignmentSettings
            Get
                ' A column never set reads -1, since NotSet isn't in Aligns, where VB6 gave 9
                ' (flexAlignGeneral: text left, numbers right). A column set to 9 gets middle left
                ' for both text and numbers and reads back 1, the first match in Aligns.
                Return Array.IndexOf(Aligns, View.Columns(Index).DefaultCellStyle.Alignment)
            End Get
            Set(ByVal value As MSFlexGridLib.AlignmentSettings)
                View.Columns(Index).DefaultCellStyle.Alignment = Alignment(value)
            End Set
        End Property

        Public Property FixedAlignment(ByVal Index As Integer) As MSFlexGridLib.AlignmentSettings
            Get
                Return If(mFixedAlignment.ContainsKey(Index), Array.IndexOf(Aligns, mFixedAlignment(Index)), ColAlignment(Index))
            End Get
            Set(ByVal value As MSFlexGridLib.AlignmentSettings)
                mFixedAlignment(Index) = Alignment(value)
            End Set
        End Property

        Public Property HighLight As MSFlexGridLib.HighLightSettings
            Get
                Return mHighLight
            End Get
            Set(ByVal value As MSFlexGridLib.HighLightSettings)
                mHighLight = value
                ' Selection colors come from the system, so BackColorSel and ForeColorSel have no
                ' effect. flexHighlightWithFocus acts as flexHighlightAlways here, while VB6
                ' showed the highlight only while the grid had focus.
                View.DefaultCellStyle.SelectionBackColor = If(value = MSFlexGridLib.HighLightSettings.flexHighlightNever, View.DefaultCellStyle.BackColor, SystemColors.Highlight)
                View.DefaultCellStyle.SelectionForeColor = If(value = MSFlexGridLib.HighLightSettings.flexHighlightNever, View.DefaultCellStyle.ForeColor, SystemColors.HighlightText)
            End Set
        End Property

        Public Property ScrollBars As MSFlexGridLib.ScrollBarsSettings
            Get
                Return View.ScrollBars
            End Get
            Set(ByVal value As MSFlexGridLib.ScrollBarsSettings)
                View.ScrollBars = value
            End Set
        End Property

        Public Property SelectionMode As MSFlexGridLib.SelectionModeSettings
            Get
                Return If(View.SelectionMode = DataGridViewSelectionMode.FullRowSelect, 1, 0)
            End Get
            Set(ByVal value As MSFlexGridLib.SelectionModeSettings)
                View.SelectionMode = If(value = MSFlexGridLib.SelectionModeSettings.flexSelectionByRow, DataGridViewSelectionMode.FullRowSelect, DataGridViewSelectionMode.CellSelect)
            End Set
        End Property

        Public Property GridColor As Color
            Get
                Return View.GridColor
            End Get
            Set(ByVal value As Color)
                If Not value.IsEmpty Then View.GridColor = value
            End Set
        End Property

        ''' <summary>Adds a row whose cells are the tab-separated parts of Item, at Index or (none or -1) at the end.</summary>
        Public Sub AddItem(ByVal Item As String, Optional ByVal Index As Object = Nothing)
            Dim at As Integer = If(Index Is Nothing OrElse CInt(Index) < 0, View.Rows.Count, CInt(Index))
            View.Rows.Insert(at, 1)
            Dim parts() As String = CStr(If(Item, "")).Split(ChrW(9))
            For c As Integer = 0 To Math.Min(parts.Length, Cols) - 1
                View.Rows(at).Cells(c).Value = parts(c)
            Next
        End Sub

        ''' <summary>Empties every cell; the rows and columns stay.</summary>
        Public Sub Clear()
            For Each r As DataGridViewRow In View.Rows
                For Each c As DataGridViewCell In r.Cells
                    c.Value = Nothing
                    c.Tag = Nothing
                Next
            Next
        End Sub

        Private Shared ReadOnly Aligns() As DataGridViewContentAlignment = {
            DataGridViewContentAlignment.TopLeft, DataGridViewContentAlignment.MiddleLeft, DataGridViewContentAlignment.BottomLeft,
            DataGridViewContentAlignment.TopCenter, DataGridViewContentAlignment.MiddleCenter, DataGridViewContentAlignment.BottomCenter,
            DataGridViewContentAlignment.TopRight, DataGridViewContentAlignment.MiddleRight, DataGridViewContentAlignment.BottomRight,
            DataGridViewContentAlignment.MiddleLeft}

        Private Shared Function Alignment(ByVal value As MSFlexGridLib.AlignmentSettings) As DataGridViewContentAlignment
            Return Aligns(value)
        End Function

        ''' <summary>A click makes the cell current (fixed cells aside), then raises Click.</summary>
        Private Sub ViewCellClick(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs)
            If e.RowIndex >= mFixedRows Then mRow = e.RowIndex : mRowSel = mRow
            If e.ColumnIndex >= mFixedCols Then mCol = e.ColumnIndex : mColSel = mCol
            RaiseEvent Click()
        End Sub

        Private Sub ViewCellFormatting(ByVal sender As Object, ByVal e As DataGridViewCellFormattingEventArgs)
            If e.RowIndex < mFixedRows OrElse e.ColumnIndex < mFixedCols Then
                e.CellStyle.BackColor = If(BackColorFixed.IsEmpty, SystemColors.Control, BackColorFixed)
                e.CellStyle.SelectionBackColor = e.CellStyle.BackColor
                e.CellStyle.SelectionForeColor = e.CellStyle.ForeColor
                If e.RowIndex < mFixedRows AndAlso mFixedAlignment.ContainsKey(e.ColumnIndex) Then e.CellStyle.Alignment = mFixedAlignment(e.ColumnIndex)
            End If
        End Sub

        Private Sub ViewCellPainting(ByVal sender As Object, ByVal e As DataGridViewCellPaintingEventArgs)
            If e.RowIndex < 0 OrElse e.ColumnIndex < 0 Then Exit Sub
            Dim picture As Image = TryCast(View.Rows(e.RowIndex).Cells(e.ColumnIndex).Tag, Image)
            If picture Is Nothing Then Exit Sub
            e.Paint(e.CellBounds, DataGridViewPaintParts.All)
            e.Graphics.DrawImage(picture, e.CellBounds.X + (e.CellBounds.Width - picture.Width) \ 2, e.CellBounds.Y + (e.CellBounds.Height - picture.Height) \ 2)
            e.Handled = True
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    Public Class VB6MSFlexGrid
        Inherits VB6FlexGridBase

        Public Shadows Function get_TextMatrix(ByVal Row As Integer, ByVal Col As Integer) As String
            Return TextMatrix(Row, Col)
        End Function

        Public Shadows Sub set_ColWidth(ByVal Index As Integer, ByVal value As Integer)
            ColWidth(Index) = value
        End Sub

        Public Shadows Sub set_ColAlignment(ByVal Index As Integer, ByVal value As MSFlexGridLib.AlignmentSettings)
            ColAlignment(Index) = value
        End Sub

        Public Shadows Sub set_FixedAlignment(ByVal Index As Integer, ByVal value As MSFlexGridLib.AlignmentSettings)
            FixedAlignment(Index) = value
        End Sub
    End Class

    ' ---------------------------------------------------------------- constants

    Public Enum VB6AppearanceConstants
        Flat = 0
        VB6_0_Flat = 0
        vb6FlatAppearance = 0
        vbAppearFlat = 0
        vbFlat = 0
    End Enum

    Public Enum VB6BackStyleConstants
        Transparent = 0
        ccTransparent = 0
        Crystal_Transparent = 0
        VB6_Transparent = 0
        VB6BackTransparent = 0
        vb6BSTransparent = 0
        vb6Transparent = 0
        vb6TransparentOpaque = 0
        vbTransparent = 0
        Opaque = 1
    End Enum

    Public Enum VB6BorderStyleConstants
        FixedSingle = 1
        ccFixedSingle = 1
        Crystal_FixedSingle = 1
        VB6_FixedSingle = 1
        VB6FixedSingle = 1
        vbBSSingle = 1
        vbBSSolid = 1
        vbFixedSingle = 1
    End Enum

    ' ---------------------------------------------------------------- functions

    ''' <summary>VB6's functions with VB6's results, handing on to Microsoft.VisualBasic.</summary>
    Public Module VB6Methods

        Public Sub DoEvents6()
            ' A Sub here; VB6's DoEvents was a function that returned the number of open forms.
            Application.DoEvents()
        End Sub

        Public Function MsgBox6(ByVal Prompt As Object, Optional ByVal Buttons As MsgBoxStyle = MsgBoxStyle.OkOnly, Optional ByVal Title As Object = Nothing) As MsgBoxResult
            Return MsgBox(Prompt, Buttons, Title)
        End Function

        Public Function Len6(ByVal Expression As Object) As Integer
            If Expression Is Nothing OrElse IsDBNull(Expression) Then Return 0
            ' A user-defined type gives its size in bytes, as VB6's Len(udt).
            If Expression.GetType().IsValueType AndAlso Not TypeOf Expression Is IConvertible Then Return Runtime.InteropServices.Marshal.SizeOf(Expression)
            Return Len(CStr(Expression))
        End Function

        Public Function String6(ByVal Number As Integer, ByVal Character As Object) As String
            Return StrDup(Number, If(TypeOf Character Is String, CStr(Character), Chr(CInt(Character))))
        End Function

        Public Function Split6(ByVal Expression As String, Optional ByVal Delimiter As String = " ", Optional ByVal Limit As Integer = -1, Optional ByVal Compare As CompareMethod = CompareMethod.Binary) As String()
            Return Split(Expression, Delimiter, Limit, Compare)
        End Function

        ''' <summary>The program's dates are written day first (dd/mm/yyyy), as on the Brazilian systems it ran on.</summary>
        Private ReadOnly DateCulture As New Globalization.CultureInfo("pt-BR")

        Public Function IsDate6(ByVal Expression As Object) As Boolean
            Dim d As Date
            If TypeOf Expression Is String Then Return Date.TryParse(CStr(Expression), DateCulture, Globalization.DateTimeStyles.None, d)
            Return IsDate(Expression)
        End Function

        Public Function IsNumeric6(ByVal Expression As Object) As Boolean
            Return IsNumeric(Expression)
        End Function

        Public Function CDate6(ByVal Expression As Object) As Date
            If TypeOf Expression Is String Then Return Date.Parse(CStr(Expression), DateCulture)
            Return CDate(Expression)
        End Function

        Public Function Chr6(ByVal CharCode As Integer) As String
            Return Chr(CharCode)
        End Function

        ''' <summary>LoadPicture: no file gives no picture.</summary>
        Public Function LoadPicture6(Optional ByVal FileName As Object = Nothing, Optional ByVal Size As Object = Nothing,
                                     Optional ByVal ColorDepth As Object = Nothing, Optional ByVal X As Object = Nothing,
                                     Optional ByVal Y As Object = Nothing) As Image
            ' Size, ColorDepth, X and Y are ignored; VB6 used them to pick an image from an icon
            ' or cursor file.
            If FileName Is Nothing OrElse CStr(FileName) = "" Then Return Nothing
            Return Image.FromFile(CStr(FileName))
        End Function

        ''' <summary>VB6's Unload: QueryUnload, then Unload; a non-zero Cancel keeps the form.</summary>
        Public Sub Unload6(ByVal Form As Object)
            If TypeOf Form Is VB6Form Then
                CType(Form, VB6Form).Unload6()
            Else
                CType(Form, Form).Close()
            End If
        End Sub

        ''' <summary>
        ''' VB6's Format: a date pattern's m is the month unless it follows h or comes before s, @ and
        ''' ! lay out strings, a text that reads as a number or date is formatted as one.
        ''' </summary>
        Public Function Format6(ByVal Expression As Object, Optional ByVal Style As String = "",
                                Optional ByVal DayOfWeek As Integer = 1, Optional ByVal WeekOfYear As Integer = 1) As String
            If Expression Is Nothing OrElse IsDBNull(Expression) Then Return ""
            If Style Is Nothing OrElse Style = "" Then Return CStr(Expression)
            If Style.Contains("@") OrElse Style = "!" Then Return FormatText(CStr(Expression), Style)
            Dim dateStyle As Boolean = Style.IndexOfAny({"d"c, "y"c, "h"c, "n"c, "s"c}) >= 0 OrElse (Style.Contains("m") AndAlso Style.IndexOfAny({"0"c, "#"c}) < 0)
            If dateStyle Then
                If TypeOf Expression Is String Then
                    If Not IsDate6(Expression) Then Return CStr(Expression)
                    Expression = CDate6(Expression)
                End If
                Return Format(Expression, DatePattern(Style))
            End If
            If TypeOf Expression Is String Then
                If Not IsNumeric(Expression) Then Return CStr(Expression)
                Expression = CDbl(Expression)
            End If
            Return Format(Expression, Style)
        End Function

        Private Function DatePattern(ByVal style As String) As String
            Dim s As New System.Text.StringBuilder
            For i As Integer = 0 To style.Length - 1
                Dim c As Char = style(i)
                Select Case c
                    Case "m"c, "M"c
                        Dim before As String = style.Substring(0, i).TrimEnd(":"c, " "c).ToLower()
                        Dim after As String = style.Substring(i).TrimStart("m"c, "M"c).TrimStart(":"c, " "c).ToLower()
                        s.Append(If(before.EndsWith("h") OrElse after.StartsWith("s"), "m"c, "M"c))
                    Case "n"c : s.Append("m"c)
                    ' Every h becomes H, an hour from 0 to 23, even beside AM/PM, whereas VB6
                    ' showed a 12-hour hour when the pattern had AM/PM.
                    Case "h"c : s.Append("H"c)
                    Case "/"c, ":"c : s.Append("\"c).Append(c)
                    Case "\"c
                        s.Append(c)
                        If i < style.Length - 1 Then i += 1 : s.Append(style(i))
                    Case Else : s.Append(c)
                End Select
            Next
            Return s.ToString()
        End Function

        ''' <summary>@ takes a character (right to left, or left to right after !); other characters stay.</summary>
        Private Function FormatText(ByVal text As String, ByVal style As String) As String
            Dim leftToRight As Boolean = style.StartsWith("!")
            Dim pattern As New List(Of String)
            Dim i As Integer = If(leftToRight, 1, 0)
            Do While i < style.Length
                If style(i) = "\"c AndAlso i < style.Length - 1 Then
                    pattern.Add(CStr(style(i + 1))) : i += 2
                Else
                    pattern.Add(If(style(i) = "@"c, Nothing, CStr(style(i)))) : i += 1
                End If
            Loop
            Dim slots As Integer = pattern.FindAll(Function(p) p Is Nothing).Count
            If slots = 0 Then Return text
            If text.Length > slots Then text = If(leftToRight, text.Substring(0, slots), text.Substring(text.Length - slots))
            text = If(leftToRight, text.PadRight(slots), text.PadLeft(slots))
            Dim result As New System.Text.StringBuilder
            Dim n As Integer = 0
            For Each p As String In pattern
                If p Is Nothing Then result.Append(text(n)) : n += 1 Else result.Append(p)
            Next
            Return result.ToString()
        End Function
    End Module

    Public Module VB6ArrayMethods

        Public Function UBound6(ByVal Array As Array, Optional ByVal Rank As Integer = 1) As Integer
            Return UBound(Array, Rank)
        End Function

        ''' <summary>ReDim: a new array whose structures are made ready as VB6 did (InitializeUDT).</summary>
        Public Sub Redim6(Of T)(ByRef Array As T(), ByVal Lower As Integer, ByVal Upper As Integer)
            ' Lower is ignored, so the array always starts at 0 with Upper + 1 elements. Redim6(a,
            ' 1, 5) gives indexes 0 to 5, where VB6's ReDim a(1 To 5) gave 1 to 5.
            Array = New T(Upper) {}
            InitializeElements(Array, 0)
        End Sub

        Public Sub RedimPreserve6(Of T)(ByRef Array As T(), ByVal Lower As Integer, ByVal Upper As Integer)
            ' Lower is ignored here as well, so the kept elements stay at the same zero-based
            ' positions.
            Dim kept As Integer = If(Array Is Nothing, 0, Math.Min(Array.Length, Upper + 1))
            ReDim Preserve Array(Upper)
            InitializeElements(Array, kept)
        End Sub

        Public Sub ClearArray6(Of T)(ByVal Array As T())
            System.Array.Clear(Array, 0, Array.Length)
            InitializeElements(Array, 0)
        End Sub

        Public Sub Erase6(Of T)(ByRef Array As T(), ByVal ParamArray Others() As Object)
            ' Others is ignored, and the array always becomes Nothing. VB6's Erase took every
            ' array listed, and for a fixed-size array it only cleared the elements.
            Array = Nothing
        End Sub

        Private Sub InitializeElements(Of T)(ByVal items As T(), ByVal first As Integer)
            Dim init As MethodInfo = GetType(T).GetMethod("InitializeUDT", Type.EmptyTypes)
            If init Is Nothing OrElse Not GetType(T).IsValueType Then Exit Sub
            For i As Integer = first To items.Length - 1
                ' A ValueType variable holds the box itself; an Object one would be copied on each use.
                Dim item As ValueType = DirectCast(CObj(items(i)), ValueType)
                init.Invoke(item, Nothing)
                items(i) = DirectCast(CObj(item), T)
            Next
        End Sub
    End Module

    Public Module VB6FileMethods

        Public Function FreeFile6(Optional ByVal RangeNumber As Integer = 0) As Integer
            ' RangeNumber is ignored, where VB6's FreeFile(1) gave numbers from 256 to 511.
            Return FreeFile()
        End Function

        Public Sub FileOpen6(ByVal FileNumber As Integer, ByVal FileName As String, ByVal Mode As OpenMode,
                             Optional ByVal Access As OpenAccess = OpenAccess.Default, Optional ByVal Share As OpenShare = OpenShare.Default,
                             Optional ByVal RecordLength As Integer = -1)
            FileOpen(FileNumber, FileName, Mode, Access, Share, RecordLength)
        End Sub

        Public Sub FilePrintLine6(ByVal FileNumber As Integer, ByVal ParamArray Output() As Object)
            PrintLine(FileNumber, Output)
        End Sub

        Public Sub FileClose6(ByVal ParamArray FileNumbers() As Integer)
            FileClose(FileNumbers)
        End Sub
    End Module

    Public Module VB6VariantMethods

        ''' <summary>Date texts are read day first, as CDate6 reads them.</summary>
        Private Function AsDate(ByVal value As Object) As Object
            Return If(TypeOf value Is String, CDate6(value), value)
        End Function

        Public Function DateAdd6(ByVal Interval As String, ByVal Number As Double, ByVal DateValue As Object) As Date
            Return DateAdd(Interval, Number, AsDate(DateValue))
        End Function

        Public Function DateDiff6(ByVal Interval As String, ByVal Date1 As Object, ByVal Date2 As Object,
                                  Optional ByVal DayOfWeek As FirstDayOfWeek = FirstDayOfWeek.Sunday,
                                  Optional ByVal WeekOfYear As FirstWeekOfYear = FirstWeekOfYear.Jan1) As Long
            Return DateDiff(Interval, AsDate(Date1), AsDate(Date2), DayOfWeek, WeekOfYear)
        End Function
    End Module

    Public Module VB6SpecialMethods

        ''' <summary>Passes a copy where VB6 wrote ByVal in a call.</summary>
        Public Function ByVal6(Of T)(ByVal Value As T) As T
            Return Value
        End Function
    End Module

    Public Module VB6Support

        Public Function FromOleColor6(ByVal OleColor As Integer) As Color
            Return ColorTranslator.FromOle(OleColor)
        End Function

        ''' <summary>A picture's handle: 0 for none, the same number for the same picture.</summary>
        Public Function GetPictureHandle6(ByVal Picture As Image) As Integer
            If Picture Is Nothing Then Return 0
            ' The number is the object's hash code, which two live pictures can share, while VB6's
            ' Handle was the picture's own GDI handle.
            Return Runtime.CompilerServices.RuntimeHelpers.GetHashCode(Picture)
        End Function
    End Module

End Namespace
