Public Class RulesTests
    <Fact>
    Public Sub PreferencesKeepEachSettingAndThePasswordOnlyWhileSaved()
        Ui.Run(Sub()
                   Dim file As String = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N"), "p.txt")
                   Dim p As New UserPreferences(file)
                   Assert.Equal(New Point(-1, -1), p.GetWindowPosition())
                   p.hi = "host.test"
                   p.hj = 7
                   p.hk = "name"
                   p.hl = PasswordEncoder.cy("pw")
                   p.ht(True)
                   p.SetGroupCollapsed(True)
                   p.SaveWindowPosition(5, 6)
                   Dim q As New UserPreferences(file)
                   Assert.Equal({"host.test", "7", "name", "", "True", "True", "5,6"}, {q.hi, CStr(q.hj), q.hk, q.hl, CStr(q.hn), CStr(q.GroupCollapsed), q.GetWindowPosition().X & "," & q.GetWindowPosition().Y})
                   p.hr(True)
                   Assert.Equal(PasswordEncoder.cy("pw"), New UserPreferences(file).hl)
               End Sub)
    End Sub

    <Fact>
    Public Sub WriterBuildsSnacsAndReaderReadsThemBack()
        Ui.Run(Sub()
                   Dim w As New PacketWriter(4, 6)
                   w.AddByte(CByte(1))
                   w.AddByte(2)
                   w.AddByte(3.0)
                   w.AddString("ab")
                   Dim tlv As String = w.gj(2, "x")
                   w.gj(tlv, "yz")
                   w.gj(3, String.Empty)
                   Dim buffer As String = w.MakeBuffer(True)
                   Assert.Equal("00040006000000000000" & "01" & "0002" & "00000003" & "6162" & "0002000378797A" & "00030000", PasswordEncoder.dd(buffer))
                   Assert.Equal("00040006000000000000", PasswordEncoder.dd(w.MakeBuffer(False)))
                   Dim r As New PacketReader
                   r.dj(buffer)
                   r.dj(10)
                   Assert.Equal(1, r.dh(False))
                   Assert.Equal(2, r.abq(True))
                   Assert.Equal(2, r.abq(False))
                   Assert.Equal(3.0, r.abr(False))
                   Assert.Equal("ab", r.dh(2, False))
                   Assert.Equal("x", FlapStream.ReadTlvs(r)(2).Substring(0, 1))
                   Assert.True(r.abp())
                   Dim position As Integer = r.abo()
                   Assert.Equal(0, r.abq(False))
                   Assert.Equal(position + 2, r.abo())
               End Sub)
    End Sub

    <Fact>
    Public Sub PasswordAndByteForms()
        Ui.Run(Sub()
                   Assert.Equal("9244E2", PasswordEncoder.dd(PasswordEncoder.cy("abc")))
                   Assert.Equal("secret", PasswordEncoder.cy(PasswordEncoder.cy("secret")))
                   Assert.Equal(ChrW(0) & "A" & ChrW(255), PasswordEncoder.dc("zz41FF"))
                   Assert.Equal("0003", PasswordEncoder.dd(PasswordEncoder.cw(3)))
                   Assert.Equal("FFFFFFFF", PasswordEncoder.dd(PasswordEncoder.cw(4294967295.0)))
               End Sub)
    End Sub

    <Fact>
    Public Sub ListReplyKeepsGroupsAndBuddiesOnly()
        Ui.Run(Sub()
                   Dim item As Func(Of String, Integer, Integer, Integer, String, String) = Function(n, g, i, t, d) PasswordEncoder.cw(n.Length) & n & PasswordEncoder.cw(g) & PasswordEncoder.cw(i) & PasswordEncoder.cw(t) & PasswordEncoder.cw(d.Length) & d
                   Dim list As New ServerDirectory()
                   list.Parse(ChrW(0) & PasswordEncoder.cw(4) & item("", 0, 0, 1, FlapStream.Tlv(&HC8, "xx")) & item("Friends", 3, 0, 1, String.Empty) & item("bob", 3, 9, 0, FlapStream.Tlv(&H131, "Bob")) & item("eve", 0, 4, 3, String.Empty) & PasswordEncoder.cw(0.0))
                   Assert.Equal({"Group Friends 3 0", "Buddy bob 3 9"}, list.Entries.Select(Function(e) e.Kind.ToString() & " " & e.Address & " " & e.Sequence & " " & e.Id).ToArray())
                   Assert.True(list.dp("bob"))
                   Assert.False(list.dp("Friends"))
               End Sub)
    End Sub

    <Fact>
    Public Sub ParseMsgAppliesStyleFaceAndColourOrAppendsPlainText()
        Ui.Run(Sub()
                   Dim box As New RichTextBox()
                   AppState._ParseMsg("<SUP><FONT COLOR=""00FF00"" BACK=""000000"" FACE=""Courier New"" SIZE=""3""><B><U>hi</U></B></FONT></SUP>", box)
                   AppState._ParseMsg("plain", box)
                   Assert.Equal("hi" & vbLf & "plain" & vbLf, box.Text.Replace(vbCrLf, vbLf))
                   box.Select(0, 2)
                   Assert.Equal(FontStyle.Bold Or FontStyle.Underline, box.SelectionFont.Style)
                   Assert.Equal("00FF00", AppState._ReturnColorCode(box.SelectionColor))
                   box.Select(3, 5)
                   Assert.Equal(FontStyle.Regular, box.SelectionFont.Style)
                   Assert.Equal("000000", AppState._ReturnColorCode(box.SelectionColor))
               End Sub)
    End Sub
End Class
