Public NotInheritable Class PacketHandler

    Public Sub HandlePacket(ByVal kind As AppState.PacketType, ByVal id As Double, ByVal data As String)
        Dim fwl As New PacketReader
        Select Case kind
            Case AppState.PacketType.Notification
                fwl.dj(data)
                fwl.abr(False)
                Dim sx As Integer = CInt(fwl.abr(False))
                Dim uy As Integer = fwl.abq(False)
                Dim userName As String = fwl.dh(fwl.dh(False), False)
                AppState.MessagingWindow.CloseConversation(sx)
            Case AppState.PacketType.InstantMessage
                fwl.dj(data)
                fwl.abr(False)
                fwl.abr(False)
                Dim sx As Integer = fwl.abq(False)
                Dim userName As String = fwl.dh(fwl.dh(False), False)
                Dim uy As Integer = fwl.abq(False)
                AppState.MessagingWindow.UpdateConversationValue(userName, uy)
            Case AppState.PacketType.SuggestClip
                fwl.dj(data)
                fwl.abr(False)
                fwl.abr(False)
                Dim sx As Integer = fwl.abq(False)
                Dim userName As String = fwl.dh(fwl.dh(False), False)
                Dim ftp1 As String
                Dim ftp3 As Integer
                Dim ftp7 As Integer = fwl.abq(False)
                ftp3 = fwl.abq(False)
                Dim ftp9 As Integer = 0
                Dim tag, size As Integer
                Dim length As Integer
                Do Until ftp9 > ftp3 - 1
                    tag = fwl.abq(False)
                    size = fwl.abq(False)
                    fwl.dj(size)
                    ftp9 = ftp9 + 1
                Loop
                Select Case sx
                    Case 1
                        Do Until fwl.abp()
                            tag = fwl.abq(False)
                            size = fwl.abq(False)
                            If tag = 2 Then
                                fwl.dh(False)
                                fwl.dh(False)
                                length = fwl.abq(False)
                                fwl.dj(length)
                                fwl.dh(False)
                                fwl.dh(False)
                                length = fwl.abq(False)
                                ftp1 = Mid(fwl.dh(length, False), 5)
                                If Not AppState.MessagingWindow._openChats.Contains(userName) Then
                                    If AppState.ContactData.dp(userName) Then
                                        AppState.MessagingWindow.OpenConversation(userName)
                                        AppState.MessagingWindow.UpdateConversationText(userName, ftp1)
                                    Else
                                        Dim f As New ChatWindow(userName, ftp1)
                                        f.Show()
                                    End If
                                    My.Computer.Audio.Play(System.Windows.Forms.Application.StartupPath & ResourceStrings.GetString(-1846904320))
                                Else
                                    AppState.MessagingWindow.UpdateConversationText(userName, ftp1)
                                End If
                            Else
                                fwl.dj(size)
                            End If
                        Loop
                    Case 2
                        AppState.acj(PasswordEncoder.dd(data))
                        Do Until fwl.abp()
                            tag = fwl.abq(False)
                            size = fwl.abq(False)
                            If tag = 5 Then
                                Dim watt As Byte = fwl.abq(False)
                                fwl.abr(False)
                                fwl.abr(False)
                                Dim chl As String = fwl.dh(16, False)
                                Dim positn As Integer = fwl.abo() + size
                                Dim ftp5 As String
                                While Not fwl.abo() >= positn
                                    Dim chl2 As Integer = fwl.abq(False)
                                    Dim chl3 As Integer = fwl.abq(False)
                                    Select Case chl2
                                        Case 12
                                            ftp5 = fwl.dh(chl3, False)
                                        Case 10001
                                            Select Case chl
                                                Case PasswordEncoder.dc(ResourceStrings.GetString(-1846903961))
                                                    Dim posi2 As Integer = fwl.abo() + chl3
                                                    Dim chl4 As Integer
                                                    Dim cxt As String
                                                    While Not fwl.abo() >= posi2
                                                        chl4 = fwl.abq(False)
                                                        If chl4 = 4 Then
                                                            Dim st As Integer = fwl.dh(False)
                                                            cxt = fwl.dh(st, False)
                                                            Dim uw As MessageWindow = New MessageWindow()
                                                            uw.ob(userName, ftp5, ftp7, cxt)
                                                            uw.Show()
                                                            Exit Sub
                                                        End If
                                                    End While
                                                Case Else
                                                    fwl.dj(chl3)
                                            End Select
                                        Case Else
                                            fwl.dj(chl3)
                                    End Select
                                End While
                            Else
                                fwl.dj(size)
                            End If
                        Loop
                End Select
        End Select
    End Sub

    Public Sub SendPacket(ByVal target As String, ByVal msg As String, ByVal id As Integer)
        Dim s2 As String
        Dim mss As PacketWriter = New PacketWriter(AppState.SnacFamily.Message, 6)
        mss.AddByte(0.0)
        mss.AddByte(CDbl(id))
        mss.AddByte(1)
        mss.AddByte(CByte(target.Length))
        mss.AddString(target)
        s2 = mss.gj(2, ResourceStrings.GetString(-1846904215))
        mss.gj(s2, ResourceStrings.GetString(-1846904223))
        mss.gj(s2, PasswordEncoder.cw(3))
        mss.gj(s2, ResourceStrings.GetString(-1846904223))
        mss.gj(s2, ResourceStrings.GetString(-1846904223))
        mss.gj(s2, ResourceStrings.GetString(-1846904199))
        mss.gj(s2, ResourceStrings.GetString(-1846904223))
        mss.gj(s2, ResourceStrings.GetString(-1846904223))
        mss.gj(s2, PasswordEncoder.cw(msg.Length + 4))
        mss.gj(s2, PasswordEncoder.cw(0.0))
        mss.gj(s2, msg)
        mss.gj(3, String.Empty)
        AppState.Connection.SendPacket(0.0, CByte(2), mss.MakeBuffer(False))
    End Sub

End Class
