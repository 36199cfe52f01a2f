''' <summary>
''' The program's shared state: its windows, its connection and its stores, and the start.
''' </summary>
Public Module AppState

    Public Enum PacketType
        SuggestClip = &H7
        Notification = &HC
        InstantMessage = &H14
    End Enum

    Public Enum ActionKind
        SetAway
        Available
    End Enum

    Public Enum SnacFamily
        Generic = &H1
        Location = &H2
        Buddy = &H3
        Message = &H4
        ChatNavigation = &HD
        Chat = &HE
        Feedbag = &H13
    End Enum

    Public ConnectionWindow As LoginForm
    Public MessagingWindow As BuddyListForm
    Public SettingsWindow As SettingsForm
    Public AwayMessageWindow As AwayMessageForm
    Public ProgressWindow As SignOnWindow
    Public Connection As New Connection()
    Public ContactData As New ServerDirectory()
    Public UserPreferences As UserPreferences
    Public SystemMessages As SystemMessages
    Public AwayMessages As AwayMessages
    Public SessionReset As New SessionReset()
    ''' <summary>The screen name of this sign-on.</summary>
    Public ScreenName As String = String.Empty
    ''' <summary>A chat invitation waiting for its room: flag, room, message, screen names.</summary>
    Public InvitePending As Boolean
    Public InviteRoom As String
    Public InviteMessage As String
    Public InviteScreenNames As String

    Private ReadOnly _random As New Random()

    Public Sub Main()
        Application.EnableVisualStyles()
        Dim folder As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData), "App")
        Load(folder)
        Application.Run(ConnectionWindow)
    End Sub

    ''' <summary>
    ''' Loads the user's stores from their folder and the messages from the program's, and creates
    ''' the windows that the program keeps.
    ''' </summary>
    Public Sub Load(ByVal dataFolder As String)
        UserPreferences = New UserPreferences(Path.Combine(dataFolder, "preferences.txt"))
        AwayMessages = New AwayMessages(Path.Combine(dataFolder, "away.txt"))
        SystemMessages = New SystemMessages(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "messages.txt"))
        MessagingWindow = New BuddyListForm()
        SettingsWindow = New SettingsForm()
        AwayMessageWindow = New AwayMessageForm()
        ProgressWindow = New SignOnWindow()
        ConnectionWindow = New LoginForm()
    End Sub

    ''' <summary>Writes a packet's hex form to the trace log.</summary>
    Public Sub TracePacket(ByVal s As String)
        Trace.WriteLine(s)
    End Sub

    Public Function _GetRandomIntBetween(ByVal low As Integer, ByVal high As Integer) As Integer
        Return _random.Next(low, high + 1)
    End Function

    Public Function _ReturnColorCode(ByVal c As Color) As String
        Return c.R.ToString("X2") & c.G.ToString("X2") & c.B.ToString("X2")
    End Function

    ''' <summary>
    ''' Reads the markup that ChatForm2.sendbuddymessage writes (fore colour, back colour, face,
    ''' style tags, text) and appends the text with that style and fore colour.
    ''' </summary>
    Public Sub _ParseMsg(ByVal text As String, ByVal box As RichTextBox)
        Dim m As System.Text.RegularExpressions.Match = System.Text.RegularExpressions.Regex.Match(text, _
            "<SUP><FONT COLOR=""(?<fore>[0-9A-F]{6})"" BACK=""(?<back>[0-9A-F]*)""( FACE=""(?<face>[^""]*)"")? SIZE=""3"">(?<s>(<[BIU]>)*)(?<text>.*?)(</[BIU]>)*</FONT></SUP>", _
            System.Text.RegularExpressions.RegexOptions.Singleline)
        box.SelectionStart = box.TextLength
        If m.Success Then
            Dim style As FontStyle = FontStyle.Regular
            If m.Groups("s").Value.Contains("B") Then style = style Or FontStyle.Bold
            If m.Groups("s").Value.Contains("I") Then style = style Or FontStyle.Italic
            If m.Groups("s").Value.Contains("U") Then style = style Or FontStyle.Underline
            Dim face As String = If(m.Groups("face").Success, m.Groups("face").Value, box.Font.FontFamily.Name)
            box.SelectionFont = New Font(face, box.Font.Size, style)
            box.SelectionColor = ColorTranslator.FromHtml("#" & m.Groups("fore").Value)
            text = m.Groups("text").Value
        Else
            box.SelectionColor = Color.Black
        End If
        box.AppendText(text)
        box.SelectionFont = box.Font
        box.AppendText(Environment.NewLine)
        box.ScrollToCaret()
    End Sub

End Module

''' <summary>
''' Runs at each sign-on: forgets what the last sign-on left and fills the away menu.
''' </summary>
Public Class SessionReset
    Public Sub Run()
        AppState.ContactData.Entries.Clear()
        AppState.MessagingWindow.ContactsTree.Nodes.Clear()
        AppState.MessagingWindow.FillAwayMenu()
    End Sub
End Class

''' <summary>
''' The program's hidden strings. Each is shown as a placeholder made from its id alone.
''' </summary>
Public NotInheritable Class ResourceStrings
    Public Shared Function GetString(ByVal id As Integer) As String
        Return CStr(id)
    End Function
End Class

''' <summary>
''' Captions by number, one a line, from the data file shipped beside the program.
''' </summary>
Public Class SystemMessages
    Private ReadOnly _lines As String()

    Public Sub New(ByVal file As String)
        _lines = System.IO.File.ReadAllLines(file)
    End Sub

    Public Function GetMessage(ByVal n As Integer) As String
        Return _lines(n)
    End Function
End Class
