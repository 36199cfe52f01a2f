Public Class InfoForm

    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Hides instead of closing, so this instance can be shown again.
    ''' </summary>
    Private Sub sp_ok_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        AppState.Connection.Disconnect()
        AppState.ConnectionWindow.Visible = True
        Me.Visible = False
    End Sub
End Class
