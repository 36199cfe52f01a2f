''' <summary>
''' The server-stored contact list of this sign-on: its groups and buddies.
''' </summary>
Public Class ServerDirectory

    Public Enum ContactKind
        Buddy = 0
        Group = 1
    End Enum

    Public Class ServerEntry
        Public Kind As ContactKind
        ''' <summary>The group id.</summary>
        Public GroupId As Integer
        ''' <summary>The name.</summary>
        Public Address As String
        ''' <summary>The item id.</summary>
        Public Id As Integer
    End Class

    Public ReadOnly Entries As New List(Of ServerEntry)

    ''' <summary>True when the name is a buddy of the list.</summary>
    Public Function IsBuddy(ByVal name As String) As Boolean
        Return Entries.Exists(Function(e) e.Kind = ContactKind.Buddy AndAlso e.Address = name)
    End Function

    Public Function IsNullOrEmpty(ByVal s As String) As Boolean
        Return String.IsNullOrEmpty(s)
    End Function

    ''' <summary>
    ''' Reads the list reply (family 0x13, 0x06): a version byte, an item count, and per item its
    ''' name, group id, item id, type and TLV block. The root group (id 0) and other item types are
    ''' left out.
    ''' </summary>
    Public Sub Parse(ByVal body As String)
        Entries.Clear()
        Dim r As New PacketReader
        r.Load(body)
        r.ReadByte(False)
        Dim count As Integer = r.ReadWord(False)
        For i As Integer = 1 To count
            Dim e As New ServerEntry
            e.Address = r.ReadString(r.ReadWord(False), False)
            e.GroupId = r.ReadWord(False)
            e.Id = r.ReadWord(False)
            Dim type As Integer = r.ReadWord(False)
            r.Skip(r.ReadWord(False))
            e.Kind = CType(type, ContactKind)
            If (type = ContactKind.Buddy OrElse type = ContactKind.Group) AndAlso e.GroupId <> 0 Then Entries.Add(e)
        Next
    End Sub
End Class
