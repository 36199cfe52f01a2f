''' <summary>
''' Signs a user in by collecting a screen name and password, saving them to user preferences and
''' passing the encoded password to the connection. On load, the form fills its labels from system
''' messages and restores the saved screen name, the password placeholder and both checkbox states.
''' Clicking the sign-on button runs loginevent, and so does each activation while auto sign-on is
''' set. loginevent shows the progress window in this form's place, resets the session, hides this
''' form, and saves preferences before calling SignOn. Clicking the password box clears it, which
''' removes the placeholder so newly typed text gets encoded.
''' </summary>
Public NotInheritable Class LoginForm

    Private READ_XML As Bootstrapper

    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub c_signon_Click(ByVal sender As Object, ByVal e As EventArgs) Handles c_signon.Click
        loginevent()

    End Sub

    'Loginevent işlemlerini başlatır
    Private Sub loginevent()
        AppState.ProgressWindow.ScreenNameLabel.Text = b_screennames.Text
        ' Copying Left and Top opens the progress window exactly where the login form sat, so it
        ' appears to replace it.
        AppState.ProgressWindow.Left = Left
        AppState.ProgressWindow.Top = Top

        AppState.ProgressWindow.Show()
        AppState.MessagingWindow.Text = (b_screennames.Text + " durumunu seçin")
        AppState.ScreenName = b_screennames.Text
        AppState.SessionReset.Run()
        ' Hiding rather than closing matters because disposing this form ends the application.
        Me.Visible = False
        Dim encoded As String
        ' When the box still holds the saved-password text GetMessage(6), the saved value Password is reused; any other
        ' text is encoded with Roast and replaces Password.
        If t_passw.Text = AppState.SystemMessages.GetMessage(6) Then
            encoded = AppState.UserPreferences.Password
        Else
            encoded = PasswordEncoder.Roast(t_passw.Text)
            AppState.UserPreferences.Password = encoded
        End If
        If AppState.UserPreferences.ScreenName <> b_screennames.Text Then
            AppState.UserPreferences.ScreenName = b_screennames.Text
        End If

        ' Runs after Password and ScreenName are updated, so it sees both new values.
        AppState.UserPreferences.Save()

        ' SignOn always receives the encoded value, never the typed text.
        AppState.Connection.SignOn(b_screennames.Text, encoded)
    End Sub
    Private Sub t_passw_KeyUp(ByVal sender As Object, ByVal e As KeyEventArgs) Handles t_passw.KeyUp
        ' Masking starts only once something is typed, so an empty box shows its text unmasked.
        If t_passw.Text.Length > 0 Then
            t_passw.PasswordChar = "*"c


            Return
        End If

        ' NullChar switches masking off when the box becomes empty.
        t_passw.PasswordChar = ControlChars.NullChar
    End Sub
    Private Sub t_passw_MouseClick(ByVal sender As Object, ByVal e As MouseEventArgs) Handles t_passw.MouseClick
        ' Emptying the box on click removes the placeholder, so the next sign-in encodes new text
        ' instead of reusing the stored value.
        t_passw.Text = [String].Empty
    End Sub
    Private Sub c_setup_Click(ByVal sender As Object, ByVal e As EventArgs) Handles c_setup.Click
        ' A closed form is disposed and cannot be shown again, so a fresh SettingsForm replaces it
        ' in that case.
        If Not AppState.SettingsWindow.IsDisposed Then
            AppState.SettingsWindow.Show()
            Return

        End If

        AppState.SettingsWindow = New SettingsForm()
        AppState.SettingsWindow.Show()
    End Sub
    Private Sub t_passw_Click(ByVal sender As Object, ByVal e As EventArgs) Handles t_passw.Click
        t_passw.Clear()
    End Sub
    Private Sub LoginForm_Activated(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Activated
        ' Activated fires on every activation, so with AutoSignOn set, sign-in starts without a click.
        If AppState.UserPreferences.AutoSignOn Then
            loginevent()
        End If

    End Sub
    ''' <summary>
    ''' End stops the whole process, so disposing this form shuts the program down.
    ''' </summary>
    Private Sub LoginForm_Disposed(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Disposed
        End


    End Sub
    Private Sub LoginForm_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load
        Text = AppState.SystemMessages.GetMessage(0)
        l_screenurl.Text = AppState.SystemMessages.GetMessage(1)
        label1.Text = AppState.SystemMessages.GetMessage(2)
        l_forgotpwurl.Text = AppState.SystemMessages.GetMessage(3)
        SavePasswordCheck.Text = AppState.SystemMessages.GetMessage(4)
        AutoLoginCheck.Text = AppState.SystemMessages.GetMessage(5)
        ' The placeholder goes in only when a password is stored; loginevent compares against this
        ' same text to decide whether to reuse it.
        If AppState.UserPreferences.Password <> [String].Empty Then
            t_passw.Text = AppState.SystemMessages.GetMessage(6)
        End If
        If AppState.UserPreferences.ScreenName <> [String].Empty Then
            b_screennames.Text = AppState.UserPreferences.ScreenName
        End If
        SavePasswordCheck.Checked = AppState.UserPreferences.SavePassword
        AutoLoginCheck.Checked = AppState.UserPreferences.AutoSignOn
        l_verx.Text = "Model Versiyon: " + Application.ProductVersion

        ' The Bootstrapper is kept in a field after loading so it stays reachable for the form's
        ' lifetime.
        READ_XML = New Bootstrapper()
        READ_XML.LoadTicker()

    End Sub
    Private Sub l_screenurl_Click(ByVal sender As Object, ByVal e As EventArgs) Handles l_screenurl.Click
        Process.Start(ResourceStrings.GetString(-1846911233), "1")
    End Sub
    Private Sub AutoLoginCheck_Click(ByVal sender As Object, ByVal e As EventArgs) Handles AutoLoginCheck.Click
        ' By the time Click fires, the checkbox has already toggled, so the new state is what gets
        ' stored.
        AppState.UserPreferences.SetAutoSignOn(AutoLoginCheck.Checked)


    End Sub
    Private Sub SavePasswordCheck_Click(ByVal sender As Object, ByVal e As EventArgs) Handles SavePasswordCheck.Click
        AppState.UserPreferences.SetSavePassword(SavePasswordCheck.Checked)

    End Sub
End Class
