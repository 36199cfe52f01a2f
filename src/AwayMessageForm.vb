Public NotInheritable Class AwayMessageForm

    Private Sub l_Link_Clicked(sender As Object, e As EventArgs) Handles Label2.Click

    End Sub

    Private Sub c_i_returned_Click(sender As Object, e As EventArgs) Handles c_i_returned.Click
        AppState.ig.gn.ko(AppState.ActionKind.Available, PasswordEncoder.dc(ResourceStrings.zo(-1846903888)))
        Me.Close()
    End Sub
End Class
