''' <summary>
''' Checks that need no server: preference persistence, the packet writer and reader, the password
''' and byte helpers, parsing of the stored contact list, and rendering of formatted message text
''' into a RichTextBox. Each test builds its input by hand and compares exact bytes or strings.
''' </summary>
Public Class RulesTests
    <Fact>
    Public Sub PreferencesKeepEachSettingAndThePasswordOnlyWhileSaved()
        Ui.Run(Sub()
                   ' A new folder named by a Guid means no earlier preferences file is read.
                   Dim file As String = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N"), "p.txt")
                   Dim p As New UserPreferences(file)
                   Assert.Equal(New Point(-1, -1), p.GetWindowPosition())
                   p.Host = "host.test"
                   p.Port = 7
                   p.ScreenName = "name"
                   p.Password = PasswordEncoder.Roast("pw")
                   p.SetAutoSignOn(True)
                   p.SetGroupCollapsed(True)
                   p.SaveWindowPosition(5, 6)
                   Dim q As New UserPreferences(file)
                   ' Each setter has reached the file without an explicit save. The password reads
                   ' back empty because saving it is still off.
                   Assert.Equal({"host.test", "7", "name", "", "True", "True", "5,6"}, {q.Host, CStr(q.Port), q.ScreenName, q.Password, CStr(q.AutoSignOn), CStr(q.GroupCollapsed), q.GetWindowPosition().X & "," & q.GetWindowPosition().Y})
                   p.SetSavePassword(True)
                   Assert.Equal(PasswordEncoder.Roast("pw"), New UserPreferences(file).Password)
               End Sub)
    End Sub

    <Fact>
    Public Sub WriterBuildsSnacsAndReaderReadsThemBack()
        Ui.Run(Sub()
                   Dim w As New PacketWriter(4, 6)
                   w.AddByte(1)
                   w.AddWord(2)
                   w.AddDword(3.0)
                   w.AddString("ab")
                   ' AddTlv returns a handle that AppendToTlv extends, so TLV 2 ends up with
                   ' length 3 ("x" plus "yz").
                   Dim tlv As String = w.AddTlv(2, "x")
                   w.AppendToTlv(tlv, "yz")
                   w.AddTlv(3, String.Empty)
                   Dim buffer As String = w.MakeBuffer(True)
                   Assert.Equal("00040006000000000000" & "01" & "0002" & "00000003" & "6162" & "0002000378797A" & "00030000", PasswordEncoder.ToHex(buffer))
                   ' Without the body, MakeBuffer gives only the 10-byte header: family, subtype
                   ' and six zero bytes.
                   Assert.Equal("00040006000000000000", PasswordEncoder.ToHex(w.MakeBuffer(False)))
                   Dim r As New PacketReader
                   r.Load(buffer)
                   r.Skip(10)
                   Assert.Equal(1, r.ReadByte(False))
                   ' ReadWord(True) returns 2 without advancing, which is why the next
                   ' ReadWord(False) reads the same 2.
                   Assert.Equal(2, r.ReadWord(True))
                   Assert.Equal(2, r.ReadWord(False))
                   Assert.Equal(3.0, r.ReadDword(False))
                   Assert.Equal("ab", r.ReadString(2, False))
                   Assert.Equal("x", FlapStream.ReadTlvs(r)(2).Substring(0, 1))
                   Assert.True(r.AtEnd())
                   Dim position As Integer = r.Position()
                   ' A read past the end returns 0 but still moves the position on by 2.
                   Assert.Equal(0, r.ReadWord(False))
                   Assert.Equal(position + 2, r.Position())
               End Sub)
    End Sub

    <Fact>
    Public Sub PasswordAndByteForms()
        Ui.Run(Sub()
                   Assert.Equal("9244E2", PasswordEncoder.ToHex(PasswordEncoder.Roast("abc")))
                   ' Roasting twice gives back the original text.
                   Assert.Equal("secret", PasswordEncoder.Roast(PasswordEncoder.Roast("secret")))
                   ' A pair that is not hex, here "zz", becomes a zero character.
                   Assert.Equal(ChrW(0) & "A" & ChrW(255), PasswordEncoder.FromHex("zz41FF"))
                   Assert.Equal("0003", PasswordEncoder.ToHex(PasswordEncoder.Word(3)))
                   Assert.Equal("FFFFFFFF", PasswordEncoder.ToHex(PasswordEncoder.Dword(4294967295.0)))
               End Sub)
    End Sub

    <Fact>
    Public Sub ListReplyKeepsGroupsAndBuddiesOnly()
        Ui.Run(Sub()
                   Dim item As Func(Of String, Integer, Integer, Integer, String, String) = Function(n, g, i, t, d) PasswordEncoder.Word(n.Length) & n & PasswordEncoder.Word(g) & PasswordEncoder.Word(i) & PasswordEncoder.Word(t) & PasswordEncoder.Word(d.Length) & d
                   Dim list As New ServerDirectory()
                   ' The reply is a zero byte, a count word of 4, four items and a trailing dword.
                   ' Only the named group and the buddy are kept: the nameless item of type 1 and
                   ' eve's item of type 3 are dropped.
                   list.Parse(ChrW(0) & PasswordEncoder.Word(4) & item("", 0, 0, 1, FlapStream.Tlv(&HC8, "xx")) & item("Friends", 3, 0, 1, String.Empty) & item("bob", 3, 9, 0, FlapStream.Tlv(&H131, "Bob")) & item("eve", 0, 4, 3, String.Empty) & PasswordEncoder.Dword(0.0))
                   Assert.Equal({"Group Friends 3 0", "Buddy bob 3 9"}, list.Entries.Select(Function(e) e.Kind.ToString() & " " & e.Address & " " & e.GroupId & " " & e.Id).ToArray())
                   Assert.True(list.IsBuddy("bob"))
                   Assert.False(list.IsBuddy("Friends"))
               End Sub)
    End Sub

    <Fact>
    Public Sub ParseMsgAppliesStyleFaceAndColourOrAppendsPlainText()
        Ui.Run(Sub()
                   Dim box As New RichTextBox()
                   AppState._ParseMsg("<SUP><FONT COLOR=""00FF00"" BACK=""000000"" FACE=""Courier New"" SIZE=""3""><B><U>hi</U></B></FONT></SUP>", box)
                   AppState._ParseMsg("plain", box)
                   ' Each call ends its text with a line break, so "plain" starts at index 3. It
                   ' keeps the regular style and black colour, while the tags style only "hi".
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
