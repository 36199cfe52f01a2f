''' <summary>
''' Runs the client through an away message's whole life against the server. It writes one in the
''' prompt and checks that it lands in the away menu and is still there after a sign-off and a
''' reload of the away file. It then sets the message and checks, through a second raw connection,
''' that a user-info query returns its text and that the returned action clears it. A new away
''' window must appear on the next use, as the returned one is disposed.
''' </summary>
Public Class AwayTests
    Private Shared Function AwayItems() As String()
        ' Returns the texts of the away menu items after its first two.
        Return AppState.MessagingWindow.AwayContextMenu.Items.Cast(Of ToolStripItem)().Skip(2).Select(Function(i) i.Text).ToArray()
    End Function

    ''' <summary>
    ''' Sends a family 2, subtype 5 query naming the user and waits for the family 2, subtype 6
    ''' reply. After the reply's user info block, TLV 4 holds the away text, which is empty when
    ''' none is set.
    ''' </summary>
    Private Shared Function AwayOf(ByVal asker As RawClient, ByVal name As String) As String
        Dim w As New PacketWriter(2, 5)
        w.AddWord(1)
        w.AddByte(CByte(name.Length))
        w.AddString(name)
        asker.Send(w)
        Dim r As New PacketReader
        r.Load(asker.WaitSnac(2, 6))
        FlapStream.ReadUserInfo(r)
        Return FlapStream.ReadTlvs(r)(4)
    End Function

    <Fact>
    Public Sub WriteGoAwayComeBack()
        Ui.Run(Sub()
                   Ui.SignOnAndWait("alice", "alice123")
                   Ui.CallMember(AppState.MessagingWindow, "AwayMsgButton_Click", Nothing, New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0))
                   Assert.True(AppState.MessagingWindow.AwayContextMenu.Visible)
                   AppState.MessagingWindow.AwayContextMenu.Close()
                   Ui.CallMember(AppState.MessagingWindow, "menuAwayMessageClick", Nothing, EventArgs.Empty)
                   Dim prompt As ExitPromptForm = Ui.OpenForm(Of ExitPromptForm)()
                   prompt.NameBox.Text = "lunch"
                   prompt.MessageTextBox.Text = "Out to lunch"
                   prompt.SaveButton.PerformClick()
                   Assert.Equal({"lunch"}, AwayItems())
                   Ui.SignOff()
                   AppState.AwayMessages = New AwayMessages(Path.Combine(Ui.DataFolder, "away.txt"))
                   Ui.SignOnAndWait("alice", "alice123")
                   Assert.Equal({"lunch"}, AwayItems())
                   Dim bob As New RawClient("bob", "bob123")
                   AppState.MessagingWindow.AwayContextMenu.Items(2).PerformClick()
                   Dim away As AwayMessageForm = AppState.AwayMessageWindow
                   Assert.True(away.Visible)
                   Assert.Equal("lunch", away.Text)
                   Assert.Equal("Out to lunch", away.GetAwayMsgTextBox().Text)
                   Assert.True(Ui.WaitFor(Function() AwayOf(bob, "alice") = "Out to lunch"))
                   Ui.CallMember(away, "c_i_returned_Click", Nothing, EventArgs.Empty)
                   Assert.True(away.IsDisposed)
                   Assert.True(Ui.WaitFor(Function() AwayOf(bob, "alice") = String.Empty))
                   AppState.MessagingWindow.AwayContextMenu.Items(2).PerformClick()
                   Assert.NotSame(away, AppState.AwayMessageWindow)
                   Assert.True(AppState.AwayMessageWindow.Visible)
                   Ui.CallMember(AppState.AwayMessageWindow, "c_i_returned_Click", Nothing, EventArgs.Empty)
                   bob.Close()
                   Ui.SignOff()
               End Sub)
    End Sub
End Class
