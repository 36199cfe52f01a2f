' SERVER STAND-IN, not the real service: a small OSCAR server written for trying and testing the
' program on this machine. It keeps accounts from a data file (accounts.txt), signs users on
' through an authorizer step (address and cookie), serves and edits each account's stored list,
' tells users when their buddies come and go, relays IMs (with acks and typing notices) and
' answers user-info queries with profiles and away messages, and runs chat rooms on their own
' connections. Lists edited while it runs are kept in memory only.

''' <summary>Starts the stand-in: Server.exe [address] [port] [accounts file].</summary>
Module Program
    Sub Main(ByVal args As String())
        Dim host As String = If(args.Length > 0, args(0), "127.0.0.1")
        Dim port As Integer = If(args.Length > 1, CInt(args(1)), 5190)
        Dim file As String = If(args.Length > 2, args(2), Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "accounts.txt"))
        Dim server As New OscarServer(file)
        server.Start(host, port)
        Console.WriteLine("Server stand-in listening on " & host & ":" & server.Port)
        Thread.Sleep(Timeout.Infinite)
    End Sub
End Module

Public Class OscarServer
    Public Class Item
        Public Name As String
        Public GroupId As Integer
        Public ItemId As Integer
        Public Type As Integer
    End Class

    Public Class Account
        Public Password As String
        Public Profile As String
        Public ReadOnly Items As New List(Of Item)
    End Class

    Private Class Client
        Public Socket As TcpClient
        Public Name As String
        Public Room As String
        Public Away As String = String.Empty
        Public Sequence As Integer
    End Class

    Public ReadOnly Accounts As New Dictionary(Of String, Account)(StringComparer.OrdinalIgnoreCase)
    Private ReadOnly _sessions As New Dictionary(Of String, Client)(StringComparer.OrdinalIgnoreCase)
    Private ReadOnly _cookies As New Dictionary(Of String, String)
    Private ReadOnly _chatCookies As New Dictionary(Of String, String())
    Private ReadOnly _rooms As New Dictionary(Of String, List(Of Client))
    Private ReadOnly _lock As New Object
    Private _listener As TcpListener
    Private _host As String
    Public Port As Integer

    Public Sub New(ByVal file As String)
        For Each line As String In System.IO.File.ReadAllLines(file)
            If line.StartsWith("#") OrElse line.Trim() = String.Empty Then Continue For
            Dim f As String() = line.Split("|"c)
            Dim a As New Account With {.Password = f(1), .Profile = f(2)}
            Dim gid As Integer = 0, iid As Integer = 0
            For Each group As String In f(3).Split(";"c)
                Dim g As String() = group.Split("="c)
                gid += 1
                a.Items.Add(New Item With {.Name = g(0), .GroupId = gid, .Type = 1})
                For Each buddy As String In g(1).Split(","c).Where(Function(b) b <> String.Empty)
                    iid += 1
                    a.Items.Add(New Item With {.Name = buddy, .GroupId = gid, .ItemId = iid, .Type = 0})
                Next
            Next
            Accounts(f(0)) = a
        Next
    End Sub

    Public Sub Start(ByVal host As String, ByVal port As Integer)
        _host = host
        _listener = New TcpListener(IPAddress.Parse(host), port)
        _listener.Start()
        Me.Port = CType(_listener.LocalEndpoint, IPEndPoint).Port
        Dim t As New Thread(AddressOf AcceptLoop) With {.IsBackground = True}
        t.Start()
    End Sub

    Public Sub [Stop]()
        _listener.Stop()
        SyncLock _lock
            For Each c As Client In _sessions.Values.ToList()
                c.Socket.Close()
            Next
        End SyncLock
    End Sub

    Private Sub AcceptLoop()
        Try
            Do
                Dim c As New Client With {.Socket = _listener.AcceptTcpClient()}
                Dim t As New Thread(Sub() Serve(c)) With {.IsBackground = True}
                t.Start()
            Loop
        Catch ex As SocketException
        End Try
    End Sub

    ' ---- bytes ----
    Private Shared Function W(ByVal v As Integer) As String
        Return ChrW((v >> 8) And &HFF) & ChrW(v And &HFF)
    End Function

    Private Shared Function Tlv(ByVal type As Integer, ByVal data As String) As String
        Return W(type) & W(data.Length) & data
    End Function

    Private Shared Function Snac(ByVal family As Integer, ByVal subtype As Integer, ByVal requestId As String, ByVal body As String) As String
        Return W(family) & W(subtype) & W(0) & requestId & body
    End Function

    Private Shared Function UserInfo(ByVal name As String) As String
        ' The warning level and the TLV count are always 0 here, so every user looks unwarned with
        ' no extra details; the real service fills in the actual values.
        Return ChrW(name.Length) & name & W(0) & W(0)
    End Function

    Private Shared Function Word(ByVal s As String, ByRef pos As Integer) As Integer
        pos += 2
        Return AscW(s(pos - 2)) << 8 Or AscW(s(pos - 1))
    End Function

    Private Shared Function Str(ByVal s As String, ByRef pos As Integer, ByVal length As Integer) As String
        pos += length
        Return s.Substring(pos - length, length)
    End Function

    Private Shared Function Tlvs(ByVal s As String, ByVal pos As Integer) As List(Of KeyValuePair(Of Integer, String))
        Dim list As New List(Of KeyValuePair(Of Integer, String))
        While pos + 4 <= s.Length
            Dim type As Integer = Word(s, pos)
            list.Add(New KeyValuePair(Of Integer, String)(type, Str(s, pos, Word(s, pos))))
        End While
        Return list
    End Function

    Private Shared Function Find(ByVal list As List(Of KeyValuePair(Of Integer, String)), ByVal type As Integer) As String
        Return list.Where(Function(t) t.Key = type).Select(Function(t) t.Value).FirstOrDefault()
    End Function

    Private Sub Send(ByVal c As Client, ByVal channel As Integer, ByVal data As String)
        SyncLock _lock
            Dim frame As String = "*" & ChrW(channel) & W(c.Sequence) & W(data.Length) & data
            c.Sequence = (c.Sequence + 1) And &HFFFF
            Dim bytes As Byte() = frame.Select(Function(ch) CByte(AscW(ch) And &HFF)).ToArray()
            Try
                c.Socket.GetStream().Write(bytes, 0, bytes.Length)
            Catch ex As Exception When TypeOf ex Is IOException OrElse TypeOf ex Is ObjectDisposedException OrElse TypeOf ex Is InvalidOperationException
            End Try
        End SyncLock
    End Sub

    Private Shared Function ReadExactly(ByVal stream As NetworkStream, ByVal count As Integer) As String
        Dim bytes(count - 1) As Byte
        Dim got As Integer = 0
        While got < count
            Dim n As Integer = stream.Read(bytes, got, count - got)
            If n = 0 Then Return Nothing
            got += n
        End While
        Return New String(bytes.Select(Function(b) ChrW(b)).ToArray())
    End Function

    ' ---- connections ----
    Private Sub Serve(ByVal c As Client)
        Try
            Dim stream As NetworkStream = c.Socket.GetStream()
            Send(c, 1, W(0) & W(1))
            Do
                Dim header As String = ReadExactly(stream, 6)
                If header Is Nothing Then Exit Do
                Dim data As String = ReadExactly(stream, AscW(header(4)) << 8 Or AscW(header(5)))
                If data Is Nothing Then Exit Do
                If AscW(header(1)) = 1 Then
                    If Not SignOn(c, Tlvs(data, 4)) Then Exit Do
                ElseIf AscW(header(1)) = 2 AndAlso c.Name IsNot Nothing Then
                    SyncLock _lock
                        HandleSnac(c, Word(data, 0), Word(data, 2), data.Substring(6, 4), data.Substring(10))
                    End SyncLock
                ElseIf AscW(header(1)) = 4 Then
                    Exit Do
                End If
            Loop
        Catch ex As Exception When TypeOf ex Is IOException OrElse TypeOf ex Is ObjectDisposedException OrElse TypeOf ex Is InvalidOperationException
        End Try
        c.Socket.Close()
        SyncLock _lock
            If c.Room IsNot Nothing Then
                _rooms(c.Room).Remove(c)
                For Each other As Client In _rooms(c.Room)
                    Send(other, 2, Snac(&HE, 4, W(0) & W(0), UserInfo(c.Name)))
                Next
            ElseIf c.Name IsNot Nothing AndAlso _sessions.ContainsKey(c.Name) AndAlso _sessions(c.Name) Is c Then
                _sessions.Remove(c.Name)
                Notify(c.Name, &HC)
            End If
        End SyncLock
    End Sub

    ''' <summary>Channel 1: the authorizer's check, or a session or chat joined with a cookie.</summary>
    Private Function SignOn(ByVal c As Client, ByVal tlvs As List(Of KeyValuePair(Of Integer, String))) As Boolean
        SyncLock _lock
            Dim cookie As String = Find(tlvs, 6)
            If cookie Is Nothing Then
                Dim name As String = Find(tlvs, 1)
                Dim a As Account = Nothing
                If name Is Nothing OrElse Not Accounts.TryGetValue(name, a) Then
                    Send(c, 4, Tlv(1, If(name, String.Empty)) & Tlv(8, W(4)))
                ElseIf Find(tlvs, 2) <> Roast(a.Password) Then
                    Send(c, 4, Tlv(1, name) & Tlv(8, W(5)))
                Else
                    cookie = Guid.NewGuid().ToString("N")
                    _cookies(cookie) = name
                    Send(c, 4, Tlv(1, name) & Tlv(5, _host & ":" & Port) & Tlv(6, cookie))
                End If
                Return False
            ElseIf _cookies.ContainsKey(cookie) Then
                c.Name = _cookies(cookie)
                _cookies.Remove(cookie)
                If _sessions.ContainsKey(c.Name) Then _sessions(c.Name).Socket.Close()
                _sessions(c.Name) = c
                Send(c, 2, Snac(1, 3, W(0) & W(0), W(1) & W(2) & W(3) & W(4) & W(&HD) & W(&H13)))
            ElseIf _chatCookies.ContainsKey(cookie) Then
                c.Name = _chatCookies(cookie)(0)
                c.Room = _chatCookies(cookie)(1)
                If Not _rooms.ContainsKey(c.Room) Then _rooms(c.Room) = New List(Of Client)
                For Each other As Client In _rooms(c.Room)
                    Send(other, 2, Snac(&HE, 3, W(0) & W(0), UserInfo(c.Name)))
                Next
                _rooms(c.Room).Add(c)
                Send(c, 2, Snac(&HE, 3, W(0) & W(0), String.Concat(_rooms(c.Room).Select(Function(o) UserInfo(o.Name)))))
            Else
                Return False
            End If
            Return True
        End SyncLock
    End Function

    Private Shared Function Roast(ByVal password As String) As String
        Dim key As Integer() = {&HF3, &H26, &H81, &HC4, &H39, &H86, &HDB, &H92, &H71, &HA3, &HB9, &HE6, &H53, &H7A, &H95, &H7C}
        Return New String(password.Select(Function(ch, i) ChrW(AscW(ch) Xor key(i Mod 16))).ToArray())
    End Function

    ''' <summary>Tells each signed-on user who has this name in their list that it came (0x0B) or went (0x0C).</summary>
    Private Sub Notify(ByVal name As String, ByVal subtype As Integer)
        For Each s As Client In _sessions.Values
            If s.Name <> name AndAlso Accounts(s.Name).Items.Any(Function(i) i.Type = 0 AndAlso String.Equals(i.Name, name, StringComparison.OrdinalIgnoreCase)) Then
                Send(s, 2, Snac(3, subtype, W(0) & W(0), UserInfo(name)))
            End If
        Next
    End Sub

    Private Sub HandleSnac(ByVal c As Client, ByVal family As Integer, ByVal subtype As Integer, ByVal requestId As String, ByVal body As String)
        Dim pos As Integer = 0
        Select Case family * &H100 + subtype
            Case &H1304
                Dim items As List(Of Item) = Accounts(c.Name).Items
                ' The closing four bytes give the list a last-change time of 0 every time; the
                ' real service sends the time the list was last changed.
                Send(c, 2, Snac(&H13, 6, requestId, ChrW(0) & W(items.Count) & String.Concat(items.Select(Function(i) W(i.Name.Length) & i.Name & W(i.GroupId) & W(i.ItemId) & W(i.Type) & W(0))) & W(0) & W(0)))
            Case &H102
                Notify(c.Name, &HB)
                For Each buddy As Item In Accounts(c.Name).Items.Where(Function(i) i.Type = 0 AndAlso _sessions.ContainsKey(i.Name))
                    Send(c, 2, Snac(3, &HB, W(0) & W(0), UserInfo(_sessions(buddy.Name).Name)))
                Next
            Case &H1308, &H130A
                Dim status As New StringBuilder
                While pos < body.Length
                    Dim item As New Item With {.Name = Str(body, pos, Word(body, pos)), .GroupId = Word(body, pos), .ItemId = Word(body, pos), .Type = Word(body, pos)}
                    Str(body, pos, Word(body, pos))
                    Dim items As List(Of Item) = Accounts(c.Name).Items
                    If subtype = 8 Then
                        items.Add(item)
                    Else
                        items.RemoveAll(Function(i) i.GroupId = item.GroupId AndAlso (item.Type = 1 OrElse i.ItemId = item.ItemId))
                    End If
                    ' Every item gets status 0, success, with no check; the real service answers
                    ' some changes, such as removing an item that does not exist, with an error
                    ' code.
                    status.Append(W(0))
                End While
                Send(c, 2, Snac(&H13, &HE, requestId, status.ToString()))
            Case &H406
                Dim cookie As String = Str(body, pos, 8)
                Dim channel As Integer = Word(body, pos)
                Dim target As String = Str(body, pos, AscW(body(pos)) + 1).Substring(1)
                Dim rest As String = body.Substring(pos)
                If Not _sessions.ContainsKey(target) Then
                    Send(c, 2, Snac(4, 1, requestId, W(4)))
                Else
                    Send(_sessions(target), 2, Snac(4, 7, W(0) & W(0), cookie & W(channel) & UserInfo(c.Name) & rest))
                    If Tlvs(rest, 0).Any(Function(t) t.Key = 3) Then Send(c, 2, Snac(4, &HC, requestId, cookie & W(channel) & ChrW(target.Length) & target))
                End If
            Case &H414
                Dim head As String = Str(body, pos, 10)
                Dim target As String = Str(body, pos, AscW(body(pos)) + 1).Substring(1)
                If _sessions.ContainsKey(target) Then Send(_sessions(target), 2, Snac(4, &H14, W(0) & W(0), head & ChrW(c.Name.Length) & c.Name & body.Substring(pos)))
            Case &H205
                Word(body, pos)
                Dim target As String = Str(body, pos, AscW(body(pos)) + 1).Substring(1)
                If _sessions.ContainsKey(target) Then
                    Dim s As Client = _sessions(target)
                    Send(c, 2, Snac(2, 6, requestId, UserInfo(s.Name) & Tlv(1, "text/plain") & Tlv(2, Accounts(s.Name).Profile) & Tlv(3, "text/plain") & Tlv(4, s.Away)))
                Else
                    Send(c, 2, Snac(2, 1, requestId, W(4)))
                End If
            Case &H204
                Dim away As String = Find(Tlvs(body, 0), 4)
                If away IsNot Nothing Then c.Away = away
            Case &HD08
                Word(body, pos)
                Str(body, pos, AscW(body(pos)) + 1)
                pos += 5
                Dim room As String = Find(Tlvs(body, pos), &HD3)
                Send(c, 2, Snac(&HD, 9, requestId, Tlv(4, W(4) & ChrW(room.Length) & room & W(0))))
            Case &H104
                Word(body, pos)
                Dim info As String = Find(Tlvs(body, pos), 1)
                Dim room As String = info.Substring(3, AscW(info(2)))
                Dim cookie As String = Guid.NewGuid().ToString("N")
                _chatCookies(cookie) = {c.Name, room}
                Send(c, 2, Snac(1, 5, requestId, Tlv(&HD, W(&HE)) & Tlv(5, _host & ":" & Port) & Tlv(6, cookie)))
            Case &HE05
                If c.Room Is Nothing Then Return
                Dim cookie As String = Str(body, pos, 8)
                Dim channel As Integer = Word(body, pos)
                Dim message As String = Find(Tlvs(body, pos), 5)
                For Each member As Client In _rooms(c.Room)
                    Send(member, 2, Snac(&HE, 6, W(0) & W(0), cookie & W(channel) & Tlv(3, UserInfo(c.Name)) & Tlv(1, String.Empty) & Tlv(5, message)))
                Next
        End Select
    End Sub
End Class
