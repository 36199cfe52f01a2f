''' <summary>
''' Covers one-to-one messages: one conversation window per buddy however it is opened, sending with
''' Enter, receiving into a new or existing window, typing notices, senders not in the list, and
''' profile lookups. SendIm lets a raw client send an IM in the fragment layout. Conversation reads
''' a window from the buddy list's _openChats, keyed by screen name. Effects that travel through the
''' server are polled with Ui.WaitFor.
''' </summary>
Public Class MessageTests
    ''' <summary>An IM in the standard fragment form, with a TLV before the message one.</summary>
    Private Shared Sub SendIm(ByVal from As RawClient, ByVal target As String, ByVal text As String)
        Dim w As New PacketWriter(4, 6)
        w.AddDword(1.0)
        w.AddDword(2.0)
        w.AddWord(1)
        ' The target's length is a single byte, so CByte throws OverflowException for names longer
        ' than 255 characters.
        w.AddByte(CByte(target.Length))
        w.AddString(target)
        w.AddTlv(&HB, "xyz")
        ' The length word counts the text plus 4 for the dword after it: "hi alice" has 8
        ' characters and gives 12.
        w.AddTlv(2, PasswordEncoder.FromHex("0501000101" & "0101") & PasswordEncoder.Word(text.Length + 4) & PasswordEncoder.Dword(0.0) & text)
        from.Send(w)
    End Sub

    Private Shared Function Conversation(ByVal name As String) As ConversationWindow
        Return CType(AppState.MessagingWindow._openChats(name), ConversationWindow)
    End Function

    <Fact>
    Public Sub OneWindowPerBuddyFromDoubleClickButtonAndMenu()
        Ui.Run(Sub()
                   Ui.SignOnAndWait("alice", "alice123")
                   Ui.SelectNode("bob")
                   Dim list As BuddyListForm = AppState.MessagingWindow
                   ' Double-clicking twice and using both menu routes all reuse one window, so the
                   ' count stays at 1.
                   Ui.CallMember(list, "ContactsTree_DoubleClick", Nothing, EventArgs.Empty)
                   Ui.CallMember(list, "ContactsTree_DoubleClick", Nothing, EventArgs.Empty)
                   Ui.CallMember(list, "menuSendMsgClick", Nothing, EventArgs.Empty)
                   Ui.CallMember(list, "menuSendMsgContacts", Nothing, EventArgs.Empty)
                   Assert.Equal(1, list._openChats.Count)
                   Assert.True(Conversation("bob").Visible)
                   Conversation("bob").Close()
                   ' Closing the window removes its entry, so the next request opens a fresh one.
                   Assert.Equal(0, list._openChats.Count)
                   Ui.CallMember(list, "menuSendMsgContacts", Nothing, EventArgs.Empty)
                   Assert.Equal(1, list._openChats.Count)
                   Conversation("bob").Close()
                   Ui.SignOff()
               End Sub)
    End Sub

    <Fact>
    Public Sub SentTextReachesTheBuddyAndShowsOnTheAck()
        Ui.Run(Sub()
                   Dim bob As New RawClient("bob", "bob123")
                   Ui.SignOnAndWait("alice", "alice123")
                   AppState.MessagingWindow.OpenConversation("bob")
                   Dim window As ConversationWindow = Conversation("bob")
                   window.ComposeBox.Text = "hello bob"
                   Ui.CallMember(window, "ComposeKeyDown", Nothing, New KeyEventArgs(Keys.Enter))
                   Dim received As String = bob.WaitSnac(4, 7)
                   ' The text must be followed by the words 3 and 0, in that order.
                   Assert.Contains("hello bob" & PasswordEncoder.Word(3) & PasswordEncoder.Word(0), received)
                   Assert.True(Ui.WaitFor(Function() window.History.Text.Contains("alice: hello bob")))
                   Assert.Equal(String.Empty, window.ComposeBox.Text)
                   window.Close()
                   bob.Close()
                   Ui.SignOff()
               End Sub)
    End Sub

    <Fact>
    Public Sub ReceivedTextOpensOrFillsTheBuddyWindowAndTypingShows()
        Ui.Run(Sub()
                   Ui.SignOnAndWait("alice", "alice123")
                   Dim bob As New RawClient("bob", "bob123")
                   SendIm(bob, "alice", "hi alice")
                   Assert.True(Ui.WaitFor(Function() AppState.MessagingWindow._openChats.Contains("bob")))
                   Dim window As ConversationWindow = Conversation("bob")
                   Assert.True(Ui.WaitFor(Function() window.History.Text.Contains("bob: hi alice")))
                   SendIm(bob, "alice", "again")
                   Assert.True(Ui.WaitFor(Function() window.History.Text.Contains("bob: again")))
                   Assert.Equal(1, AppState.MessagingWindow._openChats.Count)
                   ' The typing notice is family 4 subtype 0x14. The name length byte is 5 because
                   ' "alice" has 5 characters, and the final word 2 is expected to produce the
                   ' typing label.
                   Dim typing As New PacketWriter(4, &H14)
                   typing.AddDword(0.0)
                   typing.AddDword(0.0)
                   typing.AddWord(1)
                   typing.AddByte(5)
                   typing.AddString("alice")
                   typing.AddWord(2)
                   bob.Send(typing)
                   Assert.True(Ui.WaitFor(Function() window.TypingLabel.Text = "bob is typing"))
                   window.Close()
                   bob.Close()
                   Ui.SignOff()
               End Sub)
    End Sub

    <Fact>
    Public Sub TextFromANameNotInTheListOpensChatWindow()
        Ui.Run(Sub()
                   Ui.SignOnAndWait("dave", "dave123")
                   Dim carol As New RawClient("carol", "carol123")
                   SendIm(carol, "dave", "who is this")
                   Assert.True(Ui.WaitFor(Function() Ui.OpenForm(Of ChatWindow)() IsNot Nothing AndAlso Ui.OpenForm(Of ChatWindow)().Text = "carol"))
                   Assert.Contains("who is this", Ui.OpenForm(Of ChatWindow)().History.Text)
                   ' A sender that gets a ChatWindow, captioned with its name, does not get a
                   ' ConversationWindow entry in _openChats.
                   Assert.False(AppState.MessagingWindow._openChats.Contains("carol"))
                   Ui.OpenForm(Of ChatWindow)().Close()
                   carol.Close()
                   Ui.SignOff()
               End Sub)
    End Sub

    <Fact>
    Public Sub GetInfoShowsTheProfileOrTheError()
        Ui.Run(Sub()
                   Dim bob As New RawClient("bob", "bob123")
                   Ui.SignOnAndWait("alice", "alice123")
                   Ui.SelectNode("bob")
                   Ui.CallMember(AppState.MessagingWindow, "menuGetInfoClick", Nothing, EventArgs.Empty)
                   ' The profile dialog shows the name, a tab, the name again, a blank line and
                   ' then the profile text. A buddy who is not signed on produces an error
                   ' instead.
                   Assert.Equal("bob" & vbTab & "bob" & vbCrLf & vbCrLf & "Bob here. Ask me about chess.", Ui.NextDialog())
                   Ui.SelectNode("carol")
                   Ui.CallMember(AppState.MessagingWindow, "menuGetInfoClick", Nothing, EventArgs.Empty)
                   Assert.EndsWith("That user is not signed on.", Ui.NextDialog())
                   bob.Close()
                   Ui.SignOff()
               End Sub)
    End Sub
End Class
