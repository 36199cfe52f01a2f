''' <summary>
''' Connects incoming messaging-service packets to the UI, and builds outgoing text messages.
''' HandlePacket loads the raw string into a fresh PacketReader and consumes fields strictly in wire
''' order, so every read, even one whose value is discarded, moves the position that the next read
''' depends on. Parsed results go to AppState's messaging window, to new ChatWindow or MessageWindow
''' instances, or to a notification sound. SendPacket writes a channel-1 text message in the same
''' layout that HandlePacket's channel-1 branch takes apart.
''' </summary>
Public NotInheritable Class PacketHandler

    Public Sub HandlePacket(ByVal kind As AppState.PacketType, ByVal id As Double, ByVal data As String)
        Dim reader As New PacketReader
        Select Case kind
            Case AppState.PacketType.Notification
                reader.Load(data)
                ' The leading dword is discarded, and the chat id after it picks the conversation
                ' to close.
                reader.ReadDword(False)
                Dim chatId As Integer = CInt(reader.ReadDword(False))
                Dim channel As Integer = reader.ReadWord(False)
                ' A user name is a one-byte length followed by that many characters, so names are
                ' at most 255 characters long.
                Dim userName As String = reader.ReadString(reader.ReadByte(False), False)
                AppState.MessagingWindow.CloseConversation(chatId)
            Case AppState.PacketType.InstantMessage
                reader.Load(data)
                reader.ReadDword(False)
                reader.ReadDword(False)
                Dim channel As Integer = reader.ReadWord(False)
                Dim userName As String = reader.ReadString(reader.ReadByte(False), False)
                Dim state As Integer = reader.ReadWord(False)
                ' The word after the name becomes the conversation's new value, looked up by user
                ' name rather than by chat id.
                AppState.MessagingWindow.UpdateConversationValue(userName, state)
            Case AppState.PacketType.SuggestClip
                reader.Load(data)
                reader.ReadDword(False)
                reader.ReadDword(False)
                Dim channel As Integer = reader.ReadWord(False)
                Dim userName As String = reader.ReadString(reader.ReadByte(False), False)
                Dim text As String
                Dim tlvCount As Integer
                ' After the name come a warning word and a count of TLVs, which are skipped whole
                ' by their sizes before the channel-specific body begins.
                Dim warning As Integer = reader.ReadWord(False)
                tlvCount = reader.ReadWord(False)
                Dim tlvIndex As Integer = 0
                Dim tag, size As Integer
                Dim length As Integer
                ' Runs exactly tlvCount times, and a count of zero skips nothing; for tlvCount 3
                ' the index goes 0, 1, 2 and stops at 3.
                Do Until tlvIndex > tlvCount - 1
                    tag = reader.ReadWord(False)
                    size = reader.ReadWord(False)
                    reader.Skip(size)
                    tlvIndex = tlvIndex + 1
                Loop
                Select Case channel
                    Case 1
                        Do Until reader.AtEnd()
                            tag = reader.ReadWord(False)
                            size = reader.ReadWord(False)
                            ' Tag 2 carries the text: two bytes and a length-prefixed block are
                            ' skipped, then two more bytes and the text block's length are read.
                            If tag = 2 Then
                                reader.ReadByte(False)
                                reader.ReadByte(False)
                                length = reader.ReadWord(False)
                                reader.Skip(length)
                                reader.ReadByte(False)
                                reader.ReadByte(False)
                                length = reader.ReadWord(False)
                                ' The first four characters of the block are dropped, matching the
                                ' four units SendPacket counts ahead of the message; a block of
                                ' length 9 yields its last 5 characters.
                                text = Mid(reader.ReadString(length, False), 5)
                                ' A sender with no open chat starts one: buddies get a
                                ' conversation in the messaging window, others a standalone
                                ' ChatWindow, and only this first message plays the sound.
                                If Not AppState.MessagingWindow._openChats.Contains(userName) Then
                                    If AppState.ContactData.IsBuddy(userName) Then
                                        AppState.MessagingWindow.OpenConversation(userName)
                                        AppState.MessagingWindow.UpdateConversationText(userName, text)
                                    Else
                                        Dim f As New ChatWindow(userName, text)
                                        f.Show()
                                    End If
                                    My.Computer.Audio.Play(System.Windows.Forms.Application.StartupPath & ResourceStrings.GetString(-1846904320))
                                Else
                                    AppState.MessagingWindow.UpdateConversationText(userName, text)
                                End If
                            Else
                                ' Any other TLV is skipped by its declared size, which keeps the
                                ' loop aligned on the next tag.
                                reader.Skip(size)
                            End If
                        Loop
                    Case 2
                        ' Channel-2 packets are logged as hex before any parsing.
                        AppState.TracePacket(PasswordEncoder.ToHex(data))
                        Do Until reader.AtEnd()
                            tag = reader.ReadWord(False)
                            size = reader.ReadWord(False)
                            If tag = 5 Then
                                ' Tag 5 holds a type word, two skipped dwords and a 16-character
                                ' capability that decides how item 10001 is read.
                                Dim messageType As Byte = reader.ReadWord(False)
                                reader.ReadDword(False)
                                reader.ReadDword(False)
                                Dim capability As String = reader.ReadString(16, False)
                                Dim recordEnd As Integer = reader.Position() + size
                                Dim message As String
                                ' Items are read as type/length pairs until the position reaches
                                ' recordEnd.
                                While Not reader.Position() >= recordEnd
                                    Dim itemType As Integer = reader.ReadWord(False)
                                    Dim itemLength As Integer = reader.ReadWord(False)
                                    Select Case itemType
                                        Case 12
                                            ' Item 12 must come before item 10001 for the
                                            ' invitation to carry text; otherwise message is still
                                            ' Nothing when the invitation is shown.
                                            message = reader.ReadString(itemLength, False)
                                        Case 10001
                                            Select Case capability
                                                Case PasswordEncoder.FromHex(ResourceStrings.GetString(-1846903961))
                                                    Dim itemEnd As Integer = reader.Position() + itemLength
                                                    Dim exchange As Integer
                                                    Dim room As String
                                                    ' Words are consumed one at a time until a 4
                                                    ' appears, and the byte-length-prefixed room name
                                                    ' after it completes the invitation.
                                                    While Not reader.Position() >= itemEnd
                                                        exchange = reader.ReadWord(False)
                                                        If exchange = 4 Then
                                                            room = reader.ReadString(reader.ReadByte(False), False)
                                                            Dim invitation As MessageWindow = New MessageWindow()
                                                            invitation.SetInvitation(userName, message, warning, room)
                                                            invitation.Show()
                                                            ' Handling ends at the first invitation, so any TLVs
                                                            ' left in the packet are not read.
                                                            Exit Sub
                                                        End If
                                                    End While
                                                Case Else
                                                    reader.Skip(itemLength)
                                            End Select
                                        Case Else
                                            reader.Skip(itemLength)
                                    End Select
                                End While
                            Else
                                reader.Skip(size)
                            End If
                        Loop
                End Select
        End Select
    End Sub

    Public Sub SendPacket(ByVal target As String, ByVal msg As String, ByVal id As Integer)
        Dim textTlv As String
        ' Builds a message-family packet of subtype 6 whose header mirrors what HandlePacket
        ' reads: dword 0, the caller's id, channel word 1, then the byte-length-prefixed target.
        Dim writer As PacketWriter = New PacketWriter(AppState.SnacFamily.Message, 6)
        writer.AddDword(0.0)
        writer.AddDword(id)
        writer.AddWord(1)
        ' CByte throws OverflowException for a target longer than 255 characters, so such a name
        ' is never written.
        writer.AddByte(CByte(target.Length))
        writer.AddString(target)
        ' textTlv refers to the tag-2 TLV just added; the appends after it fill its body in wire
        ' order, so reordering them changes the layout that a receiver parses.
        textTlv = writer.AddTlv(2, ResourceStrings.GetString(-1846904215))
        writer.AppendToTlv(textTlv, ResourceStrings.GetString(-1846904223))
        writer.AppendToTlv(textTlv, PasswordEncoder.Word(3))
        writer.AppendToTlv(textTlv, ResourceStrings.GetString(-1846904223))
        writer.AppendToTlv(textTlv, ResourceStrings.GetString(-1846904223))
        writer.AppendToTlv(textTlv, ResourceStrings.GetString(-1846904199))
        writer.AppendToTlv(textTlv, ResourceStrings.GetString(-1846904223))
        writer.AppendToTlv(textTlv, ResourceStrings.GetString(-1846904223))
        ' The length counts four units beyond the message, covering the zero dword appended next;
        ' for "hi" the word written is 6.
        writer.AppendToTlv(textTlv, PasswordEncoder.Word(msg.Length + 4))
        writer.AppendToTlv(textTlv, PasswordEncoder.Dword(0.0))
        writer.AppendToTlv(textTlv, msg)
        ' An empty tag-3 TLV follows the text TLV.
        writer.AddTlv(3, String.Empty)
        ' MakeBuffer turns the assembled fields into the payload handed to the connection.
        AppState.Connection.SendPacket(0.0, 2, writer.MakeBuffer(False))
    End Sub

End Class
