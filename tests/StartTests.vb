''' <summary>
''' Checks the windows around sign-on. These are the login form's captions and prefilled values, the
''' settings form's save, OK and cancel paths, the buddy icon browse warning, settings page
''' switching, and that each form opens. Reloaded reads the preferences file from the data folder
''' afresh, so assertions see what reached disk rather than the in-memory object. Where a test
''' changes stored settings, it sets them back before it ends.
''' </summary>
Public Class StartTests
    Private Shared Function Reloaded() As UserPreferences
        Return New UserPreferences(Path.Combine(Ui.DataFolder, "preferences.txt"))
    End Function

    <Fact>
    Public Sub LoginWindowShowsCaptionsSavedNameVersionAndSavedPasswordText()
        Ui.Run(Sub()
                   AppState.UserPreferences.ScreenName = "bob"
                   AppState.UserPreferences.Password = PasswordEncoder.Roast("bob123")
                   AppState.UserPreferences.SetSavePassword(True)
                   ' The values are written through the shared preferences and then reloaded, so
                   ' LoginForm reads them from the file.
                   AppState.UserPreferences = Reloaded()
                   Dim login As New LoginForm()
                   login.Show()
                   Assert.Equal("Sign On", login.Text)
                   Assert.Equal("Save password", login.SavePasswordCheck.Text)
                   Assert.Equal("bob", Ui.Field(Of ComboBox)(login, "b_screennames").Text)
                   ' A saved password shows as system message 6, not as the password itself.
                   Assert.Equal(AppState.SystemMessages.GetMessage(6), Ui.Field(Of TextBox)(login, "t_passw").Text)
                   Assert.Contains(Application.ProductVersion, Ui.Field(Of Label)(login, "l_verx").Text)
                   login.Hide()
                   AppState.UserPreferences.SetSavePassword(False)
               End Sub)
    End Sub

    <Fact>
    Public Sub SettingsSaveOkAndCancel()
        Ui.Run(Sub()
                   Dim port As Integer = AppState.UserPreferences.Port
                   Dim s As New SettingsForm()
                   s.Show()
                   Dim host As TextBox = Ui.Field(Of TextBox)(s, "t_serverhost")
                   Dim portBox As TextBox = Ui.Field(Of TextBox)(s, "t_serverport")
                   Assert.Equal(CStr(port), portBox.Text)
                   host.Text = "example.test"
                   ' Saving "12ab" stores the port as 12, as the next assertion expects.
                   portBox.Text = "12ab"
                   Ui.CallMember(s, "c_Savesettings_Click", Nothing, EventArgs.Empty)
                   Assert.Equal("example.test", Reloaded().Host)
                   Assert.Equal(12, Reloaded().Port)
                   host.Text = "other.test"
                   ' Cancel disposes the form without writing "other.test".
                   Ui.CallMember(s, "c_cancelsettings_Click", Nothing, EventArgs.Empty)
                   Assert.True(s.IsDisposed)
                   Assert.Equal("example.test", Reloaded().Host)
                   s = New SettingsForm()
                   s.Show()
                   s.SavePasswordCheckBox.Checked = True
                   ' Checked is set first, because the handler reads the box when it runs.
                   Ui.CallMember(s, "SavePasswordCheckBox_Click", Nothing, EventArgs.Empty)
                   s.Close()
                   s = New SettingsForm()
                   s.Show()
                   ' A new form shows the saved port and the save-password state, and auto sign-on
                   ' stays off.
                   Assert.Equal("12", Ui.Field(Of TextBox)(s, "t_serverport").Text)
                   Assert.True(s.SavePasswordCheckBox.Checked)
                   Assert.False(s.AutoSignOnCheckBox.Checked)
                   s.SavePasswordCheckBox.Checked = False
                   Ui.CallMember(s, "SavePasswordCheckBox_Click", Nothing, EventArgs.Empty)
                   Ui.Field(Of TextBox)(s, "t_serverhost").Text = "127.0.0.1"
                   Ui.Field(Of TextBox)(s, "t_serverport").Text = CStr(port)
                   ' OK saves the restored host and port and closes the form.
                   Ui.CallMember(s, "c_saveok_Click", Nothing, EventArgs.Empty)
                   Assert.True(s.IsDisposed)
                   Assert.Equal(port, Reloaded().Port)
               End Sub)
    End Sub

    <Fact>
    Public Sub BrowseWarnsOnlyForAnImageOver14Pixels()
        Ui.Run(Sub()
                   Dim s As New SettingsForm()
                   s.Show()
                   ' No image files where the dialog opens: Mono's dialog can hang closing while it draws thumbnails.
                   s.IconFileDialog.InitialDirectory = Directory.CreateDirectory(Path.Combine(Ui.DataFolder, "empty")).FullName
                   ' A 14 by 14 and a 15 by 10 PNG are written with a .bin extension and each is
                   ' picked in turn. Only the wider one is over 14 pixels.
                   For Each size As Size In {New Size(14, 14), New Size(15, 10)}
                       Ui.FileAnswer = Path.Combine(Ui.DataFolder, size.Width & ".bin")
                       Directory.CreateDirectory(Ui.DataFolder)
                       Call New Bitmap(size.Width, size.Height).Save(Ui.FileAnswer, Imaging.ImageFormat.Png)
                       Ui.CallMember(s, "BrowseIconButton_Click", Nothing, EventArgs.Empty)
                   Next
                   ' Cancel loads nothing, not even the file picked before.
                   Ui.FileAnswer = Nothing
                   Ui.CallMember(s, "BrowseIconButton_Click", Nothing, EventArgs.Empty)
                   ' Exactly one dialog is expected, from the 15-pixel-wide image, and
                   ' Assert.Empty checks that nothing else is queued.
                   Assert.EndsWith(vbTab & ResourceStrings.GetString(-1846913892), Ui.NextDialog())
                   Assert.Empty(Ui.Dialogs)
                   s.Close()
               End Sub)
    End Sub

    <Fact>
    Public Sub SettingsPageListShowsEachPage()
        Ui.Run(Sub()
                   Dim s As New SettingsForm()
                   s.Show()
                   Dim list As ListBox = Ui.Field(Of ListBox)(s, "lb_SettingItems")
                   list.SelectedItem = ResourceStrings.GetString(-1846912645)
                   ' Selecting a page's entry shows its panel and hides the other one.
                   Assert.True(Ui.Field(Of Panel)(s, "BuddyIconsPanel").Visible)
                   Assert.False(Ui.Field(Of Panel)(s, "SignOnPanel").Visible)
                   list.SelectedItem = ResourceStrings.GetString(-1846912762)
                   Assert.True(Ui.Field(Of Panel)(s, "SignOnPanel").Visible)
                   Assert.False(Ui.Field(Of Panel)(s, "BuddyIconsPanel").Visible)
                   s.Close()
               End Sub)
    End Sub

    <Fact>
    Public Sub EveryWindowOpens()
        Ui.Run(Sub()
                   Dim buddyList As BuddyListForm = AppState.MessagingWindow
                   AppState.ConnectionWindow.Show()
                   buddyList.Show()
                   Assert.Equal(AppState.SystemMessages.GetMessage(7), Ui.Field(Of ToolStripMenuItem)(buddyList, "SystemMenu").Text)
                   Assert.Equal(AppState.SystemMessages.GetMessage(23), Ui.Field(Of ToolStripMenuItem)(buddyList, "SendGreetingMainItem").Text)
                   ' The ticker must contain "Welcome", and its offset must change over time.
                   Assert.Contains("Welcome", Ui.Field(Of ScrollingLabel)(buddyList, "RssTicker").TickerText)
                   Dim offset As Integer = Ui.Field(Of ScrollingLabel)(buddyList, "RssTicker").TickerOffset
                   Assert.True(Ui.WaitFor(Function() Ui.Field(Of ScrollingLabel)(buddyList, "RssTicker").TickerOffset <> offset))
                   buddyList.Hide()
                   Dim invite As New InviteForm()
                   invite.Show()
                   Assert.StartsWith(ResourceStrings.GetString(-1846908603), Ui.Field(Of TextBox)(invite, "ChatRoomNameBox").Text)
                   Dim chat As New ChatForm2()
                   chat.Show()
                   chat.Hide()
                   ' DoEvents processes pending messages so each form finishes showing before
                   ' Visible is checked. The invite form opened above is closed here as well.
                   For Each f As Form In New Form() {invite, New ContactsForm(), New AwayMessageForm(), New InfoForm(), New ConversationWindow(), New ChatWindow("x", "y"), New MessageWindow(), New ExitPromptForm(), New AddBuddyForm(), New SignOnWindow()}
                       f.Show()
                       Application.DoEvents()
                       Assert.True(f.Visible)
                       f.Close()
                   Next
               End Sub)
    End Sub
End Class
