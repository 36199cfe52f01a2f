''' <summary>
''' Checks the contacts editor against the list the server stores: adding and deleting buddies and
''' groups, rejecting a duplicate group name, and keeping every change across a sign-off and
''' sign-on. OpenContacts opens the editor through the buddy list's button and returns the instance
''' that the buddy list holds. ContactsText flattens the editor's tree so that one string comparison
''' checks both order and nesting. Delete selects a node by its caption and runs the delete handler.
''' Ui.TreeText gives the matching string for the main list, where offline buddies sit in a group of
''' their own.
''' </summary>
Public Class ContactTests
    ''' <summary>
    ''' This resource string is compared as the caption of the last group in the main list.
    ''' </summary>
    Private Shared ReadOnly Offline As String = ResourceStrings.GetString(-1846902814)

    Private Shared Function OpenContacts() As ContactsForm
        Ui.CallMember(AppState.MessagingWindow, "SetupButton_Click", Nothing, EventArgs.Empty)
        Return AppState.MessagingWindow._contactsForm
    End Function

    Private Shared Function ContactsText(ByVal form As ContactsForm) As String
        ' For example, a group Buddies holding alice and carol gives "Buddies:alice,carol". An
        ' empty group ends in a bare colon, and groups are joined by " | ".
        Return String.Join(" | ", form.T_ContactsList.Nodes.Cast(Of TreeNode)().Select(Function(g) g.Text & ":" & String.Join(",", g.Nodes.Cast(Of TreeNode)().Select(Function(b) b.Text))))
    End Function

    Private Shared Sub Delete(ByVal form As ContactsForm, ByVal text As String)
        ' Each group's buddies are searched before the group itself, so a buddy with a group's
        ' name is picked first. First throws when no node has the text.
        form.T_ContactsList.SelectedNode = form.T_ContactsList.Nodes.Cast(Of TreeNode)().SelectMany(Function(g) g.Nodes.Cast(Of TreeNode)().Concat({g})).First(Function(n) n.Text = text)
        Ui.CallMember(form, "c_objDelete_Click", Nothing, EventArgs.Empty)
    End Sub

    <Fact>
    Public Sub AddBuddyAndGroupThenDeleteBothAndTheyStayAsChanged()
        Ui.Run(Sub()
                   Ui.SignOnAndWait("bob", "bob123")
                   Dim contacts As ContactsForm = OpenContacts()
                   Assert.Equal("Buddies:alice,carol", ContactsText(contacts))
                   Ui.CallMember(contacts, "c_buddyAdd_Click", Nothing, EventArgs.Empty)
                   Dim add As AddBuddyForm = Ui.OpenForm(Of AddBuddyForm)()
                   add.NameBox.Text = "dave"
                   add.AddButton.PerformClick()
                   Assert.Equal("Buddies:alice,carol,dave", ContactsText(contacts))
                   Assert.Equal("Buddies: | " & Offline & ":alice,carol,dave", Ui.TreeText())
                   ' InputAnswers holds the text that the next input prompt returns, so the answer
                   ' must be queued before the click that asks for it.
                   Ui.InputAnswers.Enqueue("Chess")
                   Ui.CallMember(contacts, "c_groupAdd_Click", Nothing, EventArgs.Empty)
                   Assert.Equal("Buddies:alice,carol,dave | Chess:", ContactsText(contacts))
                   Ui.SignOff()
                   Ui.SignOnAndWait("bob", "bob123")
                   Assert.Equal("Buddies: | Chess: | " & Offline & ":alice,carol,dave", Ui.TreeText())
                   contacts = OpenContacts()
                   Delete(contacts, "carol")
                   Delete(contacts, "Chess")
                   Assert.Equal("Buddies:alice,dave", ContactsText(contacts))
                   Assert.Equal("Buddies: | " & Offline & ":alice,dave", Ui.TreeText())
                   Ui.SignOff()
                   Ui.SignOnAndWait("bob", "bob123")
                   Assert.Equal("Buddies: | " & Offline & ":alice,dave", Ui.TreeText())
                   Ui.SignOff()
               End Sub)
    End Sub

    <Fact>
    Public Sub GroupNameRulesAndReturn()
        Ui.Run(Sub()
                   Ui.SignOnAndWait("carol", "carol123")
                   Dim contacts As ContactsForm = OpenContacts()
                   ' No answer is queued for this first click, and the final count of two groups
                   ' shows that it adds nothing.
                   Ui.CallMember(contacts, "c_groupAdd_Click", Nothing, EventArgs.Empty)
                   Ui.InputAnswers.Enqueue("Family")
                   Ui.CallMember(contacts, "c_groupAdd_Click", Nothing, EventArgs.Empty)
                   Assert.EndsWith("Duplicate groups with the same name are not allowed.", Ui.NextDialog())
                   Assert.Equal("Friends:alice | Family:bob", ContactsText(contacts))
                   Assert.Equal(2, AppState.ContactData.Entries.Where(Function(e) e.Kind = ServerDirectory.ContactKind.Group).Count())
                   Ui.CallMember(contacts, "c_returntoCL_Click", Nothing, EventArgs.Empty)
                   Assert.True(contacts.IsDisposed)
                   ' A change sent straight through the connection, not the editor, shows up as
                   ' the empty group Work in a newly opened editor. Deleting it leaves carol's
                   ' list as SignOnTests expects it: Friends and Family.
                   AppState.Connection.ContactGroups.SendContactChange("Work")
                   Assert.Equal("Friends:alice | Family:bob | Work:", ContactsText(OpenContacts()))
                   Delete(AppState.MessagingWindow._contactsForm, "Work")
                   Ui.SignOff()
               End Sub)
    End Sub
End Class
