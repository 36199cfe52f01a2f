''' <summary>
''' Runs the main contact window: it shows buddies by server group, opens one conversation window
''' per screen name, and passes menu actions to shared objects on AppState such as the connection,
''' preferences and other windows. Open conversations sit in _openChats keyed by screen name, so
''' OpenConversation, UpdateConversationText and UpdateConversationValue all reach the same window.
''' Updates for a name with no open window are dropped. RefreshContacts rebuilds the tree from
''' ContactData and the connection's online list, and the expand and collapse handlers keep the
''' saved collapsed state of the group of buddies who are not online in step with the tree.
''' FillAwayMenu and AddAwayItem build away-message menu items whose clicks all go to
''' OpenMenuItemWindow.
''' </summary>
Public NotInheritable Class BuddyListForm

    ''' <summary>
    ''' Holds ConversationWindow objects keyed by screen name. Keys of a VB Collection compare
    ''' case-insensitively, and adding an existing key throws, so every Add is guarded by Contains.
    ''' </summary>
    Public _openChats As Collection
    ''' <summary>
    ''' Holds the last ContactsForm opened by SetupButton_Click, so it can be closed before a new
    ''' one is opened.
    ''' </summary>
    Public _contactsForm As ContactsForm
    ''' <summary>
    ''' Created in BuddyListForm_Load from the RssTicker resource.
    ''' </summary>
    Private _tickerPlayer As SoundPlayer

    Sub New()

        ' Call needed for Windows Forms Designer
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        _openChats = New Collection()
    End Sub

    Private Sub ContactsTree_AfterCollapse(ByVal sender As Object, ByVal e As TreeViewEventArgs) Handles ContactsTree.AfterCollapse
        ' The node text is compared with the same resource string RefreshContacts uses as the
        ' caption of the last group, so only that group's state is saved.
        If e.Node.Text = ResourceStrings.GetString(-1846902814) Then
            AppState.UserPreferences.SetGroupCollapsed(True)
        End If
    End Sub

    Private Sub ContactsTree_AfterExpand(ByVal sender As Object, ByVal e As TreeViewEventArgs) Handles ContactsTree.AfterExpand
        If e.Node.Text = ResourceStrings.GetString(-1846902814) Then
            AppState.UserPreferences.SetGroupCollapsed(False)
        End If
    End Sub

    Private Sub ContactsTree_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ContactsTree.Click
    End Sub

    Private Sub ContactsTree_DoubleClick(ByVal sender As Object, ByVal e As EventArgs) Handles ContactsTree.DoubleClick
        ' The node must have text that ContactData accepts and no open chat under that name.
        ' OpenConversation also checks the name, so the extra test only skips the call.
        If ContactsTree.SelectedNode IsNot Nothing AndAlso Not AppState.ContactData.IsNullOrEmpty(ContactsTree.SelectedNode.Text) AndAlso Not _openChats.Contains(ContactsTree.SelectedNode.Text) Then
            OpenConversation(ContactsTree.SelectedNode.Text)
        End If
    End Sub

    Public Sub OpenConversation(ByVal screenName As String)
        ' If a window already exists for this name, nothing happens and the existing window is not
        ' brought forward.
        If Not _openChats.Contains(screenName) Then
            Dim conversation As New ConversationWindow()
            conversation.ScreenName = screenName
            conversation.Text = screenName & ResourceStrings.GetString(-1846910799)
            conversation.GetHeaderLabel().Text = screenName & ResourceStrings.GetString(-1846910824)
            ' The window is stored under its screen name before Show, so updates that arrive once
            ' it is visible can find it.
            _openChats.Add(conversation, screenName)
            conversation.Show()
        End If
    End Sub

    Public Sub UpdateConversationText(ByVal screenName As String, ByVal text As String)
        If _openChats.Contains(screenName) Then
            ' The window is looked up by key, so the name must match the one passed to
            ' OpenConversation, ignoring case.
            Dim conversation As ConversationWindow = CType(_openChats(screenName), ConversationWindow)
            conversation.ApplyUpdate(screenName, text)
        End If
    End Sub

    Public Sub UpdateConversationValue(ByVal screenName As String, ByVal value As Integer)
        If _openChats.Contains(screenName) Then
            Dim conversation As ConversationWindow = CType(_openChats(screenName), ConversationWindow)
            conversation.ApplyUpdate(screenName, value)
        End If
    End Sub

    Public Sub CloseConversation(ByVal chatId As Integer)
        Dim conversation As ConversationWindow
        ' This is a linear search by ChatId rather than by key. Only the first window with a
        ' matching id is ended.
        For Each conversation In _openChats
            If conversation.ChatId = chatId Then
                conversation.EndConversation()
                Return
            End If
        Next
    End Sub

    Private Sub BuddyListForm_Disposed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Disposed

        ' The position is saved before End, because End stops the whole application at once and
        ' nothing after it runs.
        AppState.UserPreferences.SaveWindowPosition(Me.Left, Me.Top)
        End

    End Sub

    Private Sub BuddyListForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        ' Menu captions come from SystemMessages by index. Indices 20 to 23 are used again below
        ' for the matching main-menu items.
        SystemMenu.Text = AppState.SystemMessages.GetMessage(7)
        ContactsMenu.Text = AppState.SystemMessages.GetMessage(8)
        HelpMenu.Text = AppState.SystemMessages.GetMessage(9)
        NewAwayItem.Text = AppState.SystemMessages.GetMessage(10)
        AwayMessageItem.Text = AppState.SystemMessages.GetMessage(11)
        EditProfileItem.Text = AppState.SystemMessages.GetMessage(12)
        SetupBuddyListItem.Text = AppState.SystemMessages.GetMessage(13)
        EditOptionsItem.Text = AppState.SystemMessages.GetMessage(14)
        EditPreferencesItem.Text = AppState.SystemMessages.GetMessage(15)
        LoadBuddyListItem.Text = AppState.SystemMessages.GetMessage(16)
        SaveBuddyListItem.Text = AppState.SystemMessages.GetMessage(17)
        SwitchScreenItem.Text = AppState.SystemMessages.GetMessage(18)
        SignOffItem.Text = AppState.SystemMessages.GetMessage(19)
        GetInfoItem.Text = AppState.SystemMessages.GetMessage(20)
        SendImItem.Text = AppState.SystemMessages.GetMessage(21)
        SendInviteItem.Text = AppState.SystemMessages.GetMessage(22)
        SendGreetingItem.Text = AppState.SystemMessages.GetMessage(23)

        GetBuddyInfoMainItem.Text = AppState.SystemMessages.GetMessage(20)
        SendImMainItem.Text = AppState.SystemMessages.GetMessage(21)
        SendInviteMainItem.Text = AppState.SystemMessages.GetMessage(22)
        SendGreetingMainItem.Text = AppState.SystemMessages.GetMessage(23)

        Me._tickerPlayer = New SoundPlayer(RssTicker)

        Dim loc As Point
        loc = AppState.UserPreferences.GetWindowPosition()
        ' A stored coordinate of -1 means no position was saved. The form is moved only when both
        ' X and Y differ from -1.
        If loc.X <> -1 And loc.Y <> -1 Then
            Me.Top = loc.Y
            Me.Left = loc.X
        End If

    End Sub

    Private Sub BuddyListForm_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize

        ' This centres the panel in MainGroup. For example, a group 200 wide and a panel 80 wide
        ' give Left = 100 - 40 = 60.
        MainButtonsPanel.Left = CInt((MainGroup.Width / 2) - (MainButtonsPanel.Width / 2))
        MainButtonsPanel.Top = ContactsTree.Bottom
    End Sub

    Public Sub OpenMenuItemWindow(ByVal sender As Object, ByVal e As System.EventArgs)

        Dim reply As ToolStripMenuItem
        ' The sender is always an item added by AddAwayItem, whose text is the name of a stored
        ' away message.
        reply = DirectCast(sender, ToolStripMenuItem)
        ' Closing the away window disposes it, so a new one is created before it is reused.
        If AppState.AwayMessageWindow.IsDisposed Then
            AppState.AwayMessageWindow = New AwayMessageForm()
        End If
        AppState.AwayMessageWindow.Text = reply.Text
        AppState.AwayMessageWindow.GetAwayMsgTextBox().Text = AppState.AwayMessages.GetAwayMessage(reply.Text)
        ' Presence is set from the text box just filled from the stored message, so the stored
        ' text is what gets sent.
        AppState.Connection.Status.SetPresence(AppState.ActionKind.SetAway, AppState.AwayMessageWindow.GetAwayMsgTextBox().Text)
        AppState.AwayMessageWindow.Show()

    End Sub

    Private Sub RequestBuddyInfo(ByVal uid As String)

        If Not AppState.ContactData.IsNullOrEmpty(uid) Then
            Dim request As New PacketWriter(AppState.SnacFamily.Location, 5)
            request.AddWord(1)
            ' The length goes out as a single byte before the name, so the field can describe at
            ' most 255 characters.
            request.AddByte(CType(uid.Length, Byte))
            request.AddString(uid)
            AppState.Connection.SendPacket(0, 2, request.MakeBuffer(False))
        End If

    End Sub

    Private Sub AwayMsgButton_Click(ByVal sender As System.Object, ByVal e As MouseEventArgs) Handles AwayMsgButton.Click, AwayMsgButton.MouseUp
        ' MousePosition is in screen coordinates, and the menu opens 12 pixels right of and below
        ' the cursor.
        Dim X As Integer = MousePosition.X + 12
        Dim Y As Integer = MousePosition.Y + 12
        Dim myPoint As New Point(X, Y)
        AwayMsgButton.ContextMenuStrip.Show(myPoint)
    End Sub

    Private Sub menuGetInfoClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GetInfoItem.Click

        If ContactsTree.SelectedNode IsNot Nothing Then
            RequestBuddyInfo(ContactsTree.SelectedNode.Text)
        End If

    End Sub

    Private Sub menuSignOffClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SignOffItem.Click
        ' Signing off here does the same steps as menuSwitchClick: disconnect, hide the messaging
        ' window and show the connection window.
        AppState.Connection.Disconnect()
        AppState.MessagingWindow.Visible = False
        AppState.ConnectionWindow.Visible = True
    End Sub

    Private Sub menuSendMsgClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles StartImButton.Click
        If ContactsTree.SelectedNode IsNot Nothing AndAlso Not AppState.ContactData.IsNullOrEmpty(ContactsTree.SelectedNode.Text) AndAlso Not _openChats.Contains(ContactsTree.SelectedNode.Text) Then
            OpenConversation(ContactsTree.SelectedNode.Text)
        End If
    End Sub

    Private Sub menuAwayMessageClick(ByVal sender As Object, ByVal e As EventArgs) Handles AwayMessageItem.Click
        ' A new ExitPromptForm is created on every click.
        Dim prompt As New ExitPromptForm()
        prompt.Show()
    End Sub

    Private Sub menuPrefSetupClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EditPreferencesItem.Click

        If AppState.SettingsWindow.IsDisposed Then
            AppState.SettingsWindow = New SettingsForm()
        End If

        AppState.SettingsWindow.Show()

    End Sub

    Private Sub menuSwitchClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SwitchScreenItem.Click

        AppState.Connection.Disconnect()
        AppState.MessagingWindow.Visible = False
        AppState.ConnectionWindow.Visible = True

    End Sub

    Private Sub menuSendInviteClick(ByVal sender As Object, ByVal e As EventArgs) Handles SendInviteItem.Click
        Dim chatsend As New InviteForm()
        chatsend.Show()
        ' The invite form is shown first, and its screen-name box is filled only when a usable
        ' contact is selected.
        If ContactsTree.SelectedNode IsNot Nothing AndAlso Not AppState.ContactData.IsNullOrEmpty(ContactsTree.SelectedNode.Text) Then
            chatsend.GetSnListBox().Text = ContactsTree.SelectedNode.Text
        End If
    End Sub

    Private Sub menuSendMsgContacts(ByVal sender As Object, ByVal e As EventArgs) Handles SendImItem.Click
        If ContactsTree.SelectedNode IsNot Nothing AndAlso Not AppState.ContactData.IsNullOrEmpty(ContactsTree.SelectedNode.Text) AndAlso Not _openChats.Contains(ContactsTree.SelectedNode.Text) Then
            OpenConversation(ContactsTree.SelectedNode.Text)
        End If
    End Sub

    Private Sub SetupButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles SetupButton.Click
        ' The previous contacts form is closed so only one stays open. The new one is then placed
        ' at this form's top-left corner.
        If _contactsForm IsNot Nothing Then
            _contactsForm.Close()
        End If
        _contactsForm = New ContactsForm
        _contactsForm.Show()
        _contactsForm.SetDesktopLocation(Location.X, Location.Y)
    End Sub

    ''' <summary>
    ''' Fills the tree from ContactData: each group with its online buddies, and the buddies who
    ''' are not online in one more group, collapsed or expanded as last saved.
    ''' </summary>
    Public Sub RefreshContacts()
        ' The setting is read before the rebuild, because ExpandAll below can fire AfterExpand for
        ' the last group and save False over it.
        Dim collapsed As Boolean = AppState.UserPreferences.GroupCollapsed
        Dim offline As New TreeNode(ResourceStrings.GetString(-1846902814))
        ' BeginUpdate stops repainting until EndUpdate, so the clear and rebuild show as a single
        ' change.
        ContactsTree.BeginUpdate()
        ContactsTree.Nodes.Clear()
        For Each g As ServerDirectory.ServerEntry In AppState.ContactData.Entries.Where(Function(e) e.Kind = ServerDirectory.ContactKind.Group)
            Dim group As TreeNode = ContactsTree.Nodes.Add(g.Address)
            ' Each group scans every entry again. A buddy whose GroupId matches no group entry is
            ' never shown.
            For Each b As ServerDirectory.ServerEntry In AppState.ContactData.Entries.Where(Function(e) e.Kind = ServerDirectory.ContactKind.Buddy AndAlso e.GroupId = g.GroupId)
                Dim buddy As New TreeNode(b.Address, 1, 1)
                ' A buddy is placed by whether its address is in the connection's online list at
                ' the moment of the refresh. Image index 1 is used both selected and unselected.
                If AppState.Connection.Online.Contains(b.Address) Then group.Nodes.Add(buddy) Else offline.Nodes.Add(buddy)
            Next
        Next
        ' The last group is always added, even when it is empty.
        ContactsTree.Nodes.Add(offline)
        ContactsTree.ExpandAll()
        ' The collapse must come after ExpandAll, or ExpandAll would undo it. It also fires
        ' AfterCollapse, which saves True again.
        If collapsed Then offline.Collapse()
        ContactsTree.EndUpdate()
    End Sub

    ''' <summary>Makes the away menu hold one item per stored away message.</summary>
    Public Sub FillAwayMenu()
        ' The first two menu items are fixed and kept. Everything after them is removed before one
        ' item per stored name is added back.
        While AwayContextMenu.Items.Count > 2
            AwayContextMenu.Items.RemoveAt(2)
        End While
        For Each name As String In AppState.AwayMessages.Names
            AddAwayItem(name)
        Next
    End Sub

    Public Sub AddAwayItem(ByVal name As String)
        ' Every item uses OpenMenuItemWindow as its click handler, and that handler finds the
        ' message by the item's text.
        AwayContextMenu.Items.Add(name, Nothing, AddressOf OpenMenuItemWindow)
    End Sub

End Class
