''' <summary>
''' Tests chat rooms end to end against the running server. Alice invites bob, both meet in a room,
''' and formatted lines pass between them. The tests also message a participant privately and accept
''' or decline an invitation. Join plays the other user over a raw protocol connection: it asks for
''' the room, then for its service, and opens a second room window from the reply. RoomWindow finds
''' the app's own room window by its caption. Each test closes its windows and signs off at the end.
''' </summary>
Public Class ChatTests
    ''' <summary>Joins a room as another user through the protocol, into a room window of its own.</summary>
    Private Shared Function Join(ByVal user As RawClient, ByVal room As String) As ChatForm2
        ' The create request goes out as SNAC family 0x0D subtype 8 with the room name in TLV
        ' 0xD3. The reply awaited is subtype 9, and its TLV 4 is passed on unchanged.
        Dim create As New PacketWriter(&HD, 8)
        create.AddWord(4)
        create.AddByte(6)
        create.AddString("create")
        create.AddWord(&HFFFF)
        create.AddByte(1)
        create.AddWord(1)
        create.AddTlv(&HD3, room)
        user.Send(create)
        Dim r As New PacketReader
        r.Load(user.WaitSnac(&HD, 9))
        ' TLV 4 of the create reply is wrapped as TLV 1 of a family 1 subtype 4 request. ReadTlvs
        ' returns a dictionary keyed by TLV type, so a reply without TLV 4 throws
        ' KeyNotFoundException here.
        Dim service As New PacketWriter(1, 4)
        service.AddWord(&HE)
        service.AddTlv(1, FlapStream.ReadTlvs(r)(4))
        user.Send(service)
        r.Load(user.WaitSnac(1, 5))
        Dim tlvs As Dictionary(Of Integer, String) = FlapStream.ReadTlvs(r)
        Dim window As New ChatForm2()
        ' The room session connects to the local host on the test server's port and is handed TLV
        ' 6 of the subtype 5 reply. Bob's window is its own ChatForm2, separate from alice's.
        window.Session = New ChatSession("127.0.0.1", Ui.Server.Port, tlvs(6), window)
        window.Show()
        Return window
    End Function

    Private Shared Function RoomWindow() As ChatForm2
        ' FirstOrDefault gives Nothing until a room window is open, and the WaitFor checks rely on
        ' that. With two room windows open it returns the earlier one in OpenForms, so the
        ' inviter's window is captured before Join adds bob's.
        Return Application.OpenForms.OfType(Of ChatForm2)().FirstOrDefault(Function(f) f.Text.StartsWith("Chat with: "))
    End Function

    <Fact>
    Public Sub InviteTalkFormatLeave()
        Ui.Run(Sub()
                   ' Bob's raw client signs on before alice, so he is already online when her list
                   ' arrives and can be selected.
                   Dim bob As New RawClient("bob", "bob123")
                   Ui.SignOnAndWait("alice", "alice123")
                   Ui.SelectNode("bob")
                   Ui.CallMember(AppState.MessagingWindow, "menuSendInviteClick", Nothing, EventArgs.Empty)
                   Dim invite As InviteForm = Ui.OpenForm(Of InviteForm)()
                   Assert.Equal("bob", invite.GetSnListBox().Text)
                   invite.ChatRoomNameBox.Text = "chess"
                   invite.InviteMessageBox.Text = "come play"
                   Ui.CallMember(invite, "SendInviteButton_Click", Nothing, EventArgs.Empty)
                   Assert.True(Ui.WaitFor(Function() RoomWindow() IsNot Nothing))
                   Dim mine As ChatForm2 = RoomWindow()
                   Assert.Equal("Chat with: chess", mine.Text)
                   Assert.True(Ui.WaitFor(Function() mine.ParticipantList.Items.Contains("alice")))
                   ' The invitation reaches bob as family 4 subtype 7. It carries a fixed 16-byte
                   ' value, the message text and the room name after a length byte: ChrW(5) comes
                   ' before "chess" because the name has 5 characters.
                   Dim invitation As String = bob.WaitSnac(4, 7)
                   Assert.Contains(PasswordEncoder.FromHex("748F2420628711D18222444553540000"), invitation)
                   Assert.Contains("come play", invitation)
                   Assert.Contains(ChrW(5) & "chess", invitation)
                   Assert.False(AppState.InvitePending)

                   Dim theirs As ChatForm2 = Join(bob, "chess")
                   Assert.True(Ui.WaitFor(Function() mine.ParticipantList.Items.Contains("bob") AndAlso theirs.ParticipantList.Items.Contains("alice")))
                   Ui.CallMember(mine, "BoldLabel_Click", Nothing, EventArgs.Empty)
                   Ui.CallMember(mine, "i_label_Click", Nothing, EventArgs.Empty)
                   Ui.Field(Of RichTextBox)(mine, "SendTextBox").Text = "check"
                   Ui.CallMember(mine, "ChangeFont", Nothing, New KeyEventArgs(Keys.Enter))
                   Assert.True(Ui.WaitFor(Function() theirs.IncomingText.Text.Contains("alice: check") AndAlso mine.IncomingText.Text.Contains("alice: check")))
                   ' IndexOf finds the message body, because "alice: " comes before it. The 5
                   ' selected characters are "check", and their font and colour show what crossed
                   ' the room.
                   theirs.IncomingText.Select(theirs.IncomingText.Text.IndexOf("check"), 5)
                   Assert.Equal(FontStyle.Bold Or FontStyle.Italic, theirs.IncomingText.SelectionFont.Style)
                   Assert.Equal("FF0000", AppState._ReturnColorCode(theirs.IncomingText.SelectionColor))
                   Assert.Equal(String.Empty, mine.SendTextBox.Text)
                   ' What goes to the room is well formed: colours in their attributes, each style tag closed.
                   Ui.Field(Of System.Windows.Forms.Timer)(theirs.Session, "_timer").Stop()
                   Ui.CallMember(mine, "UnderlineLabel_Click", Nothing, EventArgs.Empty)
                   mine.SendTextBox.Text = "again"
                   Ui.CallMember(mine, "c_SendICBM_Click", Nothing, EventArgs.Empty)
                   ' With bob's session timer stopped, frames stay on its link for the test to
                   ' read itself. Each poll appends what it read, so frames from earlier polls are
                   ' kept while waiting for "again".
                   Dim link As FlapStream = Ui.Field(Of FlapStream)(theirs.Session, "_link")
                   Dim frames As New List(Of String)
                   Assert.True(Ui.WaitFor(Function()
                                              frames.AddRange(link.Read().Select(Function(f) f.Value))
                                              Return frames.Any(Function(f) f.Contains("again"))
                                          End Function))
                   Assert.Contains("<SUP><FONT COLOR=""FF0000"" BACK=""000000"" SIZE=""3""><B><I><U>again</U></I></B></FONT></SUP>", frames.First(Function(f) f.Contains("again")))

                   mine.ParticipantList.SelectedItem = "bob"
                   ' Two calls with bob selected still leave one conversation window, which is
                   ' found in _openChats by his name.
                   Ui.CallMember(mine, "sendicbm", Nothing, EventArgs.Empty)
                   Ui.CallMember(mine, "sendicbm", Nothing, EventArgs.Empty)
                   Assert.True(AppState.MessagingWindow._openChats.Contains("bob"))
                   Assert.Equal(1, Application.OpenForms.OfType(Of ConversationWindow)().Count())
                   CType(AppState.MessagingWindow._openChats("bob"), ConversationWindow).Close()

                   theirs.Close()
                   Assert.True(Ui.WaitFor(Function() Not mine.ParticipantList.Items.Contains("bob")))
                   mine.Close()
                   bob.Close()
                   Ui.SignOff()
               End Sub)
    End Sub

    <Fact>
    Public Sub InvitationWindowAcceptJoinsDeclineCloses()
        Ui.Run(Sub()
                   Ui.SignOnAndWait("carol", "carol123")
                   Dim declined As New MessageWindow()
                   ' The fourth argument is the room name: the label mentions it, and accepting
                   ' opens "Chat with: go".
                   declined.SetInvitation("bob", "come", 0, "go")
                   declined.Show()
                   Assert.Contains("go", declined.InfoLabel.Text)
                   declined.DeclineButton.PerformClick()
                   Assert.True(declined.IsDisposed)
                   Dim accepted As New MessageWindow()
                   accepted.SetInvitation("bob", "come", 0, "go")
                   accepted.Show()
                   accepted.AcceptInvitationButton.PerformClick()
                   Assert.True(Ui.WaitFor(Function() RoomWindow() IsNot Nothing AndAlso RoomWindow().Text = "Chat with: go"))
                   Assert.True(Ui.WaitFor(Function() RoomWindow().ParticipantList.Items.Contains("carol")))
                   RoomWindow().Close()
                   Ui.SignOff()
               End Sub)
    End Sub
End Class
