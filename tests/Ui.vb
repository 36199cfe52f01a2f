' The tests share one program and one UI thread, so they run one at a time.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Runs test bodies on one UI thread that owns every window of the program, with the program
''' loaded and the server stand-in started, and waits while that thread handles its messages.
''' </summary>
Public Module Ui
    Private _marshal As Form
    Private _failed As Boolean
    ' Ends the process at once with the tests' result: Mono's own shutdown can hang on the windows left open.
    Private Declare Sub ExitNow Lib "libc" Alias "_exit" (ByVal code As Integer)
    Public Server As OscarServer
    Public DataFolder As String
    ''' <summary>What message boxes said (title, a tab, text); each is closed when seen.</summary>
    Public ReadOnly Dialogs As New List(Of String)
    ''' <summary>What input boxes are answered with, in turn; an input box with none is cancelled.</summary>
    Public ReadOnly InputAnswers As New Queue(Of String)
    ''' <summary>The file that file dialogs pick; with none they are cancelled.</summary>
    Public FileAnswer As String
    Private WithEvents _dialogTimer As System.Windows.Forms.Timer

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
            AddHandler AppDomain.CurrentDomain.ProcessExit, Sub()
                                                               Console.Out.Flush()
                                                               ExitNow(If(_failed, 1, Environment.ExitCode))
                                                           End Sub
            _marshal.Invoke(New Action(AddressOf Start))
        End If
        Dim failure As Exception = Nothing
        _marshal.Invoke(New Action(Sub()
                                       Try
                                           body()
                                       Catch ex As Exception
                                           failure = ex
                                           _failed = True
                                       End Try
                                   End Sub))
        If failure IsNot Nothing Then Throw New Exception(failure.Message, failure)
    End Sub

    Private Sub Start()
        _dialogTimer = New System.Windows.Forms.Timer With {.Interval = 30}
        _dialogTimer.Start()
        Server = New OscarServer(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "accounts.txt"))
        Server.Start("127.0.0.1", 0)
        DataFolder = Path.Combine(Path.GetTempPath(), "apptests-" & Guid.NewGuid().ToString("N"))
        AppState.Load(DataFolder)
        AppState.UserPreferences.Host = "127.0.0.1"
        AppState.UserPreferences.Port = Server.Port
    End Sub

    Private Sub CloseDialogs(ByVal sender As Object, ByVal e As EventArgs) Handles _dialogTimer.Tick
        For Each f As Form In Application.OpenForms.Cast(Of Form)().ToList()
            If f.GetType().Name = "MessageBoxForm" Then
                Dialogs.Add(f.Text & vbTab & Field(Of String)(f, "msgbox_text"))
                f.Close()
            ElseIf f.GetType().Name = "DialogForm" Then
                If FileAnswer Is Nothing Then f.Close() : Continue For
                Field(Of ComboBox)(Field(Of FileDialog)(f, "owner"), "fileNameComboBox").Text = FileAnswer
                f.AcceptButton.PerformClick()
            ElseIf f.GetType() Is GetType(Form) AndAlso f.Modal AndAlso f.Controls.OfType(Of TextBox)().Any() Then
                If InputAnswers.Count > 0 Then f.Controls.OfType(Of TextBox)().First().Text = InputAnswers.Dequeue()
                f.Controls.OfType(Of Button)().First(Function(b) b.Text = If(f.Controls.OfType(Of TextBox)().First().Text = String.Empty, "Cancel", "OK")).PerformClick()
            End If
        Next
    End Sub

    ''' <summary>Waits for a message box and gives what it said.</summary>
    Public Function NextDialog() As String
        Assert.True(WaitFor(Function() Dialogs.Count > 0), "no message box")
        Dim d As String = Dialogs(0)
        Dialogs.RemoveAt(0)
        Return d
    End Function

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
    Public Function CallMember(ByVal target As Object, ByVal name As String, ParamArray args As Object()) As Object
        Return target.GetType().GetMethod(name, BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance).Invoke(target, args)
    End Function

    Public Function Field(Of T)(ByVal target As Object, ByVal name As String) As T
        Dim flags As BindingFlags = BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance
        Dim p As PropertyInfo = target.GetType().GetProperty(name, flags)
        If p IsNot Nothing Then Return CType(p.GetValue(target), T)
        ' A private field of a base class is found only on that class.
        Dim owner As Type = target.GetType()
        Do While owner.GetField(name, flags) Is Nothing
            owner = owner.BaseType
        Loop
        Return CType(owner.GetField(name, flags).GetValue(target), T)
    End Function

    ''' <summary>Signs on through the login window, as its sign-on button does.</summary>
    Public Sub SignOn(ByVal name As String, ByVal password As String)
        Dim login As LoginForm = AppState.ConnectionWindow
        login.Show()
        Field(Of ComboBox)(login, "b_screennames").Text = name
        Field(Of TextBox)(login, "t_passw").Text = password
        CallMember(login, "c_signon_Click", login, EventArgs.Empty)
    End Sub

    Public Sub SignOnAndWait(ByVal name As String, ByVal password As String)
        SignOn(name, password)
        Assert.True(WaitFor(Function() AppState.MessagingWindow.Visible))
    End Sub

    Public Sub SignOff()
        CallMember(AppState.MessagingWindow, "menuSignOffClick", Nothing, EventArgs.Empty)
    End Sub

    ''' <summary>The tree as "group:buddy,buddy" texts joined by " | ".</summary>
    Public Function TreeText() As String
        Return String.Join(" | ", AppState.MessagingWindow.ContactsTree.Nodes.Cast(Of TreeNode)().Select(Function(g) g.Text & ":" & String.Join(",", g.Nodes.Cast(Of TreeNode)().Select(Function(b) b.Text))))
    End Function

    ''' <summary>Selects a node of the buddy list by its text.</summary>
    Public Sub SelectNode(ByVal text As String)
        Dim tree As TreeView = AppState.MessagingWindow.ContactsTree
        tree.SelectedNode = tree.Nodes.Cast(Of TreeNode)().SelectMany(Function(g) g.Nodes.Cast(Of TreeNode)().Concat({g})).First(Function(n) n.Text = text)
    End Sub

    Public Function OpenForm(Of T As Form)() As T
        Return Application.OpenForms.OfType(Of T)().LastOrDefault()
    End Function
End Module

''' <summary>
''' Another user, signed on through the protocol itself, for what the program sends and receives.
''' </summary>
Public Class RawClient
    Public ReadOnly Link As FlapStream
    Private ReadOnly _snacs As New List(Of String)

    Public Sub New(ByVal name As String, ByVal password As String)
        Dim auth As New FlapStream("127.0.0.1", Ui.Server.Port)
        NextFrame(auth)
        auth.Send(1, PasswordEncoder.Dword(1.0) & FlapStream.Tlv(1, name) & FlapStream.Tlv(2, PasswordEncoder.Roast(password)))
        Dim r As New PacketReader
        r.Load(NextFrame(auth))
        auth.Close()
        Link = New FlapStream("127.0.0.1", Ui.Server.Port)
        NextFrame(Link)
        Link.Send(1, PasswordEncoder.Dword(1.0) & FlapStream.Tlv(6, FlapStream.ReadTlvs(r)(6)))
        Send(New PacketWriter(1, 2))
        WaitSnac(1, 3)
    End Sub

    Private Shared Function NextFrame(ByVal link As FlapStream) As String
        Dim frames As New List(Of KeyValuePair(Of Integer, String))
        Assert.True(Ui.WaitFor(Function()
                                   frames.AddRange(link.Read())
                                   Return frames.Count > 0
                               End Function))
        Return frames(0).Value
    End Function

    Public Sub Send(ByVal w As PacketWriter)
        Link.Send(2, w.MakeBuffer(False))
    End Sub

    ''' <summary>Waits for a SNAC of this family and subtype and gives its body; Nothing after the time.</summary>
    Public Function WaitSnac(ByVal family As Integer, ByVal subtype As Integer, Optional ByVal ms As Integer = 5000) As String
        Dim head As String = PasswordEncoder.Word(family) & PasswordEncoder.Word(subtype)
        Dim found As String = Nothing
        Ui.WaitFor(Function()
                       _snacs.AddRange(Link.Read().Where(Function(f) f.Key = 2).Select(Function(f) f.Value))
                       found = _snacs.FirstOrDefault(Function(s) s.StartsWith(head))
                       Return found IsNot Nothing
                   End Function, ms)
        If found Is Nothing Then Return Nothing
        _snacs.Remove(found)
        Return found.Substring(10)
    End Function

    Public Sub Close()
        Link.Close()
    End Sub
End Class
