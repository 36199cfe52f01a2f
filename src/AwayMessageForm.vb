''' <summary>
''' Lets the user leave the away state: the returned button sets the connection's presence to
''' available with a resource-derived message, then closes the form.
''' </summary>
Public NotInheritable Class AwayMessageForm

    Private Sub l_Link_Clicked(sender As Object, e As EventArgs) Handles Label2.Click

    End Sub

    Private Sub c_i_returned_Click(sender As Object, e As EventArgs) Handles c_i_returned.Click
        AppState.Connection.Status.SetPresence(AppState.ActionKind.Available, PasswordEncoder.FromHex(ResourceStrings.GetString(-1846903888)))
        Me.Close()
    End Sub

    Public Function GetAwayMsgTextBox() As TextBox
        Return t_awaymsg
    End Function

End Class
