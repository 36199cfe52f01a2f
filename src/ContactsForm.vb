Public Class ContactsForm

    Private Sub Init(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        LoadContacts()
    End Sub

    Public Sub LoadContacts()
        T_ContactsList.Nodes.Clear()
        Dim mR As ServerDirectory.ServerEntry

        For Each mR In AppState.ContactData.Entries.ToArray
            ' Groups with Sequence -1 get no node, and neither do their buddies.
            If mR.Kind = ServerDirectory.ContactKind.Group And Not mR.Sequence = -1 Then

                'Create a Node for the Group.
                Dim Group As New TreeNode(mR.Address)
                Group.ImageIndex = 0
                Group.SelectedImageIndex = 0
                Group.NodeFont = New Font("Arial", 8, FontStyle.Bold)
                ' Delete handler reads this Tag by position after splitting on ";", so keep the
                ' field order.
                Group.Tag = "Group;" & mR.Sequence & ";" & mR.Address
                Group.Text = Group.Text

                'Go through arraylist for buddies in group.
                Dim mS As ServerDirectory.ServerEntry

                For Each mS In AppState.ContactData.Entries.ToArray

                    ' A buddy is placed under the group whose Sequence it shares; a buddy matching
                    ' no shown group is not displayed.
                    If mS.Sequence = mR.Sequence And mS.Kind = ServerDirectory.ContactKind.Buddy Then
                        Dim Buddy As New TreeNode(mS.Address)
                        Buddy.NodeFont = New Font("Arial", 8, FontStyle.Regular)
                        ' Delete reads field 1 as Id and field 2 as Sequence; the address goes
                        ' last.
                        Buddy.Tag = "Buddy;" & mS.Id & ";" & mS.Sequence & ";" & mS.Address
                        Buddy.ImageIndex = 1
                        Buddy.SelectedImageIndex = 1
                        Group.Nodes.Add(Buddy)
                    End If
                Next

                'Add the Group Node to the TreeList
                T_ContactsList.Nodes.Add(Group)
            End If
        Next

        ' Plus/minus buttons are hidden, so every group is shown expanded.
        T_ContactsList.ExpandAll()

    End Sub

    Private Sub c_objDelete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles c_objDelete.Click
        If T_ContactsList.SelectedNode IsNot Nothing Then
            Dim mR As System.Windows.Forms.TreeNode = T_ContactsList.SelectedNode
            Dim mS() As String = Split(CStr(mR.Tag), ";")
            ' A node with no Tag splits to a single empty field and is ignored.
            If mS.Length > 1 Then
                If mS(0) = "Group" Then
                    AppState.Connection.ContactGroups.SendContactChange(mS(2), CInt(mS(1)), 0, 1)
                    T_ContactsList.SelectedNode.Remove()
                End If

                If mS(0) = "Buddy" Then
                    AppState.Connection.ContactGroups.SendContactChange(mS(3), CInt(mS(2)), CInt(mS(1)), 0)
                    T_ContactsList.SelectedNode.Remove()
                End If
            End If
        End If
    End Sub

    Private Sub c_objAdd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles c_buddyAdd.Click
        Dim p_Buddy As New AddBuddyForm
        p_Buddy.Show()
    End Sub

    Private Sub c_groupAdd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles c_groupAdd.Click
        Dim mS As String = InputBox("Enter a name for your new Group.", "Phoenix", String.Empty)

        ' Cancel also returns an empty string, so it exits here too.
        If mS = String.Empty Then
            Exit Sub
        End If

        Dim mC As ServerDirectory.ServerEntry
        For Each mC In AppState.ContactData.Entries.ToArray
            If mC.Kind = ServerDirectory.ContactKind.Group Then
                ' The new name must not exactly match any existing group's Address.
                If mC.Address = mS Then
                    MsgBox("Duplicate groups with the same name are not allowed.")
                    Exit Sub
                End If
            End If
        Next

        AppState.Connection.ContactGroups.SendContactChange(mS)
        LoadContacts()
    End Sub

    Private Sub c_returntoCL_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles c_returntoCL.Click
        Me.Close()
    End Sub
End Class
