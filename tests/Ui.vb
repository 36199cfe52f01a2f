''' <summary>
''' Runs test bodies on one UI thread that owns every window of the program, signs users on
''' against the server stand-in, and waits while that thread handles its messages.
''' </summary>
Public Module Ui
    Private _marshal As Form
    Public Server As OscarServer
    Public DataFolder As String

    ''' <summary>Runs the body on the UI thread, with the program loaded and the stand-in started.</summary>
    Public Sub Run(ByVal body As Action)
        If _marshal Is Nothing Then
            Dim ready As New ManualResetEvent(False)
            Dim t As New Thread(Sub()
                                    _marshal = New Form()
                                    Dim h As IntPtr = _marshal.Handle
                                    ready.Set()
                                    Application.Run()
                                End Sub) With {.IsBackground = True}
            t.Start()
            ready.WaitOne()
            _marshal.Invoke(New Action(AddressOf Start))
        End If
        Dim failure As Exception = Nothing
        _marshal.Invoke(New Action(Sub()
                                       Try
                                           body()
                                       Catch ex As Exception
                                           failure = ex
                                       End Try
                                   End Sub))
        If failure IsNot Nothing Then Throw New Exception(failure.Message, failure)
    End Sub

    Private Sub Start()
        Server = New OscarServer(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "accounts.txt"))
        Server.Start("127.0.0.1", 0)
        DataFolder = Path.Combine(Path.GetTempPath(), "apptests-" & Guid.NewGuid().ToString("N"))
        AppState.Load(DataFolder)
        AppState.UserPreferences.hi = "127.0.0.1"
        AppState.UserPreferences.hj = Server.Port
    End Sub

    ''' <summary>Handles the UI thread's messages until the condition holds; false after the time.</summary>
    Public Function WaitFor(ByVal condition As Func(Of Boolean), Optional ByVal ms As Integer = 5000) As Boolean
        Dim until As DateTime = DateTime.Now.AddMilliseconds(ms)
        Do
            Application.DoEvents()
            If condition() Then Return True
            Thread.Sleep(10)
        Loop While DateTime.Now < until
        Return False
    End Function

    ''' <summary>Calls a form's private member, as its control's event would.</summary>
    Public Function Call_(ByVal target As Object, ByVal name As String, ParamArray args As Object()) As Object
        Return target.GetType().GetMethod(name, BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance).Invoke(target, args)
    End Function

    Public Function Field(Of T)(ByVal target As Object, ByVal name As String) As T
        Dim flags As BindingFlags = BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance
        Dim p As PropertyInfo = target.GetType().GetProperty(name, flags)
        Return CType(If(p IsNot Nothing, p.GetValue(target), target.GetType().GetField(name, flags).GetValue(target)), T)
    End Function

    ''' <summary>Signs on through the login window, as the sign-on button does.</summary>
    Public Sub SignOn(ByVal name As String, ByVal password As String)
        Dim login As LoginForm = AppState.ConnectionWindow
        login.Show()
        Field(Of ComboBox)(login, "b_screennames").Text = name
        Field(Of TextBox)(login, "t_passw").Text = password
        Call_(login, "c_signon_Click", login, EventArgs.Empty)
    End Sub

    Public Function Tree() As TreeView
        Return AppState.MessagingWindow.ContactsTree
    End Function

    ''' <summary>The tree's node texts as "group: buddy, buddy" lines.</summary>
    Public Function TreeText() As String
        Return String.Join(" | ", Tree().Nodes.Cast(Of TreeNode)().Select(Function(g) g.Text & ":" & String.Join(",", g.Nodes.Cast(Of TreeNode)().Select(Function(b) b.Text))))
    End Function

    Public Function OpenForm(Of T As Form)() As T
        Return Application.OpenForms.OfType(Of T)().LastOrDefault()
    End Function
End Module
