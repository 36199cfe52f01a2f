''' <summary>
''' Shows the entries in AppState.ContactData as a tree, with group nodes and their buddies nested
''' beneath. From here the user can delete a node, add a group or open the buddy-adding form.
''' LoadContacts rebuilds the tree when the form loads and after a group is added. Each node's Tag
''' stores a semicolon-joined record, and the delete handler splits it to get the arguments for
''' SendContactChange.
''' </summary>
Public Class ContactsForm

    Private Sub Init(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        LoadContacts()
    End Sub

    Public Sub LoadContacts()
        ' Clearing first makes each call rebuild the tree rather than append duplicate nodes.
        T_ContactsList.Nodes.Clear()
        Dim groupEntry As ServerDirectory.ServerEntry

        For Each groupEntry In AppState.ContactData.Entries.ToArray
            ' Groups with GroupId -1 get no node, and neither do their buddies.
            If groupEntry.Kind = ServerDirectory.ContactKind.Group And Not groupEntry.GroupId = -1 Then

                'Create a Node for the Group.
                Dim Group As New TreeNode(groupEntry.Address)
                Group.ImageIndex = 0
                Group.SelectedImageIndex = 0
                Group.NodeFont = New Font("Arial", 8, FontStyle.Bold)
                ' For a group with GroupId 3 and address Friends this gives "Group;3;Friends",
                ' which Delete reads as GroupId in field 1 and name in field 2.
                Group.Tag = "Group;" & groupEntry.GroupId & ";" & groupEntry.Address

                'Go through arraylist for buddies in group.
                Dim buddyEntry As ServerDirectory.ServerEntry

                ' For every shown group, all entries are scanned again, so work grows with groups
                ' times entries.
                For Each buddyEntry In AppState.ContactData.Entries.ToArray

                    ' A buddy is placed under the group whose GroupId it shares; a buddy matching
                    ' no shown group is not displayed.
                    If buddyEntry.GroupId = groupEntry.GroupId And buddyEntry.Kind = ServerDirectory.ContactKind.Buddy Then
                        Dim Buddy As New TreeNode(buddyEntry.Address)
                        Buddy.NodeFont = New Font("Arial", 8, FontStyle.Regular)
                        ' Delete reads field 1 as Id and field 2 as GroupId; the address goes
                        ' last.
                        Buddy.Tag = "Buddy;" & buddyEntry.Id & ";" & buddyEntry.GroupId & ";" & buddyEntry.Address
                        Buddy.ImageIndex = 1
                        Buddy.SelectedImageIndex = 1
                        Group.Nodes.Add(Buddy)
                    End If
                Next

                'Add the Group Node to the TreeList
                T_ContactsList.Nodes.Add(Group)
            End If
        Next

        ' Expanding every group keeps all buddies visible without user clicks.
        T_ContactsList.ExpandAll()

    End Sub

    Private Sub c_objDelete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles c_objDelete.Click
        If T_ContactsList.SelectedNode IsNot Nothing Then
            Dim node As System.Windows.Forms.TreeNode = T_ContactsList.SelectedNode
            Dim fields() As String = Split(CStr(node.Tag), ";")
            ' A Tag without a semicolon, including an empty or missing one, splits to a single
            ' field and the click does nothing.
            If fields.Length > 1 Then
                If fields(0) = "Group" Then
                    ' A group deletion passes 0 in the slot where a buddy deletion passes the
                    ' buddy Id.
                    AppState.Connection.ContactGroups.SendContactChange(fields(2), CInt(fields(1)), 0, ServerDirectory.ContactKind.Group)
                    T_ContactsList.SelectedNode.Remove()
                End If

                If fields(0) = "Buddy" Then
                    ' For example, Tag "Buddy;12;3;bob" sends ("bob", 3, 12, Buddy).
                    AppState.Connection.ContactGroups.SendContactChange(fields(3), CInt(fields(2)), CInt(fields(1)), ServerDirectory.ContactKind.Buddy)
                    T_ContactsList.SelectedNode.Remove()
                End If
            End If
        End If
    End Sub

    Private Sub c_buddyAdd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles c_buddyAdd.Click
        Dim p_Buddy As New AddBuddyForm
        ' The form is shown modelessly, so this tree is not reloaded when it closes.
        p_Buddy.Show()
    End Sub

    Private Sub c_groupAdd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles c_groupAdd.Click
        Dim groupName As String = InputBox("Enter a name for your new Group.", "Phoenix", String.Empty)

        ' InputBox returns an empty string on Cancel too, so cancelling and blank input both stop
        ' here.
        If groupName = String.Empty Then
            Exit Sub
        End If

        Dim entry As ServerDirectory.ServerEntry
        For Each entry In AppState.ContactData.Entries.ToArray
            If entry.Kind = ServerDirectory.ContactKind.Group Then
                ' Only existing group names are compared, so a buddy with the same address does
                ' not block the new group.
                If entry.Address = groupName Then
                    MsgBox("Duplicate groups with the same name are not allowed.")
                    Exit Sub
                End If
            End If
        Next

        AppState.Connection.ContactGroups.SendContactChange(groupName)
        LoadContacts()
    End Sub

    Private Sub c_returntoCL_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles c_returntoCL.Click
        Me.Close()
    End Sub
End Class
