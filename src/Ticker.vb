''' <summary>
''' A label that draws its TickerText moved by TickerOffset pixels.
''' </summary>
Public Class ScrollingLabel
    Inherits Control

    Public Enum ScrollDirection
        RightToLeft
        LeftToRight
    End Enum

    Private _tickerText As String = String.Empty
    Private _offset As Integer
    Public ScrollStep As Single
    Public Direction As ScrollDirection

    Public Property TickerText As String
        Get
            Return _tickerText
        End Get
        Set(ByVal value As String)
            _tickerText = value
            Invalidate()
        End Set
    End Property

    Public Property TickerOffset As Integer
        Get
            Return _offset
        End Get
        Set(ByVal value As Integer)
            _offset = value
            Invalidate()
        End Set
    End Property

    Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
        MyBase.OnPaint(e)
        TextRenderer.DrawText(e.Graphics, _tickerText, Font, New Point(_offset, 4), ForeColor)
    End Sub
End Class

''' <summary>
''' Drives a ScrollingLabel: moves its text by the step each tick in its direction, and starts it
''' again from the other side once it has gone by.
''' </summary>
Public Class SoundPlayer
    Private ReadOnly _label As ScrollingLabel
    Private WithEvents _timer As New Timer With {.Interval = 40}

    Public Sub New(ByVal label As ScrollingLabel)
        _label = label
        _timer.Start()
    End Sub

    Private Sub Tick(ByVal sender As Object, ByVal e As EventArgs) Handles _timer.Tick
        Dim width As Integer = TextRenderer.MeasureText(_label.TickerText, _label.Font).Width
        Dim stepSize As Integer = CInt(Math.Abs(_label.ScrollStep))
        If _label.Direction = ScrollingLabel.ScrollDirection.RightToLeft Then
            _label.TickerOffset = If(_label.TickerOffset < -width, _label.Width, _label.TickerOffset - stepSize)
        Else
            _label.TickerOffset = If(_label.TickerOffset > _label.Width, -width, _label.TickerOffset + stepSize)
        End If
    End Sub
End Class

''' <summary>
''' Reads the news file shipped beside the program (RSS: channel items with titles) into the
''' buddy list's ticker.
''' </summary>
Public Class Bootstrapper
    Public Sub LoadTicker()
        Dim doc As New Xml.XmlDocument()
        doc.Load(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "ticker.xml"))
        Dim titles As New List(Of String)
        For Each node As Xml.XmlNode In doc.SelectNodes("/rss/channel/item/title")
            titles.Add(node.InnerText)
        Next
        AppState.MessagingWindow.RssTicker.TickerText = String.Join("   +++   ", titles)
    End Sub
End Class
