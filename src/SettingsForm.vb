''' <summary>
''' Edits the user's connection and sign-on preferences held in AppState.UserPreferences. Load
''' copies host, port and the two sign-on flags into the controls and builds the keyed panel
''' collection that the list box selection relies on. Save and Save-and-OK write host and port back
''' and persist them, and only the latter closes the form. The checkbox handlers write their flags
''' immediately, so Cancel does not undo them.
''' </summary>
Public NotInheritable Class SettingsForm

    Private PanelCollection As Collection

    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub t_serverhost_TextChanged(sender As System.Object, e As System.EventArgs) Handles t_serverhost.TextChanged

    End Sub

    Private Sub frmSettingsNew_Load(sender As System.Object, e As System.EventArgs) Handles Me.Load
        t_serverhost.Text = AppState.UserPreferences.Host
        t_serverport.Text = CStr(AppState.UserPreferences.Port)
        SavePasswordCheckBox.Checked = AppState.UserPreferences.SavePassword
        AutoSignOnCheckBox.Checked = AppState.UserPreferences.AutoSignOn

        'Initialize panels
        PanelCollection = New Collection
        ' Each key must equal a list box item's text for that panel to be shown, and Collection
        ' key lookups ignore case.
        PanelCollection.Add(SignOnPanel, ResourceStrings.GetString(-1846912762))
        PanelCollection.Add(BuddyIconsPanel, ResourceStrings.GetString(-1846912645))
        PanelCollection.Add(ImChatPanel, ResourceStrings.GetString(-1846912748))
    End Sub

    Private Sub c_cancelsettings_Click(sender As System.Object, e As System.EventArgs) Handles c_cancelsettings.Click
        Me.Close()
    End Sub

    Private Sub c_Savesettings_Click(sender As System.Object, e As System.EventArgs) Handles c_Savesettings.Click
        AppState.UserPreferences.Host = t_serverhost.Text
        ' Val reads only the leading number, so "5190x" gives 5190 and "" or "abc" gives 0, and
        ' CInt then rounds any fraction.
        AppState.UserPreferences.Port = CInt(Val(t_serverport.Text))
        AppState.UserPreferences.Save()
    End Sub

    Private Sub c_saveok_Click(sender As System.Object, e As System.EventArgs) Handles c_saveok.Click
        AppState.UserPreferences.Host = t_serverhost.Text
        AppState.UserPreferences.Port = CInt(Val(t_serverport.Text))
        ' The form closes only after Save returns, so an exception from Save leaves it open.
        AppState.UserPreferences.Save()
        Me.Close()
    End Sub

    Private Sub lb_SettingItems_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles lb_SettingItems.SelectedIndexChanged
        If Not (lb_SettingItems.SelectedItem Is Nothing) Then
            If Not lb_SettingItems.SelectedItem.ToString = String.Empty Then
                Dim p As Panel
                ' Every panel is hidden first so that at most one is visible, and an item with no
                ' matching key leaves them all hidden.
                For Each p In PanelCollection
                    p.Visible = False
                Next
                If PanelCollection.Contains(lb_SettingItems.SelectedItem.ToString) Then
                    Dim pout As Panel = PanelCollection(lb_SettingItems.SelectedItem.ToString)
                    pout.Visible = True
                End If
            End If
        End If
    End Sub

    Private Sub BrowseIconButton_Click(sender As Object, e As EventArgs) Handles BrowseIconButton.Click
        If Me.IconFileDialog.ShowDialog() = Windows.Forms.DialogResult.Cancel Then Exit Sub
        If Not IconFileDialog.FileName = String.Empty Then
            ' The image is loaded only to measure it and is disposed straight away, which releases
            ' the file lock that FromFile holds.
            Dim l As System.Drawing.Bitmap = CType(System.Drawing.Image.FromFile(Me.IconFileDialog.FileName), System.Drawing.Bitmap)
            ' Either side over 14 pixels warns, so 16x14 warns but 14x14 does not. The file is
            ' neither rejected nor stored here.
            If l.Width > 14 Or l.Height > 14 Then
                MsgBox(ResourceStrings.GetString(-1846913892))
            End If
            l.Dispose()
        End If
    End Sub

    Private Sub LogConversationsCheckBox_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles LogConversationsCheckBox.Click

    End Sub

    Private Sub SavePasswordCheckBox_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles SavePasswordCheckBox.Click
        ' This writes through at once, independent of the Save buttons.
        AppState.UserPreferences.SetSavePassword(Me.SavePasswordCheckBox.Checked)
    End Sub

    Private Sub AutoSignOnCheckBox_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles AutoSignOnCheckBox.Click
        AppState.UserPreferences.SetAutoSignOn(Me.AutoSignOnCheckBox.Checked)
    End Sub
End Class
