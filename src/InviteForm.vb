Public Class InviteForm
    Private Sub SendInviteButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SendInviteButton.Click
        ' Copied to AppState before Close so the values outlive this dialog.
        AppState.InvitePending = True
        AppState.InviteRoom = Me.ChatRoomNameBox.Text
        AppState.InviteMessage = Me.InviteMessageBox.Text
        AppState.InviteScreenNames = Me.SnListBox.Text
        AppState.Connection.Rooms.JoinRoom(Me.ChatRoomNameBox.Text, ResourceStrings.GetString(-1846906975))
        Me.Close()
    End Sub

    Private Sub InviteForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Default room name is a fixed prefix plus AppState._GetRandomIntBetween(10, 100000), editable by the user.
        Me.ChatRoomNameBox.Text = ResourceStrings.GetString(-1846908603) & CStr(AppState._GetRandomIntBetween(10, 100000))
    End Sub

    Private Sub CancelButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CancelButton.Click
        Me.Close()
    End Sub

    Public Function GetSnListBox() As TextBox
        Return SnListBox
    End Function

End Class
