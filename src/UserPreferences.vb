''' <summary>
''' The user's settings, kept between runs in a file of name=value lines.
''' </summary>
Public Class UserPreferences
    Private ReadOnly _file As String
    ''' <summary>Server host and port.</summary>
    Public Host As String = "localhost"
    Public Port As Integer = 5190
    ''' <summary>Screen name, and the password as PasswordEncoder.Roast encoded it.</summary>
    Public ScreenName As String = String.Empty
    Public Password As String = String.Empty
    ''' <summary>Sign on when the login window activates.</summary>
    Public AutoSignOn As Boolean
    Private _savePassword As Boolean
    Private _groupCollapsed As Boolean
    ''' <summary>
    ''' -1,-1 means no position was saved; SaveWindowPosition sets both.
    ''' </summary>
    Private _left As Integer = -1
    Private _top As Integer = -1

    ''' <summary>
    ''' A missing file leaves the defaults. Each line splits at its first '=', so "host=a=b" gives
    ''' Host "a=b". Lines with no '=' and unknown keys are skipped, and a repeated key keeps its
    ''' last value. CInt or CBool throw on text like "port=abc".
    ''' </summary>
    Public Sub New(ByVal file As String)
        _file = file
        If Not System.IO.File.Exists(file) Then Return
        For Each line As String In System.IO.File.ReadAllLines(file)
            Dim i As Integer = line.IndexOf("="c)
            If i < 0 Then Continue For
            Dim value As String = line.Substring(i + 1)
            Select Case line.Substring(0, i)
                Case "host" : Host = value
                Case "port" : Port = CInt(value)
                Case "screenname" : ScreenName = value
                Case "password" : Password = PasswordEncoder.FromHex(value)
                Case "autosignon" : AutoSignOn = CBool(value)
                Case "savepassword" : _savePassword = CBool(value)
                Case "collapsed" : _groupCollapsed = CBool(value)
                Case "left" : _left = CInt(value)
                Case "top" : _top = CInt(value)
            End Select
        Next
    End Sub

    Public ReadOnly Property SavePassword As Boolean
        Get
            Return _savePassword
        End Get
    End Property

    Public ReadOnly Property GroupCollapsed As Boolean
        Get
            Return _groupCollapsed
        End Get
    End Property

    ''' <summary>Writes every setting; the password only while save-password is on.</summary>
    Public Sub Save()
        Directory.CreateDirectory(Path.GetDirectoryName(_file))
        ' Booleans go out as True/False, which CBool reads back. With save-password off, the
        ' password line is written empty, so the next load has no password.
        System.IO.File.WriteAllLines(_file, New String() { _
            "host=" & Host, "port=" & Port, "screenname=" & ScreenName, _
            "password=" & If(_savePassword, PasswordEncoder.ToHex(Password), String.Empty), _
            "autosignon=" & AutoSignOn, "savepassword=" & _savePassword, "collapsed=" & _groupCollapsed, _
            "left=" & _left, "top=" & _top})
    End Sub

    ''' <summary>
    ''' Each Set method changes one value and rewrites the whole file. The public fields Host, Port,
    ''' ScreenName and Password reach the file only at the next Save.
    ''' </summary>
    Public Sub SetSavePassword(ByVal savePassword As Boolean)
        _savePassword = savePassword
        Save()
    End Sub

    Public Sub SetAutoSignOn(ByVal enabled As Boolean)
        AutoSignOn = enabled
        Save()
    End Sub

    Public Sub SetGroupCollapsed(ByVal collapsed As Boolean)
        _groupCollapsed = collapsed
        Save()
    End Sub

    Public Sub SaveWindowPosition(ByVal left As Integer, ByVal top As Integer)
        _left = left
        _top = top
        Save()
    End Sub

    ''' <summary>The saved position, or -1,-1 when none was saved.</summary>
    Public Function GetWindowPosition() As Point
        Return New Point(_left, _top)
    End Function
End Class

''' <summary>
''' Named away messages, kept between runs in a file of name=text lines.
''' </summary>
Public Class AwayMessages
    Private ReadOnly _file As String
    ''' <summary>
    ''' Names keeps the order in which names were first added, and lines are written in that order;
    ''' _texts holds the text for each name.
    ''' </summary>
    Public ReadOnly Names As New List(Of String)
    Private ReadOnly _texts As New Dictionary(Of String, String)

    Public Sub New(ByVal file As String)
        _file = file
        If Not System.IO.File.Exists(file) Then Return
        For Each line As String In System.IO.File.ReadAllLines(file)
            Dim i As Integer = line.IndexOf("="c)
            ' i > 0 also skips a line that starts with '='. A stored \n turns back into CRLF, and
            ' save is False so loading does not rewrite the file.
            If i > 0 Then Add(line.Substring(0, i), line.Substring(i + 1).Replace("\n", vbCrLf), False)
        Next
    End Sub

    Public Function GetAwayMessage(ByVal name As String) As String
        Return If(_texts.ContainsKey(name), _texts(name), String.Empty)
    End Function

    Public Sub Add(ByVal name As String, ByVal text As String, Optional ByVal save As Boolean = True)
        ' Adding a name that exists replaces its text but keeps its place in Names.
        If Not _texts.ContainsKey(name) Then Names.Add(name)
        _texts(name) = text
        If Not save Then Return
        Directory.CreateDirectory(Path.GetDirectoryName(_file))
        ' CRLF and then bare LF become \n, so each message stays on one line: "Out" CRLF "back
        ' soon" is stored as Out\nback soon.
        System.IO.File.WriteAllLines(_file, Names.Select(Function(n) n & "=" & _texts(n).Replace(vbCrLf, "\n").Replace(vbLf, "\n")))
    End Sub
End Class
