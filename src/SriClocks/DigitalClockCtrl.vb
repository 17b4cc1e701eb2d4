Namespace SriClocks

    ''' <summary>
    ''' DigitalClock shows the time of day and CountDown shows the time left. Freeze keeps whatever
    ''' Text was last shown, because ShowTime leaves Text alone for it.
    ''' </summary>
    Public Enum ClockType
        DigitalClock
        CountDown
        Freeze
    End Enum

    ''' <summary>
    ''' Shows the time of day, or counts down from CountDownTime, in DigitalColor on its BackColor.
    ''' Text holds what is shown; the control updates itself from its own timer on the UI thread.
    ''' </summary>
    Public Class DigitalClockCtrl
        Inherits UserControl

        ''' <summary>
        ''' Ticking every 100 ms means the shown second changes within a tenth of a second of the
        ''' real boundary. ShowTime repaints only when the text changes, so the extra ticks cost
        ''' little.
        ''' </summary>
        Private WithEvents Ticker As New Timer With {.Interval = 100}
        Private ClockTypeValue As ClockType = ClockType.DigitalClock
        Private DigitalColorValue As Color = Color.Red
        ''' <summary>
        ''' The end instant is fixed when CountDown is set. Each tick works out the time left from
        ''' Now, so late or missed ticks do not make the countdown drift.
        ''' </summary>
        Private CountDownEnd As Date
        ''' <summary>
        ''' Done stops CountDownDone from being raised on every tick after the end has passed.
        ''' Setting CountDown again clears it.
        ''' </summary>
        Private Done As Boolean

        ''' <summary>Raised once when a countdown reaches zero.</summary>
        Public Event CountDownDone()

        Public Sub New()
            DoubleBuffered = True
            ResizeRedraw = True
            ' Text holds the time before the first tick, so a clock that was just built already
            ' paints digits.
            ShowTime()
            Ticker.Start()
        End Sub

        Public Property DigitalColor As Color
            Get
                Return DigitalColorValue
            End Get
            Set(value As Color)
                DigitalColorValue = value
                Invalidate()
            End Set
        End Property

        ''' <summary>The milliseconds to count down, from the moment CountDown is set.</summary>
        Public Property CountDownTime As Double

        Public Property SetClockType As ClockType
            Get
                Return ClockTypeValue
            End Get
            Set(value As ClockType)
                ClockTypeValue = value
                ' CountDownTime is read only here, so it must be set before CountDown is chosen.
                ' Changing it later does not move the end. Choosing CountDown again restarts the
                ' countdown from Now.
                If value = ClockType.CountDown Then
                    CountDownEnd = Now.AddMilliseconds(CountDownTime)
                    Done = False
                End If
                ShowTime()
            End Set
        End Property

        Private Sub Ticker_Tick(sender As Object, e As EventArgs) Handles Ticker.Tick
            ShowTime()
            If ClockTypeValue = ClockType.CountDown And Not Done And Now >= CountDownEnd Then
                Done = True
                RaiseEvent CountDownDone()
            End If
        End Sub

        Private Sub ShowTime()
            Dim Shown As String = Text
            If ClockTypeValue = ClockType.DigitalClock Then
                Shown = Now.ToString("HH:mm:ss")
            ElseIf ClockTypeValue = ClockType.CountDown Then
                ' Partial seconds round up, so 1.2 s left shows 2 and 300 ms left shows 00:00:01
                ' until the end passes. After that, the negative time left is clamped to 0.
                Dim Left As Double = Math.Max(0, Math.Ceiling((CountDownEnd - Now).TotalSeconds))
                ' The hh field is only the hours part of the TimeSpan, so whole days would be
                ' dropped. The colons are escaped because TimeSpan formats need that.
                Shown = TimeSpan.FromSeconds(Left).ToString("hh\:mm\:ss")
            End If
            If Shown <> Text Then
                Text = Shown
                Invalidate()
            End If
        End Sub

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            MyBase.OnPaint(e)
            ' The font height starts at three quarters of the control height. It shrinks only if
            ' the text would be wider than the control. For example, Height 100 gives 75 px, and
            ' text measured 400 px wide in a 200 px control drops it to 37.5 px.
            Dim Size As Single = Height * 0.75F
            Using Probe As New Font(FontFamily.GenericMonospace, Size, FontStyle.Bold, GraphicsUnit.Pixel)
                Size = Math.Min(Size, Size * Width / e.Graphics.MeasureString(Text, Probe).Width)
            End Using
            Using Digits As New Font(FontFamily.GenericMonospace, Size, FontStyle.Bold, GraphicsUnit.Pixel),
                  Brush As New SolidBrush(DigitalColorValue),
                  Format As New StringFormat With {.Alignment = StringAlignment.Center, .LineAlignment = StringAlignment.Center}
                e.Graphics.DrawString(Text, Digits, Brush, ClientRectangle, Format)
            End Using
        End Sub

        Protected Overrides Sub Dispose(disposing As Boolean)
            ' The timer is disposed with the control so it stops ticking into a disposed control.
            If disposing Then Ticker.Dispose()
            MyBase.Dispose(disposing)
        End Sub
    End Class
End Namespace
