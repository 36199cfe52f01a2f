''' <summary>
''' One TCP connection that carries FLAP frames: 0x2A, channel, sequence, length, data.
''' </summary>
Public Class FlapStream
    Private ReadOnly _client As TcpClient
    Private _buffer As String = String.Empty
    Private _sequence As Integer

    Public Sub New(ByVal host As String, ByVal port As Integer)
        ' Connects in the constructor, so a refused or unreachable host raises SocketException
        ' here; Connection.Open catches it and reports a failed sign-on.
        _client = New TcpClient(host, port)
    End Sub

    ''' <summary>True once the other side has closed the connection.</summary>
    Public Property Closed As Boolean

    Public Sub Send(ByVal channel As Byte, ByVal data As String)
        ' The frame is '*' (0x2A), a channel byte, the sequence word, the length word and the
        ' data. For example, channel 2, sequence 5 and 12 data bytes give 2A 02 00 05 00 0C and
        ' then the data. The length counts characters, which match bytes because every character
        ' holds one byte.
        Dim frame As String = "*" & ChrW(channel) & PasswordEncoder.Word(_sequence) & PasswordEncoder.Word(data.Length) & data
        ' The sequence rises by one for each frame and wraps to 16 bits, so 0xFFFF is followed by
        ' 0.
        _sequence = (_sequence + 1) And &HFFFF
        ' Only the low byte of each character goes on the wire, so any character above 0xFF loses
        ' its high byte.
        Dim bytes As Byte() = frame.Select(Function(c) CByte(AscW(c) And &HFF)).ToArray()
        Try
            _client.GetStream().Write(bytes, 0, bytes.Length)
        Catch ex As IOException
            Closed = True
        End Try
    End Sub

    ''' <summary>The whole frames that have arrived, as channel and data.</summary>
    Public Function Read() As List(Of KeyValuePair(Of Integer, String))
        Dim frames As New List(Of KeyValuePair(Of Integer, String))
        Try
            ' A zero-timeout poll that reports the socket readable while no bytes are available
            ' means the peer has closed the connection.
            If _client.Client.Poll(0, SelectMode.SelectRead) AndAlso _client.Available = 0 Then Closed = True
            ' Drains everything that is already waiting, so that one call to Read gathers every
            ' byte received so far.
            While _client.Available > 0
                Dim bytes(_client.Available - 1) As Byte
                Dim n As Integer = _client.GetStream().Read(bytes, 0, bytes.Length)
                _buffer &= New String(bytes.Take(n).Select(Function(b) ChrW(b)).ToArray())
            End While
        Catch ex As Exception When TypeOf ex Is IOException OrElse TypeOf ex Is SocketException OrElse TypeOf ex Is ObjectDisposedException
            Closed = True
        End Try
        ' The loop takes whole frames off the front of the buffer. The length is the big-endian
        ' word in bytes 4 and 5. For example, header 2A 02 00 07 00 0A needs 16 characters. With
        ' only 12 present the loop stops, and those 12 wait for the next Read.
        While _buffer.Length >= 6
            Dim length As Integer = (AscW(_buffer(4)) << 8) Or AscW(_buffer(5))
            If _buffer.Length < 6 + length Then Exit While
            ' The channel comes from byte 1. The incoming sequence word in bytes 2 and 3 is never
            ' checked.
            frames.Add(New KeyValuePair(Of Integer, String)(AscW(_buffer(1)), _buffer.Substring(6, length)))
            ' Dropping the consumed frame puts the next header at index 0 for the next pass.
            _buffer = _buffer.Substring(6 + length)
        End While
        Return frames
    End Function

    Public Sub Close()
        _client.Close()
    End Sub

    ''' <summary>
    ''' Tlv writes the type word, the length word and then the data. For example, Tlv(1, "abc")
    ''' gives 00 01 00 03 followed by "abc".
    ''' </summary>
    Public Shared Function Tlv(ByVal type As Integer, ByVal data As String) As String
        Return PasswordEncoder.Word(type) & PasswordEncoder.Word(data.Length) & data
    End Function

    ''' <summary>Reads TLVs until the end of the data.</summary>
    Public Shared Function ReadTlvs(ByVal r As PacketReader) As Dictionary(Of Integer, String)
        Dim tlvs As New Dictionary(Of Integer, String)
        ' A repeated type keeps its last value. Reads past the end come back zero-padded from
        ' PacketReader, so cut-off data gives zeros instead of an exception.
        Do Until r.AtEnd()
            Dim type As Integer = r.ReadWord(False)
            tlvs(type) = r.ReadString(r.ReadWord(False), False)
        Loop
        Return tlvs
    End Function

    ''' <summary>Reads a user info block (name, warning, TLVs) and gives the name.</summary>
    Public Shared Function ReadUserInfo(ByVal r As PacketReader) As String
        ' The block is a length byte and the name, a warning word, a TLV count word, and then that
        ' many type and length pairs whose values are skipped. The reader is left just after the
        ' block, which lets the caller for reply 0x0206 read the TLVs that follow it.
        Dim name As String = r.ReadString(r.ReadByte(False), False)
        r.ReadWord(False)
        Dim count As Integer = r.ReadWord(False)
        For i As Integer = 1 To count
            r.ReadWord(False)
            r.Skip(r.ReadWord(False))
        Next
        Return name
    End Function
End Class

''' <summary>
''' The program's connection to the server: sign-on through the authorizer, then the session
''' with its stored list, buddy arrivals and departures, messages, user info, presence and chat
''' rooms. A timer reads the socket on the UI thread.
''' </summary>
Public Class Connection
    ''' <summary>
    ''' Screen names currently signed on, kept up to date by the arrival and departure SNACs and
    ''' emptied by Disconnect.
    ''' </summary>
    Public ReadOnly Online As New List(Of String)
    Public ReadOnly Status As PresenceStatus
    Public ReadOnly ContactGroups As ContactGroupList
    Public ReadOnly Rooms As ChatRooms
    ''' <summary>
    ''' The current socket. It is replaced when the authorizer redirects and is Nothing while
    ''' disconnected. Poll compares against it to notice that a handler has swapped it.
    ''' </summary>
    Private _link As FlapStream
    Private _screenName As String
    Private _password As String
    ''' <summary>
    ''' Nothing while talking to the authorizer and set from the redirect's TLV 6. Its value decides
    ''' how Handle answers the channel-1 greeting.
    ''' </summary>
    Private _cookie As String
    Private WithEvents _timer As New Timer With {.Interval = 50}
    Private ReadOnly _handler As New PacketHandler
    ''' <summary>
    ''' Room names queued by JoinRoom in request order. Each 0x0105 redirect dequeues one, so rooms
    ''' pair with redirects purely by order.
    ''' </summary>
    Private ReadOnly _pendingRooms As New Queue(Of String)

    ''' <summary>
    ''' Each helper keeps a reference back to this object so it can use the private Send and the
    ''' room queue.
    ''' </summary>
    Public Sub New()
        Status = New PresenceStatus(Me)
        ContactGroups = New ContactGroupList(Me)
        Rooms = New ChatRooms(Me)
    End Sub

    ''' <summary>Signs on with a screen name and the password as PasswordEncoder.Roast encoded it.</summary>
    Public Sub SignOn(ByVal screenName As String, ByVal password As String)
        ' Closing any earlier link and timer first keeps an old session from still being polled.
        Disconnect()
        _screenName = screenName
        _password = password
        ' With the cookie cleared, the next channel-1 greeting is answered with the screen name
        ' and password.
        _cookie = Nothing
        Open(AppState.UserPreferences.Host, AppState.UserPreferences.Port)
    End Sub

    Private Sub Open(ByVal host As String, ByVal port As Integer)
        Try
            _link = New FlapStream(host, port)
            ' The timer starts only after the connect has succeeded, so Poll never runs without a
            ' link.
            _timer.Start()
        Catch ex As SocketException
            Fail("Sign on failed", ex.Message)
        End Try
    End Sub

    Public Sub Disconnect()
        ' The timer stops before the link closes, so no tick reads a closed socket.
        _timer.Stop()
        If _link IsNot Nothing Then _link.Close()
        _link = Nothing
        Online.Clear()
    End Sub

    ''' <summary>Sends data on a FLAP channel; on channel 2 the SNAC gets the request id.</summary>
    Public Sub SendPacket(ByVal requestId As Double, ByVal channel As Byte, ByVal data As String)
        ' A SNAC header is family (2), subtype (2), flags (2) and request id (4), which makes 10
        ' bytes. The request id overwrites bytes 6 to 9. Data on other channels, or shorter than
        ' 10 bytes, is sent unchanged.
        If channel = 2 AndAlso data.Length >= 10 Then data = data.Substring(0, 6) & PasswordEncoder.Dword(requestId) & data.Substring(10)
        ' With no link the packet is silently dropped.
        If _link IsNot Nothing Then _link.Send(channel, data)
    End Sub

    Private Sub Send(ByVal w As PacketWriter)
        ' Every SNAC built here goes on channel 2 with request id 0.
        SendPacket(0, 2, w.MakeBuffer(False))
    End Sub

    Private Sub Fail(ByVal title As String, ByVal message As String)
        Disconnect()
        AppState.ProgressWindow.Hide()
        AppState.MessagingWindow.Hide()
        Dim info As New InfoForm()
        info._titleLabel.Text = title
        info._messageLabel.Text = message
        info.Show()
    End Sub

    Private Sub Tick(ByVal sender As Object, ByVal e As EventArgs) Handles _timer.Tick
        Poll()
    End Sub

    ''' <summary>Handles the frames that have arrived; a closed connection ends the session.</summary>
    Public Sub Poll()
        ' A handler can replace or clear _link (a redirect or a failure), so a local copy is kept.
        ' Once _link differs, the remaining frames belong to the old socket and are dropped.
        Dim link As FlapStream = _link
        If link Is Nothing Then Return
        For Each frame As KeyValuePair(Of Integer, String) In link.Read()
            If _link IsNot link Then Return
            Handle(frame.Key, frame.Value)
        Next
        ' A closed socket counts as a loss only while it is still the current link. The socket
        ' closed for the redirect is not reported.
        If _link Is link AndAlso link.Closed Then Fail("Connection lost", "The server closed the connection.")
    End Sub

    Private Sub Handle(ByVal channel As Integer, ByVal data As String)
        Dim r As New PacketReader
        r.Load(data)
        Select Case channel
            Case 1
                ' Channel 1 is the server's greeting. The reply is version dword 1, followed by
                ' the screen name and password as TLVs 1 and 2, or by the cookie as TLV 6 after a
                ' redirect.
                If _cookie Is Nothing Then
                    _link.Send(1, PasswordEncoder.Dword(1.0) & FlapStream.Tlv(1, _screenName) & FlapStream.Tlv(2, _password))
                Else
                    _link.Send(1, PasswordEncoder.Dword(1.0) & FlapStream.Tlv(6, _cookie))
                End If
            ' Channel 4 carries TLVs. From the authorizer, TLV 5 gives host:port and TLV 6 gives
            ' the cookie for the next server.
            Case 4
                Dim tlvs As Dictionary(Of Integer, String) = FlapStream.ReadTlvs(r)
                If _cookie Is Nothing AndAlso tlvs.ContainsKey(5) AndAlso tlvs.ContainsKey(6) Then
                    _link.Close()
                    _cookie = tlvs(6)
                    ' For example, "host:5190" splits into "host" and 5190, and a new connection
                    ' is opened there.
                    Dim address As String() = tlvs(5).Split(":"c)
                    Open(address(0), CInt(address(1)))
                ElseIf tlvs.ContainsKey(8) Then
                    ' The error code is the big-endian word in TLV 8. Bytes 00 05 give 5, which
                    ' like 4 produces the credentials message; any other code is shown as a
                    ' number.
                    Dim code As Integer = AscW(tlvs(8)(0)) << 8 Or AscW(tlvs(8)(1))
                    Fail("Sign on failed", If(code = 4 OrElse code = 5, "Incorrect screen name or password.", "Error " & code))
                Else
                    Fail("Connection lost", "The server signed you off.")
                End If
            Case 2
                ' The header is read field by field and the flags word is ignored. After this the
                ' reader sits at byte 10, the same point where body starts.
                Dim family As Integer = r.ReadWord(False)
                Dim subtype As Integer = r.ReadWord(False)
                r.ReadWord(False)
                Dim requestId As Double = r.ReadDword(False)
                HandleSnac(family, subtype, requestId, data.Substring(10), r)
        End Select
    End Sub

    Private Sub HandleSnac(ByVal family As Integer, ByVal subtype As Integer, ByVal requestId As Double, ByVal body As String, ByVal r As PacketReader)
        ' Family and subtype combine into one key. For example, family 0x13 with subtype 0x06
        ' gives 0x1306.
        Select Case family * &H100 + subtype
            ' Reply 0x0103 triggers a request for the stored list (0x13/0x04).
            Case &H103
                Send(New PacketWriter(SnacFamily.Feedbag, 4))
            ' The list reply fills ContactData. Two further SNACs are sent, and only then is the
            ' progress window swapped for the buddy list.
            Case &H1306
                AppState.ContactData.Parse(body)
                Send(New PacketWriter(SnacFamily.Feedbag, 7))
                Send(New PacketWriter(SnacFamily.Generic, 2))
                AppState.ProgressWindow.Hide()
                AppState.MessagingWindow.Show()
                AppState.MessagingWindow.RefreshContacts()
            ' Removing the name first means a repeated arrival never lists the same name twice; a
            ' departure only removes it.
            Case &H30B, &H30C
                Dim name As String = FlapStream.ReadUserInfo(r)
                Online.Remove(name)
                If subtype = &HB Then Online.Add(name)
                AppState.MessagingWindow.RefreshContacts()
            ' These subtypes equal the PacketType values, so the cast maps them directly.
            Case &H407, &H40C, &H414
                _handler.HandlePacket(CType(subtype, PacketType), requestId, body)
            Case &H206
                Dim name As String = FlapStream.ReadUserInfo(r)
                Dim tlvs As Dictionary(Of Integer, String) = FlapStream.ReadTlvs(r)
                ' TLV 2's text follows the name. TLV 4 is appended only when it is present and not
                ' empty.
                Dim text As String = name & vbCrLf & vbCrLf & If(tlvs.ContainsKey(2), tlvs(2), String.Empty)
                If tlvs.ContainsKey(4) AndAlso tlvs(4) <> String.Empty Then text &= vbCrLf & vbCrLf & "Away: " & tlvs(4)
                MsgBox(text, MsgBoxStyle.Information, name)
            Case &H201
                ' The first word of the error body is the code, and 4 gives the not-signed-on
                ' message.
                MsgBox(If(r.ReadWord(False) = 4, "That user is not signed on.", "The user info request failed."), MsgBoxStyle.Exclamation)
            ' The room's TLV 4 goes back as TLV 1 of a 0x01/0x04 request for the chat family. The
            ' answer arrives as a 0x0105 redirect.
            Case &HD09
                Dim room As Dictionary(Of Integer, String) = FlapStream.ReadTlvs(r)
                Dim w As New PacketWriter(SnacFamily.Generic, 4)
                w.AddWord(SnacFamily.Chat)
                w.AddTlv(1, room(4))
                Send(w)
            Case &H105
                Dim tlvs As Dictionary(Of Integer, String) = FlapStream.ReadTlvs(r)
                Dim address As String() = tlvs(5).Split(":"c)
                ' The name is taken from the queue by order, which assumes that redirects come
                ' back in the same order as JoinRoom calls.
                Dim room As String = _pendingRooms.Dequeue()
                Dim window As New ChatForm2()
                window.Session = New ChatSession(address(0), CInt(address(1)), tlvs(6), window)
                window.SetStatusTitle(room)
                window.Show()
                ' A waiting invitation is sent only after the room window is open, and the flag is
                ' cleared first so it goes out once.
                If AppState.InvitePending Then
                    AppState.InvitePending = False
                    SendInvitation(AppState.InviteScreenNames, AppState.InviteMessage, AppState.InviteRoom)
                End If
        End Select
    End Sub

    ''' <summary>A chat invitation: an ICBM on channel 2 with the chat capability, message and room.</summary>
    Private Sub SendInvitation(ByVal screenName As String, ByVal message As String, ByVal room As String)
        Dim w As New PacketWriter(SnacFamily.Message, 6)
        ' A random value from 1 to 100000 followed by a zero dword forms the 8-byte message
        ' cookie. Channel word 2 follows.
        w.AddDword(AppState._GetRandomIntBetween(1, 100000))
        w.AddDword(0.0)
        w.AddWord(2)
        w.AddByte(CByte(screenName.Length))
        w.AddString(screenName)
        ' TLV 5 holds word 0, eight zero bytes, the 16 bytes from the hex constant, then TLV 0x0A,
        ' TLV 0x0C with the message, and TLV 0x2711: word 4, a length byte, the room name and word
        ' 0.
        w.AddTlv(5, PasswordEncoder.Word(0) & PasswordEncoder.Dword(0.0) & PasswordEncoder.Dword(0.0) & PasswordEncoder.FromHex("748F2420628711D18222444553540000") & _
            FlapStream.Tlv(&HA, PasswordEncoder.Word(1)) & FlapStream.Tlv(&HC, message) & _
            FlapStream.Tlv(&H2711, PasswordEncoder.Word(4) & ChrW(room.Length) & room & PasswordEncoder.Word(0)))
        Send(w)
    End Sub

    ''' <summary>Sets or clears the away message (location family, set info, TLV 4).</summary>
    Public Class PresenceStatus
        Private ReadOnly _owner As Connection

        Public Sub New(ByVal owner As Connection)
            _owner = owner
        End Sub

        Public Sub SetPresence(ByVal kind As ActionKind, ByVal text As String)
            Dim w As New PacketWriter(SnacFamily.Location, 4)
            ' Any kind other than SetAway sends an empty TLV 4, which clears the message.
            w.AddTlv(4, If(kind = ActionKind.SetAway, text, String.Empty))
            _owner.Send(w)
        End Sub
    End Class

    ''' <summary>
    ''' Changes the server-stored list (family 0x13: add 0x08, delete 0x0A, inside edit start and
    ''' end), and ContactData and the buddy list with it.
    ''' </summary>
    Public Class ContactGroupList
        Private ReadOnly _owner As Connection

        Public Sub New(ByVal owner As Connection)
            _owner = owner
        End Sub

        ''' <summary>Adds a group.</summary>
        Public Sub SendContactChange(ByVal name As String)
            Dim groups As IEnumerable(Of ServerDirectory.ServerEntry) = AppState.ContactData.Entries.Where(Function(e) e.Kind = ServerDirectory.ContactKind.Group)
            ' The new group id is the highest existing group id plus 1, or 1 when there are no
            ' groups. For example, groups 1 and 3 give 4. The item id is 0.
            Change(8, name, If(groups.Any(), groups.Max(Function(e) e.GroupId), 0) + 1, 0, ServerDirectory.ContactKind.Group)
        End Sub

        ''' <summary>Adds a buddy to a group.</summary>
        Public Sub SendContactChange(ByVal name As String, ByVal groupId As Integer)
            Dim entries As List(Of ServerDirectory.ServerEntry) = AppState.ContactData.Entries
            ' The new item id is the highest item id over all entries, groups included, plus 1.
            ' For example, ids 0, 2 and 7 give 8.
            Change(8, name, groupId, If(entries.Any(), entries.Max(Function(e) e.Id), 0) + 1, ServerDirectory.ContactKind.Buddy)
        End Sub

        ''' <summary>Deletes an item: a buddy, or a group with its buddies.</summary>
        Public Sub SendContactChange(ByVal name As String, ByVal groupId As Integer, ByVal itemId As Integer, ByVal kind As ServerDirectory.ContactKind)
            Change(&HA, name, groupId, itemId, kind)
        End Sub

        Private Sub Change(ByVal subtype As Integer, ByVal name As String, ByVal groupId As Integer, ByVal itemId As Integer, ByVal kind As ServerDirectory.ContactKind)
            Dim w As New PacketWriter(SnacFamily.Feedbag, subtype)
            ' The item is a name length word, the name, the group id, the item id, the type word,
            ' and a TLV block of length 0.
            w.AddWord(name.Length)
            w.AddString(name)
            w.AddWord(groupId)
            w.AddWord(itemId)
            w.AddWord(kind)
            w.AddWord(0)
            ' The change is sent between 0x11 and 0x12, in that order.
            _owner.Send(New PacketWriter(SnacFamily.Feedbag, &H11))
            _owner.Send(w)
            _owner.Send(New PacketWriter(SnacFamily.Feedbag, &H12))
            ' The local list changes at once, without waiting for a server reply. Deleting a group
            ' removes every entry with that group id, the group itself and its buddies. Deleting a
            ' buddy removes only the entry matching both ids.
            If subtype = 8 Then
                AppState.ContactData.Entries.Add(New ServerDirectory.ServerEntry With {.Kind = kind, .Address = name, .GroupId = groupId, .Id = itemId})
            Else
                AppState.ContactData.Entries.RemoveAll(Function(e) e.GroupId = groupId AndAlso (kind = ServerDirectory.ContactKind.Group OrElse e.Id = itemId))
            End If
            AppState.MessagingWindow.RefreshContacts()
        End Sub
    End Class

    ''' <summary>Creates or joins a chat room (chat navigation family 0x0D).</summary>
    Public Class ChatRooms
        Private ReadOnly _owner As Connection

        Public Sub New(ByVal owner As Connection)
            _owner = owner
        End Sub

        Public Sub JoinRoom(ByVal room As String, ByVal charset As String)
            Dim w As New PacketWriter(SnacFamily.ChatNavigation, 8)
            ' The bytes are word 4, the six-character string "create" after its length byte, word
            ' 0xFFFF, byte 1, and a TLV count of 2 covering TLVs 0xD3 (room) and 0xD6 (charset).
            w.AddWord(4)
            w.AddByte(6)
            w.AddString("create")
            w.AddWord(&HFFFF)
            w.AddByte(1)
            w.AddWord(2)
            w.AddTlv(&HD3, room)
            w.AddTlv(&HD6, charset)
            ' The room is queued before the request goes out, so it is waiting when the matching
            ' 0x0105 arrives.
            _owner._pendingRooms.Enqueue(room)
            _owner.Send(w)
        End Sub
    End Class
End Class

''' <summary>
''' A chat room's own connection (family 0x0E): joins with the cookie from the redirect, sends
''' and receives room messages, and hands them and the comings and goings to its window.
''' </summary>
Public Class ChatSession
    Private ReadOnly _link As FlapStream
    Private ReadOnly _cookie As String
    Private ReadOnly _window As ChatForm2
    Private WithEvents _timer As New Timer With {.Interval = 50}

    Public Sub New(ByVal host As String, ByVal port As Integer, ByVal cookie As String, ByVal window As ChatForm2)
        _cookie = cookie
        _window = window
        ' Connects at once. The greeting and the cookie reply are handled in Tick.
        _link = New FlapStream(host, port)
        _timer.Start()
    End Sub

    ''' <summary>Sends a message to the room, asking for it to come back to this sender too.</summary>
    Public Sub SendMessage(ByVal text As String)
        Dim w As New PacketWriter(SnacFamily.Chat, 5)
        ' A random dword and a zero dword make the cookie, followed by channel word 3, empty TLVs
        ' 1 and 6, and TLV 5 wrapping TLV 1 with the text.
        w.AddDword(AppState._GetRandomIntBetween(1, 100000))
        w.AddDword(0.0)
        w.AddWord(3)
        w.AddTlv(1, String.Empty)
        w.AddTlv(6, String.Empty)
        w.AddTlv(5, FlapStream.Tlv(1, text))
        ' The message goes on the room's own link, not through Connection, with request id 0.
        _link.Send(2, w.MakeBuffer(False))
    End Sub

    ''' <summary>Leaves the room.</summary>
    Public Sub Close()
        ' The timer stops before the socket closes, so no tick reads it afterwards.
        _timer.Stop()
        _link.Close()
    End Sub

    Private Sub Tick(ByVal sender As Object, ByVal e As EventArgs) Handles _timer.Tick
        For Each frame As KeyValuePair(Of Integer, String) In _link.Read()
            Dim r As New PacketReader
            r.Load(frame.Value)
            ' The greeting is answered with the room cookie. That frame is not a SNAC, so the next
            ' check skips it.
            If frame.Key = 1 Then _link.Send(1, PasswordEncoder.Dword(1.0) & FlapStream.Tlv(6, _cookie))
            If frame.Key <> 2 OrElse r.ReadWord(False) <> SnacFamily.Chat Then Continue For
            Dim subtype As Integer = r.ReadWord(False)
            ' Skipping flags and request id (6 bytes) leaves the reader at the SNAC body.
            r.Skip(6)
            Select Case subtype
                ' The body is a run of user blocks. Subtype 3 reports them as joined (true) and 4
                ' as left.
                Case 3, 4
                    Do Until r.AtEnd()
                        _window.UpdateParticipant(FlapStream.ReadUserInfo(r), subtype = 3)
                    Loop
                Case 6
                    ' Skipping the 8-byte cookie and 2-byte channel (10 bytes) reaches the TLVs.
                    ' TLV 3 is the sender's user block, and TLV 5 holds TLVs whose type 1 is the
                    ' text.
                    r.Skip(10)
                    Dim tlvs As Dictionary(Of Integer, String) = FlapStream.ReadTlvs(r)
                    Dim from As New PacketReader
                    from.Load(tlvs(3))
                    Dim message As New PacketReader
                    message.Load(tlvs(5))
                    _window.AppendIncoming(FlapStream.ReadUserInfo(from), FlapStream.ReadTlvs(message)(1))
            End Select
        Next
        ' Once the room socket closes, polling stops; the window is not told.
        If _link.Closed Then _timer.Stop()
    End Sub
End Class
