''' <summary>
''' A chat window form that sends the user's text wrapped in FONT markup built from their chosen
''' colors, font family and bold, italic and underline toggles, and shows incoming lines and join or
''' leave notices in a transcript. The toggle, color and font handlers only change the selected*
''' fields, which ChangeFont reads on every keystroke and sendbuddymessage reads on every send.
''' ChatForm2_Load must run before the first send, because it sets the default colors and family.
''' The key handler and AppendIncoming share isEnter to decide whether Enter sends. Disposing the
''' form closes the session.
''' </summary>
Public Class ChatForm2
    ''' <summary>
    ''' This count changes by exactly one on each UpdateParticipant call, whether or not the name
    ''' was actually in the list.
    ''' </summary>
    Private chatparticipants As Integer
    Public Session As ChatSession
    ''' <summary>
    ''' While True, pressing Enter sends nothing. ChangeFont and AppendIncoming both reset it.
    ''' </summary>
    Private isEnter As Boolean
    Private selectedBackColor As String
    Private selectedForeColor As String
    Private selectedFontFamily As String
    Private selectedBold As Boolean
    Private selectedItalic As Boolean
    Private selectedUnderline As Boolean
    ''' <summary>
    ''' This style is rebuilt from the three flags on every KeyDown.
    ''' </summary>
    Private selectedmontstyle As FontStyle

    Private Sub ChangeFont(ByVal sender As Object, ByVal e As KeyEventArgs) Handles SendTextBox.KeyDown

        ' For example, with Bold and Underline set the result is Bold Or Underline, and with only
        ' Italic set it is Regular Or Italic.
        If selectedBold = False And selectedItalic = False And selectedUnderline = False Then
            selectedmontstyle = FontStyle.Regular
        Else
            If selectedBold = True Then
                selectedmontstyle = FontStyle.Bold
            Else
                selectedmontstyle = FontStyle.Regular
            End If
            If selectedItalic = True Then
                selectedmontstyle = selectedmontstyle Or FontStyle.Italic
            End If
            If selectedUnderline = True Then
                selectedmontstyle = selectedmontstyle Or FontStyle.Underline
            End If
        End If

        ' The preview font is always 8 points. Its family and style follow the current selections.
        SendTextBox.Font = New Font(selectedFontFamily, 8, selectedmontstyle)

        ' Enter sends only while isEnter is False. KeyDown fires before the key's character
        ' reaches the box, so the length check below measures the text as it was before this key.
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            If isEnter = False Then
                isEnter = True
                Me.sendbuddymessage()
                isEnter = True
            End If
        End If
        ' Text present shows image 1 and re-arms Enter. An empty box shows image 0 and blocks
        ' Enter.
        If SendTextBox.Text.Length > 0 Then
            Me.SendIcbmButton.Image = Me.StatusIcons.Images(1)
            isEnter = False
        Else
            isEnter = True
            Me.SendIcbmButton.Image = Me.StatusIcons.Images(0)
        End If
    End Sub

    Private Sub sendicbm(ByVal sender As Object, ByVal e As EventArgs) Handles StartChatButton.Click
        ' A SelectedIndex of -1 means no name is selected.
        If (Not ParticipantList.SelectedIndex = -1) Then
            Dim ct As String = ParticipantList.SelectedItem.ToString

            ' A chat is started only for names not already in _openChats, so selecting the same
            ' person twice does not open a second chat.
            If (Not AppState.MessagingWindow._openChats.Contains(ct)) Then
                AppState.MessagingWindow.OpenConversation(ct)
            End If
        End If
    End Sub

    ''' <summary>
    ''' With the defaults and Bold plus Italic set, this builds &lt;SUP&gt;&lt;FONT COLOR="FF0000"
    ''' BACK="000000"
    ''' SIZE="3"&gt;&lt;B&gt;&lt;I&gt;text&lt;/I&gt;&lt;/B&gt;&lt;/FONT&gt;&lt;/SUP&gt;. The opening
    ''' tags are appended and the closing tags are prepended, so they nest in reverse order.
    ''' </summary>
    Private Sub sendbuddymessage()
        Dim str_font As String
        Dim str_font_attr As String
        Dim str_font_attr_prelim As String
        Dim str_font_prelim As String
        Dim msgText As String
        str_font_prelim = String.Empty
        str_font_attr_prelim = String.Empty
        str_font = String.Empty
        ' The default family "Segoe UI" is sent with no FACE part, so it must match the default
        ' set in ChatForm2_Load.
        If selectedFontFamily <> "Segoe UI" Then
            str_font = " FACE=""" & selectedFontFamily & """"
        End If

        If selectedBold = True Then
            str_font_prelim += "<B>"
            str_font_attr_prelim = "</B>" & str_font_attr_prelim
        End If

        If selectedItalic = True Then
            str_font_prelim += "<I>"
            str_font_attr_prelim = "</I>" & str_font_attr_prelim
        End If

        If selectedUnderline = True Then
            str_font_prelim += "<U>"
            str_font_attr_prelim = "</U>" & str_font_attr_prelim
        End If

        ' SIZE is always "3", whatever size the local preview font uses.
        msgText = "<SUP><FONT COLOR=""" & selectedForeColor & _
            """ BACK=""" & selectedBackColor & """" & _
            str_font & " SIZE=""3"">" & str_font_prelim
        str_font_attr = str_font_attr_prelim & "</FONT></SUP>"

        Me.Session.SendMessage(msgText & Me.SendTextBox.Text & str_font_attr)
    End Sub

    Public Sub AppendIncoming(ByVal sender As String, ByVal msg As String)
        My.Computer.Audio.Play(Application.StartupPath & "\sounds\in_chat.wav")

        Me.IncomingText.SelectionStart = Me.IncomingText.TextLength
        ' Each line gets a fresh random color for the sender name.
        Me.IncomingText.SelectionColor = Color.FromArgb(AppState._GetRandomIntBetween(0, 255), AppState._GetRandomIntBetween(0, 255), AppState._GetRandomIntBetween(0, 255))
        Me.IncomingText.AppendText(sender & ": ")


        ' Markup containing "SUP" is rendered by AppState._ParseMsg, and anything else is appended
        ' as plain black text. Both branches clear the send box, set isEnter True and show image
        ' 0, so the input resets whenever any line arrives.
        If msg.Contains("SUP") = True Then
            AppState._ParseMsg(msg, IncomingText)
            Me.SendTextBox.Clear()
            isEnter = True
            Me.SendIcbmButton.Image = Me.StatusIcons.Images(0)
            Exit Sub
        End If

        Me.IncomingText.SelectionStart = Me.IncomingText.TextLength
        Me.IncomingText.SelectionColor = Color.Black
        Me.IncomingText.AppendText(msg)
        Me.IncomingText.AppendText(Environment.NewLine)
        Me.IncomingText.ScrollToCaret()
        Me.SendTextBox.Clear()
        isEnter = True
        Me.SendIcbmButton.Image = Me.StatusIcons.Images(0)
    End Sub

    Public Sub UpdateParticipant(ByVal sender As String, ByVal addr As Boolean)
        Dim addremove As String

        ' When addr is True the name is added, otherwise it is removed. The label is refreshed
        ' from the counter either way.
        If addr = True Then
            addremove = " has logged in"
            Me.ParticipantList.Items.Add(sender)
            chatparticipants += 1
            ContactCountLabel.Text = chatparticipants & " People Online"
        Else
            addremove = " has logged off"
            Me.ParticipantList.Items.Remove(sender)
            chatparticipants -= 1
            ContactCountLabel.Text = chatparticipants & " People Online"
        End If

        Me.IncomingText.SelectionColor = Color.Black
        Me.IncomingText.AppendText(sender & addremove)
        Me.IncomingText.AppendText(Environment.NewLine)
        Me.IncomingText.ScrollToCaret()
    End Sub

    Public Sub SetStatusTitle(ByVal n As String)
        Me.Text = "Chat with: " & n
    End Sub

    ''' <summary>
    ''' The session's lifetime is tied to this form, so it is closed here.
    ''' </summary>
    Private Sub ChatForm2_Disposed(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Disposed
        Me.Session.Close()
    End Sub

    ''' <summary>
    ''' The button sends whenever the box has text. It ignores isEnter.
    ''' </summary>
    Private Sub c_SendICBM_Click(ByVal sender As Object, ByVal e As EventArgs) Handles SendIcbmButton.Click
        If Me.SendTextBox.Text.Length > 0 Then
            Me.sendbuddymessage()
        End If
    End Sub

    Private Sub Textchanged(ByVal sender As Object, ByVal e As EventArgs) Handles SendTextBox.KeyDown, SendTextBox.TextChanged

    End Sub

    ''' <summary>
    ''' The colors are six-digit hex strings that sendbuddymessage copies directly into the COLOR
    ''' and BACK attributes.
    ''' </summary>
    Private Sub ChatForm2_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load
        selectedBackColor = "000000"
        selectedForeColor = "FF0000"
        selectedFontFamily = "Segoe UI"
    End Sub


    ''' <summary>
    ''' A FixedSingle border marks the toggle as on. The text box picks up the change on its next
    ''' keystroke.
    ''' </summary>
    Private Sub BoldLabel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles BoldLabel.Click

        If selectedBold = False Then
            BoldLabel.BorderStyle = BorderStyle.FixedSingle
            selectedBold = True
        Else
            BoldLabel.BorderStyle = BorderStyle.None
            selectedBold = False
        End If

    End Sub

    Private Sub i_label_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ItalicLabel.Click
        If selectedItalic = False Then
            ItalicLabel.BorderStyle = BorderStyle.FixedSingle
            selectedItalic = True
        Else
            ItalicLabel.BorderStyle = BorderStyle.None
            selectedItalic = False
        End If
    End Sub

    Private Sub UnderlineLabel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles UnderlineLabel.Click
        If selectedUnderline = False Then
            UnderlineLabel.BorderStyle = BorderStyle.FixedSingle
            selectedUnderline = True
        Else
            UnderlineLabel.BorderStyle = BorderStyle.None
            selectedUnderline = False
        End If
    End Sub

    ''' <summary>
    ''' Cancelling keeps the previous color. Only the foreground is chosen here, so the background
    ''' stays at its Load default.
    ''' </summary>
    Private Sub l_selectforecolor_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ForeColorLabel.Click
        If ColorPicker.ShowDialog <> Windows.Forms.DialogResult.Cancel Then
            selectedForeColor = AppState._ReturnColorCode(ColorPicker.Color)
        End If
    End Sub

    ''' <summary>
    ''' Only the family name is kept. The size and style chosen in the dialog are discarded, because
    ''' style comes from the toggles and the preview size is fixed.
    ''' </summary>
    Private Sub FontToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles FontMenuItem.Click
        If FontPicker.ShowDialog <> Windows.Forms.DialogResult.Cancel Then
            selectedFontFamily = FontPicker.Font.FontFamily.Name
        End If
    End Sub


End Class
