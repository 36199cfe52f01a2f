''' <summary>
''' Shown while sign-on runs: the screen name being signed on.
''' </summary>
Public Class SignOnWindow
    Inherits Form
    Public ScreenNameLabel As New Label With {.Dock = DockStyle.Top, .TextAlign = ContentAlignment.MiddleCenter, .Height = 40}

    Public Sub New()
        Text = "Signing on"
        ClientSize = New Size(217, 80)
        FormBorderStyle = FormBorderStyle.FixedSingle
        ' With a manual start position, the form opens wherever its caller sets Location.
        StartPosition = FormStartPosition.Manual
        Controls.Add(New ProgressBar With {.Style = ProgressBarStyle.Marquee, .Dock = DockStyle.Bottom})
        Controls.Add(ScreenNameLabel)
    End Sub
End Class

''' <summary>
''' An IM conversation with one screen name. A sent text shows once the server acks it.
''' </summary>
Public Class ConversationWindow
    Inherits Form
    ''' <summary>
    ''' This counter is shared by all windows and each new one takes the next number, so the first
    ''' window gets ChatId 1 and the second 2.
    ''' </summary>
    Private Shared _nextId As Integer
    Public ScreenName As String
    Public ReadOnly ChatId As Integer
    Private ReadOnly _header As New Label With {.Dock = DockStyle.Top, .Height = 20}
    Friend ReadOnly History As New RichTextBox With {.Dock = DockStyle.Fill, .ReadOnly = True}
    Friend ReadOnly TypingLabel As New Label With {.Dock = DockStyle.Bottom, .Height = 18}
    Friend WithEvents ComposeBox As New TextBox With {.Dock = DockStyle.Fill, .Multiline = True}
    Friend WithEvents SendButton As New Button With {.Dock = DockStyle.Right, .Text = "Send"}
    Private _pending As String

    Public Sub New()
        _nextId += 1
        ChatId = _nextId
        ClientSize = New Size(320, 280)
        Dim compose As New Panel With {.Dock = DockStyle.Bottom, .Height = 60}
        compose.Controls.Add(ComposeBox)
        compose.Controls.Add(SendButton)
        ' WinForms docks the last-added control first. So _header takes the top, the compose panel
        ' the bottom edge, TypingLabel the strip above it, and History, added first, fills what
        ' remains. Inside the compose panel the same rule puts SendButton on the right and lets
        ' ComposeBox fill the rest.
        Controls.Add(History)
        Controls.Add(TypingLabel)
        Controls.Add(compose)
        Controls.Add(_header)
        ActiveControl = ComposeBox
    End Sub

    Public Function GetHeaderLabel() As Label
        Return _header
    End Function

    Public Sub ApplyUpdate(ByVal name As String, ByVal text As String)
        History.AppendText(name & ": " & text & Environment.NewLine)
    End Sub

    ''' <summary>The typing state: 0 none, 1 typed, 2 typing.</summary>
    Public Sub ApplyUpdate(ByVal name As String, ByVal value As Integer)
        ' Any value other than 1 or 2 clears the label; for example, name "bob" with 2 shows "bob
        ' is typing".
        TypingLabel.Text = If(value = 2, name & " is typing", If(value = 1, name & " has typed", String.Empty))
    End Sub

    ''' <summary>The server acked the pending send: it shows, and the box is ready for the next.</summary>
    Public Sub EndConversation()
        If _pending Is Nothing Then Return
        ApplyUpdate(AppState.ScreenName, _pending)
        _pending = Nothing
        ComposeBox.Clear()
    End Sub

    ''' <summary>
    ''' Empty text is ignored. The text is kept in _pending and sent with this window's ChatId;
    ''' History shows it only once EndConversation runs.
    ''' </summary>
    Private Sub Send(ByVal sender As Object, ByVal e As EventArgs) Handles SendButton.Click
        If ComposeBox.Text = String.Empty Then Return
        _pending = ComposeBox.Text
        Dim handler As New PacketHandler
        handler.SendPacket(ScreenName, _pending, ChatId)
    End Sub

    Private Sub ComposeKeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles ComposeBox.KeyDown
        If e.KeyCode = Keys.Enter Then
            ' KeyCode ignores modifiers, so Shift+Enter sends too. Suppressing the key press keeps
            ' the multiline box from gaining a newline.
            e.SuppressKeyPress = True
            Send(sender, e)
        End If
    End Sub

    Private Sub ConversationWindow_FormClosed(ByVal sender As Object, ByVal e As FormClosedEventArgs) Handles Me.FormClosed
        ' Drops this screen name from the messaging window's open chats when the window closes; a
        ' window whose ScreenName was never set has nothing to remove.
        If ScreenName IsNot Nothing AndAlso AppState.MessagingWindow._openChats.Contains(ScreenName) Then AppState.MessagingWindow._openChats.Remove(ScreenName)
    End Sub
End Class

''' <summary>
''' An IM from a screen name that is not in the buddy list.
''' </summary>
Public Class ChatWindow
    Inherits Form
    Friend ReadOnly History As New RichTextBox With {.Dock = DockStyle.Fill, .ReadOnly = True}

    Public Sub New(ByVal screenName As String, ByVal text As String)
        Me.Text = screenName
        ClientSize = New Size(320, 200)
        Controls.Add(History)
        ' The first message is shown at once under the sender's name, which is also the window
        ' title.
        History.AppendText(screenName & ": " & text & Environment.NewLine)
    End Sub
End Class

''' <summary>
''' A chat invitation: who invites, the message and the room. Accept joins the room.
''' </summary>
Public Class MessageWindow
    Inherits Form
    Friend ReadOnly InfoLabel As New Label With {.Dock = DockStyle.Fill}
    Friend WithEvents AcceptInvitationButton As New Button With {.Text = "Accept", .Dock = DockStyle.Left}
    Friend WithEvents DeclineButton As New Button With {.Text = "Decline", .Dock = DockStyle.Right}
    Private _room As String

    Public Sub New()
        Text = "Chat invitation"
        ClientSize = New Size(300, 140)
        Dim buttons As New Panel With {.Dock = DockStyle.Bottom, .Height = 28}
        buttons.Controls.Add(AcceptInvitationButton)
        buttons.Controls.Add(DeclineButton)
        Controls.Add(InfoLabel)
        Controls.Add(buttons)
    End Sub

    Public Sub SetInvitation(ByVal screenName As String, ByVal message As String, ByVal warning As Integer, ByVal room As String)
        ' The room is kept for Accept. For example, ("bob", "hi", 10, "club") shows "bob (warning
        ' 10%) invites you to the room club:" with "hi" on the next line.
        _room = room
        InfoLabel.Text = screenName & " (warning " & warning & "%) invites you to the room " & room & ":" & vbCrLf & message
    End Sub

    Private Sub Accept(ByVal sender As Object, ByVal e As EventArgs) Handles AcceptInvitationButton.Click
        ' Joins the stored room through the shared connection, then closes; Decline only closes
        ' and sends nothing.
        AppState.Connection.Rooms.JoinRoom(_room, ResourceStrings.GetString(-1846906975))
        Close()
    End Sub

    Private Sub Decline(ByVal sender As Object, ByVal e As EventArgs) Handles DeclineButton.Click
        Close()
    End Sub
End Class

''' <summary>
''' Writes a new away message: saved under its name and added to the away menu.
''' </summary>
Public Class ExitPromptForm
    Inherits Form
    Friend ReadOnly NameBox As New TextBox With {.Dock = DockStyle.Top}
    Friend ReadOnly MessageTextBox As New TextBox With {.Dock = DockStyle.Fill, .Multiline = True}
    Friend WithEvents SaveButton As New Button With {.Text = "Save", .Dock = DockStyle.Bottom}

    Public Sub New()
        Text = "New away message"
        ClientSize = New Size(300, 200)
        Controls.Add(MessageTextBox)
        Controls.Add(NameBox)
        Controls.Add(New Label With {.Text = "Name, then the message:", .Dock = DockStyle.Top})
        Controls.Add(SaveButton)
    End Sub

    Private Sub Save(ByVal sender As Object, ByVal e As EventArgs) Handles SaveButton.Click
        If NameBox.Text = String.Empty Then Return
        ' This is checked before Add, because Add puts a new name into Names. So re-saving an
        ' existing name only replaces its text and adds no second menu item.
        Dim isNew As Boolean = Not AppState.AwayMessages.Names.Contains(NameBox.Text)
        AppState.AwayMessages.Add(NameBox.Text, MessageTextBox.Text)
        If isNew Then AppState.MessagingWindow.AddAwayItem(NameBox.Text)
        Close()
    End Sub
End Class

''' <summary>
''' Adds a buddy to a group of the list.
''' </summary>
Public Class AddBuddyForm
    Inherits Form
    Friend ReadOnly NameBox As New TextBox With {.Dock = DockStyle.Top}
    Friend ReadOnly GroupList As New ComboBox With {.Dock = DockStyle.Top, .DropDownStyle = ComboBoxStyle.DropDownList}
    Friend WithEvents AddButton As New Button With {.Text = "Add", .Dock = DockStyle.Bottom}

    Public Sub New()
        Text = "Add a buddy"
        ClientSize = New Size(220, 110)
        Controls.Add(GroupList)
        Controls.Add(NameBox)
        Controls.Add(New Label With {.Text = "Screen name, then its group:", .Dock = DockStyle.Top})
        Controls.Add(AddButton)
        ' The list shows each group entry's Address, and the first one is preselected. With no
        ' groups the list stays empty and AddBuddy returns at once.
        For Each g As ServerDirectory.ServerEntry In AppState.ContactData.Entries.Where(Function(x) x.Kind = ServerDirectory.ContactKind.Group)
            GroupList.Items.Add(g.Address)
        Next
        If GroupList.Items.Count > 0 Then GroupList.SelectedIndex = 0
    End Sub

    Private Sub AddBuddy(ByVal sender As Object, ByVal e As EventArgs) Handles AddButton.Click
        If NameBox.Text = String.Empty OrElse GroupList.SelectedItem Is Nothing Then Return
        ' Finds the group again by its Address text; if two groups share it, First picks the
        ' earlier one.
        Dim group As ServerDirectory.ServerEntry = AppState.ContactData.Entries.First(Function(x) x.Kind = ServerDirectory.ContactKind.Group AndAlso x.Address = CStr(GroupList.SelectedItem))
        AppState.Connection.ContactGroups.SendContactChange(NameBox.Text, group.GroupId)
        ' The open contacts form, if there is one and it is not disposed, reloads so the change
        ' shows.
        If AppState.MessagingWindow._contactsForm IsNot Nothing AndAlso Not AppState.MessagingWindow._contactsForm.IsDisposed Then AppState.MessagingWindow._contactsForm.LoadContacts()
        Close()
    End Sub
End Class
