''' <summary>
''' The byte forms the protocol needs. Packet data is held in strings of one character a byte.
''' </summary>
Public NotInheritable Class PasswordEncoder
    Private Shared ReadOnly RoastKey As Byte() = {&HF3, &H26, &H81, &HC4, &H39, &H86, &HDB, &H92, &H71, &HA3, &HB9, &HE6, &H53, &H7A, &H95, &H7C}

    ''' <summary>The sign-on password form: each byte XORed with the protocol's roasting table.</summary>
    Public Shared Function Roast(ByVal password As String) As String
        Dim sb As New StringBuilder
        For i As Integer = 0 To password.Length - 1
            sb.Append(ChrW((AscW(password(i)) And &HFF) Xor RoastKey(i Mod RoastKey.Length)))
        Next
        Return sb.ToString()
    End Function

    ''' <summary>Bytes from their hex form; a pair that is not hex gives 0.</summary>
    Public Shared Function FromHex(ByVal hex As String) As String
        Dim sb As New StringBuilder
        For i As Integer = 0 To hex.Length - 2 Step 2
            Dim b As Integer
            Integer.TryParse(hex.Substring(i, 2), Globalization.NumberStyles.HexNumber, Nothing, b)
            sb.Append(ChrW(b))
        Next
        Return sb.ToString()
    End Function

    ''' <summary>The hex form of bytes.</summary>
    Public Shared Function ToHex(ByVal data As String) As String
        Dim sb As New StringBuilder
        For Each c As Char In data
            sb.Append((AscW(c) And &HFF).ToString("X2"))
        Next
        Return sb.ToString()
    End Function

    ''' <summary>A word, big-endian.</summary>
    Public Shared Function Word(ByVal value As Integer) As String
        Return ChrW((value >> 8) And &HFF) & ChrW(value And &HFF)
    End Function

    ''' <summary>A dword, big-endian.</summary>
    Public Shared Function Dword(ByVal value As Double) As String
        Dim v As Long = CLng(value) And &HFFFFFFFFL
        Return Word(CInt(v >> 16)) & Word(CInt(v And &HFFFF))
    End Function
End Class

''' <summary>
''' Reads bytes, words, dwords and strings from packet data. With peek set a read leaves the
''' position where it was. Reads past the end give 0 and still move on.
''' </summary>
Public Class PacketReader
    Private _data As String = String.Empty
    Private _pos As Integer

    Public Sub Load(ByVal data As String)
        _data = data
        _pos = 0
    End Sub

    Public Sub Skip(ByVal count As Integer)
        _pos += count
    End Sub

    Private Function Take(ByVal count As Integer, ByVal peek As Boolean) As String
        Dim s As String = If(_pos < _data.Length, _data.Substring(_pos, Math.Min(count, _data.Length - _pos)), String.Empty)
        If Not peek Then _pos += count
        Return s.PadRight(count, ChrW(0))
    End Function

    Public Function ReadByte(ByVal peek As Boolean) As Integer
        Return AscW(Take(1, peek)) And &HFF
    End Function

    Public Function ReadString(ByVal count As Integer, ByVal peek As Boolean) As String
        Return Take(count, peek)
    End Function

    Public Function ReadWord(ByVal peek As Boolean) As Integer
        Dim s As String = Take(2, peek)
        Return (AscW(s(0)) And &HFF) << 8 Or (AscW(s(1)) And &HFF)
    End Function

    Public Function ReadDword(ByVal peek As Boolean) As Double
        Dim s As String = Take(4, peek)
        Dim v As Long = 0
        For Each c As Char In s
            v = v << 8 Or (AscW(c) And &HFF)
        Next
        Return v
    End Function

    Public Function Position() As Integer
        Return _pos
    End Function

    Public Function AtEnd() As Boolean
        Return _pos >= _data.Length
    End Function
End Class

''' <summary>
''' Builds a SNAC: family, subtype, flags, request id, then bytes, words, dwords, strings and TLVs
''' in the order they were added. A TLV started with AddTlv(type, data) returns its key, and
''' AppendToTlv(key, data) adds to it until the buffer is made.
''' </summary>
Public Class PacketWriter
    Private ReadOnly _family As Integer
    Private ReadOnly _subtype As Integer
    Private ReadOnly _parts As New List(Of String)
    Private ReadOnly _tlvTypes As New Dictionary(Of Integer, Integer)

    Public Sub New(ByVal family As Integer, ByVal subtype As Integer)
        _family = family
        _subtype = subtype
    End Sub

    Public Sub AddByte(ByVal value As Byte)
        _parts.Add(ChrW(value))
    End Sub

    Public Sub AddWord(ByVal value As Integer)
        _parts.Add(PasswordEncoder.Word(value))
    End Sub

    Public Sub AddDword(ByVal value As Double)
        _parts.Add(PasswordEncoder.Dword(value))
    End Sub

    Public Sub AddString(ByVal value As String)
        _parts.Add(value)
    End Sub

    Public Function AddTlv(ByVal type As Integer, ByVal data As String) As String
        _parts.Add(data)
        _tlvTypes(_parts.Count - 1) = type
        Return CStr(_parts.Count - 1)
    End Function

    Public Sub AppendToTlv(ByVal key As String, ByVal data As String)
        _parts(CInt(key)) &= data
    End Sub

    ''' <summary>The SNAC as bytes; with reset set the writer is emptied for the next one.</summary>
    Public Function MakeBuffer(ByVal reset As Boolean) As String
        Dim sb As New StringBuilder(PasswordEncoder.Word(_family) & PasswordEncoder.Word(_subtype) & PasswordEncoder.Word(0) & PasswordEncoder.Dword(0.0))
        For i As Integer = 0 To _parts.Count - 1
            If _tlvTypes.ContainsKey(i) Then sb.Append(PasswordEncoder.Word(_tlvTypes(i)) & PasswordEncoder.Word(_parts(i).Length))
            sb.Append(_parts(i))
        Next
        If reset Then
            _parts.Clear()
            _tlvTypes.Clear()
        End If
        Return sb.ToString()
    End Function
End Class
