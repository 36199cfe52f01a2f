Public Class SignOnTests
    <Fact>
    Public Sub SignOnShowsTheListWithOnlineAndOfflineBuddies()
        Ui.Run(Sub()
                   Ui.SignOn("alice", "alice123")
                   Assert.True(AppState.ij.Visible)
                   Assert.True(Ui.WaitFor(Function() AppState.MessagingWindow.Visible))
                   Assert.False(AppState.ij.Visible)
                   Assert.Equal("Buddies: | Co-Workers: | -1846902814:bob,carol,dave", Ui.TreeText())
               End Sub)
    End Sub
End Class
