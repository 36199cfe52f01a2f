''' <summary>
''' Runs sign-on end to end. It covers the progress window giving way to the buddy list, a wrong
''' password, being signed off when the same name signs on elsewhere, and buddies moving between
''' groups as they come and go. It also covers remembered group and window state, a saved password
''' and automatic sign-on. Ui.SignOn is used where the windows shown during sign-on are checked. The
''' tree is compared through Ui.TreeText, with groups joined by " | ".
''' </summary>
Public Class SignOnTests
    Private Shared ReadOnly Offline As String = ResourceStrings.GetString(-1846902814)

    <Fact>
    Public Sub SignOnShowsTheListWithOnlineAndOfflineBuddies()
        Ui.Run(Sub()
                   Dim bob As New RawClient("bob", "bob123")
                   Ui.SignOn("alice", "alice123")
                   Assert.True(AppState.ProgressWindow.Visible)
                   Assert.True(Ui.WaitFor(Function() AppState.MessagingWindow.Visible))
                   Assert.False(AppState.ProgressWindow.Visible)
                   ' Online bob appears under Buddies, Co-Workers is empty, and carol and dave sit
                   ' in the offline group.
                   Assert.True(Ui.WaitFor(Function() Ui.TreeText() = "Buddies:bob | Co-Workers: | " & Offline & ":carol,dave"))
                   bob.Close()
                   Ui.SignOff()
                   Assert.True(AppState.ConnectionWindow.Visible)
               End Sub)
    End Sub

    <Fact>
    Public Sub WrongPasswordShowsInfoAndOkBringsBackTheLogin()
        Ui.Run(Sub()
                   Ui.SignOn("alice", "wrong")
                   Dim info As InfoForm = Nothing
                   Assert.True(Ui.WaitFor(Function()
                                              info = Ui.OpenForm(Of InfoForm)()
                                              Return info IsNot Nothing AndAlso info.Visible
                                          End Function))
                   Assert.Equal("Incorrect screen name or password.", info._messageLabel.Text)
                   Assert.False(AppState.ProgressWindow.Visible)
                   ' OK hides the info window and brings back the login, and a correct sign-on
                   ' then still succeeds.
                   Ui.CallMember(info, "sp_ok_Click", Nothing, EventArgs.Empty)
                   Assert.True(AppState.ConnectionWindow.Visible)
                   Assert.False(info.Visible)
                   Ui.SignOnAndWait("alice", "alice123")
                   Ui.SignOff()
               End Sub)
    End Sub

    <Fact>
    Public Sub LostConnectionShowsInfo()
        Ui.Run(Sub()
                   Ui.SignOnAndWait("dave", "dave123")
                   ' A second client signing on as dave ends the app's session, which shows
                   ' "Connection lost" and hides the buddy list.
                   Dim other As New RawClient("dave", "dave123")
                   Assert.True(Ui.WaitFor(Function() Ui.OpenForm(Of InfoForm)() IsNot Nothing AndAlso Ui.OpenForm(Of InfoForm)().Visible AndAlso Ui.OpenForm(Of InfoForm)()._titleLabel.Text = "Connection lost"))
                   Assert.False(AppState.MessagingWindow.Visible)
                   Ui.CallMember(Ui.OpenForm(Of InfoForm)(), "sp_ok_Click", Nothing, EventArgs.Empty)
                   other.Close()
               End Sub)
    End Sub

    <Fact>
    Public Sub BuddyArrivalAndDepartureMoveTheBuddy()
        Ui.Run(Sub()
                   Ui.SignOnAndWait("alice", "alice123")
                   Dim carol As New RawClient("carol", "carol123")
                   ' Carol's arrival moves her out of the offline group, and her departure puts
                   ' her back in name order.
                   Assert.True(Ui.WaitFor(Function() Ui.TreeText() = "Buddies:carol | Co-Workers: | " & Offline & ":bob,dave"))
                   carol.Close()
                   Assert.True(Ui.WaitFor(Function() Ui.TreeText() = "Buddies: | Co-Workers: | " & Offline & ":bob,carol,dave"))
                   Ui.SignOff()
               End Sub)
    End Sub

    <Fact>
    Public Sub OfflineGroupStaysCollapsedAndTheWindowComesBackWhereItWas()
        Ui.Run(Sub()
                   Ui.SignOnAndWait("bob", "bob123")
                   ' The last group is the offline one, and its collapsed state must survive
                   ' signing off and on.
                   AppState.MessagingWindow.ContactsTree.Nodes.Cast(Of TreeNode)().Last().Collapse()
                   Ui.SignOff()
                   Ui.SignOnAndWait("bob", "bob123")
                   Dim offlineNode As TreeNode = AppState.MessagingWindow.ContactsTree.Nodes.Cast(Of TreeNode)().Last()
                   Assert.Equal(Offline, offlineNode.Text)
                   Assert.False(offlineNode.IsExpanded)
                   offlineNode.Expand()
                   Ui.SignOff()
                   AppState.UserPreferences.SaveWindowPosition(140, 90)
                   ' The position is saved, and the preferences are then read again from the data
                   ' folder, so the new BuddyListForm takes its location from the file.
                   AppState.UserPreferences = New UserPreferences(Path.Combine(Ui.DataFolder, "preferences.txt"))
                   Dim restarted As New BuddyListForm()
                   restarted.Show()
                   Assert.Equal(New Point(140, 90), restarted.Location)
                   restarted.Hide()
               End Sub)
    End Sub

    <Fact>
    Public Sub SavedPasswordSignsOnWithoutRetypingAndAutoSignOnSignsOn()
        Ui.Run(Sub()
                   AppState.UserPreferences.SetSavePassword(True)
                   Ui.SignOnAndWait("carol", "carol123")
                   Ui.SignOff()
                   AppState.UserPreferences = New UserPreferences(Path.Combine(Ui.DataFolder, "preferences.txt"))
                   Dim login As New LoginForm()
                   login.Show()
                   ' With a saved password, the password box shows system message 6 rather than
                   ' the password, and signing on still succeeds.
                   Assert.Equal(AppState.SystemMessages.GetMessage(6), Ui.Field(Of TextBox)(login, "t_passw").Text)
                   Ui.CallMember(login, "c_signon_Click", login, EventArgs.Empty)
                   Assert.True(Ui.WaitFor(Function() AppState.MessagingWindow.Visible))
                   Assert.Equal("Friends: | Family: | " & Offline & ":alice,bob", Ui.TreeText())
                   Ui.SignOff()
                   AppState.UserPreferences.SetSavePassword(False)
                   AppState.UserPreferences.SetAutoSignOn(True)
                   ' Activation signs on by itself while auto sign-on is set. The flag is cleared
                   ' straight away so that later activations do not.
                   Ui.CallMember(login, "LoginForm_Activated", login, EventArgs.Empty)
                   AppState.UserPreferences.SetAutoSignOn(False)
                   Assert.True(Ui.WaitFor(Function() AppState.MessagingWindow.Visible))
                   Ui.SignOff()
               End Sub)
    End Sub
End Class
