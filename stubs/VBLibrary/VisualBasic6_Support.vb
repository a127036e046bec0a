' Stand-in for VisualBasic6_Support, the VB6 App, Forms and Screen objects of the VB6 migration run-time.
Public Module VisualBasic6_Support

    ''' <summary>VB6's App object.</summary>
    Public Class App6
        Public Shared Property HelpFile As String = ""

        Private Shared mInstance As Threading.Mutex
        Private Shared mFirst As Boolean

        ''' <summary>True when another copy of this program holds the program's named mutex.</summary>
        Public Shared ReadOnly Property PrevInstance As Boolean
            Get
                If mInstance Is Nothing Then
                    Dim program As Reflection.Assembly = If(Reflection.Assembly.GetEntryAssembly(), GetType(App6).Assembly)
                    mInstance = New Threading.Mutex(True, "App6." & program.GetName().Name, mFirst)
                End If
                Return Not mFirst
            End Get
        End Property
    End Class

    ''' <summary>VB6's Screen object: MousePointer 11 is the hourglass for every form.</summary>
    Public Class Screen6
        Private Shared mMousePointer As Short

        Public Shared Property MousePointer As Short
            Get
                Return mMousePointer
            End Get
            Set(ByVal value As Short)
                mMousePointer = value
                Application.UseWaitCursor = (value = 11)
                Cursor.Current = VBLibrary.VB6Form.VB6Cursor(value)
            End Set
        End Property
    End Class

    ''' <summary>VB6's Forms collection: the open forms, as a list that unloading one doesn't disturb.</summary>
    Public ReadOnly Property Forms6 As List(Of Form)
        Get
            Return New List(Of Form)(Application.OpenForms.Cast(Of Form)())
        End Get
    End Property
End Module
