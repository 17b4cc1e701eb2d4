Imports System.Threading
Imports System.Xml.Linq
Imports System.Drawing.Text
Imports System.Runtime.CompilerServices
Imports System.Net.Sockets


Public Class fMain
    Dim CountDown(4) As fCountdown
    Private portNumber As Integer = 55001
    Private clients As New ConnectedClientCollection()
    Private listener As TcpListener
    Private tokenSource As CancellationTokenSource
    ''' <summary>
    ''' Tasks of running ProcessClientAsync calls. This list is also the lock object for itself and
    ''' for ClientBindingSource.
    ''' </summary>
    Private clientTasks As New List(Of Task)
    Friend WithEvents ClientBindingSource As New BindingSource()
    Dim ThTCP As Thread
    Dim PFC As PrivateFontCollection
    Dim NewFont_FF As FontFamily
    Dim TitleFont As Font
    Dim PitClosedFont As Font
    Dim Profile As New CProfile
    Dim CanMove As Boolean = False
    Dim StartLocation As Point

    Private Sub FMain_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Centres the form on the primary screen: X is the screen's left edge plus half its width
        ' minus half the form's width, and Y is worked out the same way.
        Location = New Point(Screen.PrimaryScreen.Bounds.X + Screen.PrimaryScreen.Bounds.Width / 2 - Width / 2, Screen.PrimaryScreen.Bounds.Y + Screen.PrimaryScreen.Bounds.Height / 2 - Height / 2)

        ' Upgrade copies settings kept from the previous application version. It runs only while
        ' IsUpgraded is False, and the flag is then saved as True.
        If My.Settings.IsUpgraded = False Then
            My.Settings.Upgrade()
            My.Settings.IsUpgraded = True
            My.Settings.Save()
        End If
        If My.Settings.LogoPath = "" Then
            My.Settings.LogoPath = IO.Path.Combine(Application.StartupPath, "Pictures", "LOGO.png")
        End If
        My.Settings.Save()
        pbImage.ImageLocation = My.Settings.LogoPath

        ' Creates one centred countdown form per additional screen. This happens before ChangeFont
        ' and ChangeColor so their styles reach these forms too.
        For I = 1 To Screen.AllScreens.Count - 1
            CountDown(I) = New fCountdown
            Dim Screen As Screen = Screen.AllScreens(I)
            CountDown(I).StartPosition = FormStartPosition.Manual
            CountDown(I).Location = Screen.Bounds.Location + New Point(Screen.Bounds.Width / 2 - CountDown(I).Width / 2, Screen.Bounds.Height / 2 - CountDown(I).Height / 2)
        Next
        ChangeFont()
        ChangeColor()

        Show()

        ' This must be set before the listener thread starts, so that ClientBindingSource.Add puts
        ' clients into this collection, which TiConnected_Tick counts.
        ClientBindingSource.DataSource = clients

        ThTCP = New Thread(AddressOf ThTCP_Sub)
        ThTCP.Start()

        Dim fontsCollection As New InstalledFontCollection
        For Each fontFamily As FontFamily In fontsCollection.Families
            CbFont.Items.Add(fontFamily.Name)
        Next


        ' Assigning a value that differs from the current one raises the change handlers, which
        ' save the settings and rebuild the fonts.
        CbFont.SelectedItem = My.Settings.Font
        NupFontBig.Value = My.Settings.FontSizeBig
        NupFontSmall.Value = My.Settings.FontSizeSmall
    End Sub

    ''' <summary>
    ''' ProcessClientAsync may call this off the UI thread, so the method re-invokes itself on the
    ''' form's thread. Setting tbStart.Text also raises TbStart_TextChanged, which calls Restart
    ''' again.
    ''' </summary>
    Private Sub RefreshTime()
        If Me.InvokeRequired Then
            Me.Invoke(New RefreshTime_Delegate(AddressOf RefreshTime))
        Else
            Restart()
            tbStart.Text = Profile.StartTime
        End If

    End Sub

    Private Delegate Sub RefreshTime_Delegate()

    ''' <summary>
    ''' When the main countdown ends, both clocks freeze on every screen and TiStart is re-enabled,
    ''' so its next tick looks for the following entry.
    ''' </summary>
    Private Sub Clock_CountDownDone() Handles Clock.CountDownDone
        TiStart.Enabled = True
        Clock.SetClockType = SriClocks.ClockType.Freeze
        ClockPitClosed.SetClockType = SriClocks.ClockType.Freeze

        For I = 1 To Screen.AllScreens.Count - 1
            CountDown(I).Clock.SetClockType = Clock.SetClockType
            CountDown(I).ClockPitClosed.SetClockType = ClockPitClosed.SetClockType
        Next
    End Sub

    ''' <summary>
    ''' Walks the entries from the start time to find the one now due. Example: start 10:00:00
    ''' (36,000,000 ms), TimeAdd(1) and TimeAdd(2) both 05:00, and the time now 10:07. The start
    ''' passes through 36,300,000 and stops at 36,600,000, so Index 3 gets 180,000 ms.
    ''' </summary>
    Private Sub TStart_Tick(sender As Object, e As EventArgs) Handles TiStart.Tick
        If tbStart.MaskFull = True Then 'detect if time has been inserted
            Dim ok As Boolean = False
            Dim GlobalStartTime As Long = HmsToMilliseconds(tbStart.Text) 'get startTime converted in Ms
            Dim Index As Integer = 1
            ' An entry is passed only if its duration parses below 2000000000 and a next title
            ' exists. Otherwise every entry is over, so TiStop is armed and ticking stops.
            While GlobalStartTime < Now.TimeOfDay.TotalMilliseconds And Index < 15 'at start search the first item that is not started
                If (MinSecToMilliseconds(Profile.TimeAdd(Index)) < 2000000000) And Profile.Title(Index + 1) <> "" Then 'if entry is not 00:00:00 and title not ""
                    GlobalStartTime += MinSecToMilliseconds(Profile.TimeAdd(Index)) 'add time to the start time
                    Index += 1
                Else
                    TiStop.Enabled = True
                    TiStart.Enabled = False
                    Exit Sub
                End If
            End While

            ' Skips entries whose Show flag is off, adding their durations, until it reaches one
            ' that cannot be passed.
            While Profile.Show(Index) = False Or Index > 14  'search if nothing is shown in the Timerscreen
                If (MinSecToMilliseconds(Profile.TimeAdd(Index)) < 2000000000) And Profile.Title(Index + 1) <> "" Then
                    GlobalStartTime += MinSecToMilliseconds(Profile.TimeAdd(Index))
                    Index += 1
                Else
                    Exit While
                End If
            End While

            If Profile.Show(Index) Then

                ' And binds tighter than Or, so entry 1 appears only within 180,000 ms of its
                ' start while later entries appear at once. With a 10:00:00 start, at 09:58:00 the
                ' sum is 36,060,000, past 36,000,000, so the countdown shows; at 09:56:00 the sum
                ' is 35,940,000 and the tick waits.
                If Index = 1 And Now.TimeOfDay.TotalMilliseconds + 180000 > GlobalStartTime Or Index > 1 Then
                    Clock.CountDownTime = GlobalStartTime - Now.TimeOfDay.TotalMilliseconds
                    Clock.SetClockType = SriClocks.ClockType.CountDown

                    lTitle.Text = """" & Profile.Title(Index) & """" & " IN"

                    pbImage.ImageLocation = My.Settings.LogoPath
                    ok = True
                End If

                If ok Then
                    TiStart.Enabled = False
                    ' From entry 2 on, a second countdown targets the last entry: durations are
                    ' summed while the next title is set. With titles 1 to 3 filled and 4 empty,
                    ' the loop stops at Index 3.
                    If Index > 1 Then
                        GlobalStartTime = HmsToMilliseconds(tbStart.Text)
                        Index = 1
                        While Profile.Title(Index + 1) <> "" And Index < 15
                            GlobalStartTime += MinSecToMilliseconds(Profile.TimeAdd(Index))
                            Index += 1
                        End While
                        lPitClosed.Text = """" & Profile.Title(Index) & """" & " IN"
                        ' The second line is hidden when it names the same entry as the main
                        ' title.
                        lPitClosed.Visible = (lPitClosed.Text <> lTitle.Text)
                        ClockPitClosed.Visible = (lPitClosed.Text <> lTitle.Text)
                        ClockPitClosed.CountDownTime = GlobalStartTime - Now.TimeOfDay.TotalMilliseconds
                        ClockPitClosed.SetClockType = SriClocks.ClockType.CountDown
                    End If

                    ' Index is reused as the screen counter, and each window copies the main
                    ' form's state.
                    For Index = 1 To Screen.AllScreens.Count - 1

                        CountDown(Index).Show()
                        CountDown(Index).Clock.Visible = Clock.Visible
                        CountDown(Index).Clock.CountDownTime = Clock.CountDownTime
                        CountDown(Index).Clock.SetClockType = Clock.SetClockType
                        CountDown(Index).Clock.DigitalColor = Color.FromArgb(My.Settings.ColorTopTimer)
                        CountDown(Index).lPitClosed.Text = lPitClosed.Text
                        CountDown(Index).lPitClosed.Visible = lPitClosed.Visible
                        CountDown(Index).ClockPitClosed.Visible = ClockPitClosed.Visible
                        CountDown(Index).ClockPitClosed.DigitalColor = Color.FromArgb(My.Settings.ColorBottomTimer)
                        CountDown(Index).ClockPitClosed.CountDownTime = ClockPitClosed.CountDownTime
                        CountDown(Index).ClockPitClosed.SetClockType = ClockPitClosed.SetClockType
                        CountDown(Index).lTitle.Text = lTitle.Text
                        CountDown(Index).pbImage.ImageLocation = pbImage.ImageLocation
                    Next
                End If
            Else
                TiStart.Enabled = False
            End If
        End If
    End Sub


    ''' <summary>
    ''' Example: 01:02:03 gives (3600 + 120 + 3) * 1000 = 3,723,000 ms. Fewer than three parts or a
    ''' non-numeric part returns 2000000000.
    ''' </summary>
    Private Function HmsToMilliseconds(Time As String) As Long
        Try
            Dim Hms As String() = Time.Split(":")
            Return ((CType(Hms(0), Integer) * 3600) + (CType(Hms(1), Integer) * 60) + CType(Hms(2), Integer)) * 1000
        Catch ex As Exception
            Return 2000000000
        End Try
    End Function

    ''' <summary>
    ''' Example: 05:30 gives (300 + 30) * 1000 = 330,000 ms. Any parse failure returns 2000000000,
    ''' which TStart_Tick treats as an entry it cannot pass.
    ''' </summary>
    Private Function MinSecToMilliseconds(Time As String) As Long
        Try
            Dim MinSec As String() = Time.Split(":")
            Return ((CType(MinSec(0), Integer) * 60) + CType(MinSec(1), Integer)) * 1000
        Catch ex As Exception
            Return 2000000000
        End Try
    End Function

    ''' <summary>
    ''' Returns every screen to the plain digital clock and lets TiStart search again. Each window
    ''' is hidden in its own Try, so one failure does not stop the loop.
    ''' </summary>
    Private Sub Restart()
        Try
            TiStop.Enabled = False
            lTitle.Text = ""
            lPitClosed.Visible = False
            ClockPitClosed.Visible = False
            Clock.Visible = True
            Clock.SetClockType = SriClocks.ClockType.DigitalClock
            For I = 1 To Screen.AllScreens.Count - 1
                Try
                    CountDown(I).Visible = False
                Catch ex As Exception
                End Try
            Next
            TiStart.Enabled = True
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Cancels pending reads and stops the listener so ThTCP_Sub's accept loop ends, then exits.
    ''' </summary>
    Private Sub BExit_Click(sender As Object, e As EventArgs) Handles bExit.Click
        tokenSource.Cancel()
        listener.Stop()
        ThTCP.Abort()
        Application.Exit()
    End Sub

    Private Sub TbStart_TextChanged(sender As Object, e As EventArgs) Handles tbStart.TextChanged
        If tbStart.MaskFull = True Then 'detect if time has been inserted
            Restart()
        End If
    End Sub


    ''' <summary>
    ''' Setting the text raises TbStart_TextChanged, which restarts against 86,400,000 ms.
    ''' </summary>
    Private Sub BStop_Click(sender As Object, e As EventArgs) Handles bStop.Click
        tbStart.Text = "24:00:00"
    End Sub

    ''' <summary>
    ''' Runs once, after TStart_Tick finds every entry passed.
    ''' </summary>
    Private Sub TStop_Tick(sender As Object, e As EventArgs) Handles TiStop.Tick
        TiStop.Enabled = False

        For I = 1 To Screen.AllScreens.Count - 1
            Try
                CountDown(I).Visible = False
            Catch ex As Exception
            End Try

        Next

    End Sub

    Private Sub TiConnected_Tick(sender As Object, e As EventArgs) Handles TiConnected.Tick
        If clients.Count > 0 Then
            tbStart.BackColor = Color.Green
        Else
            tbStart.BackColor = Color.Red
        End If
    End Sub

    Private Sub BuChangeLogo_Click(sender As Object, e As EventArgs) Handles BuChangeLogo.Click
        ofdLogo.InitialDirectory = Application.StartupPath & "\Pictures\"
        If ofdLogo.ShowDialog() <> DialogResult.OK Then Exit Sub
        My.Settings.LogoPath = ofdLogo.FileName
        My.Settings.Save()
        pbImage.ImageLocation = My.Settings.LogoPath

        For I = 1 To Screen.AllScreens.Count - 1
            CountDown(I).pbImage.ImageLocation = pbImage.ImageLocation
        Next
    End Sub

    ''' <summary>
    ''' Items whose state is exactly NoFocusRect or ComboBoxEdit get dark grey, and any other state
    ''' gets black. Each name is drawn in its own font, and sender is read late-bound.
    ''' </summary>
    Private Sub ComboBox_DrawItem(sender As Object, e As DrawItemEventArgs) Handles CbFont.DrawItem


        If e.Index >= 0 Then
            Dim rect As Rectangle = e.Bounds

            If Not e.State = DrawItemState.NoFocusRect And Not e.State = DrawItemState.ComboBoxEdit Then
                e.Graphics.FillRectangle(Brushes.Black, rect)
            Else
                Using GreyBrush As New SolidBrush(Color.FromArgb(64, 64, 64))
                    e.Graphics.FillRectangle(GreyBrush, rect)
                End Using
            End If
            Dim itemText As String = sender.Items(e.Index)
            Dim itemBrush As Brush = Brushes.White
            Using itemFont As New Font(itemText, CType(sender.Font.Size, Single), FontStyle.Regular)
                e.Graphics.DrawString(itemText, itemFont, itemBrush, rect.X, rect.Y)
            End Using
        End If
    End Sub

    Private Sub CbFont_SelectedIndexChanged(sender As Object, e As EventArgs) Handles CbFont.SelectedIndexChanged
        My.Settings.Font = CbFont.SelectedItem.ToString
        ChangeFont()
        My.Settings.Save()
    End Sub

    ''' <summary>
    ''' The press point inside the form is kept so it stays under the cursor while dragging: pressed
    ''' at (10, 5) with the cursor at screen (510, 305) gives Location (500, 300).
    ''' </summary>
    Private Sub fMain_MouseDown(sender As Object, e As MouseEventArgs) Handles MyBase.MouseDown
        If e.Button = System.Windows.Forms.MouseButtons.Left Then
            CanMove = True
            StartLocation = e.Location
        End If
    End Sub

    Private Sub fMain_MouseUp(sender As Object, e As MouseEventArgs) Handles MyBase.MouseUp
        CanMove = False
    End Sub

    Private Sub fMain_MouseMove(sender As Object, e As MouseEventArgs) Handles MyBase.MouseMove
        If CanMove = True Then
            Me.Location = PointToScreen(e.Location) - StartLocation
        End If
    End Sub

    Private Sub NupFontBig_ValueChanged(sender As Object, e As EventArgs) Handles NupFontBig.ValueChanged
        My.Settings.FontSizeBig = NupFontBig.Value
        ChangeFont()
        My.Settings.Save()
    End Sub

    Private Sub NupFontSmall_ValueChanged(sender As Object, e As EventArgs) Handles NupFontSmall.ValueChanged
        My.Settings.FontSizeSmall = NupFontSmall.Value
        ChangeFont()
        My.Settings.Save()
    End Sub

    ''' <summary>
    ''' The old fonts are disposed only after every label has switched to the new ones.
    ''' </summary>
    Private Sub ChangeFont()
        Dim OldTitleFont As Font = TitleFont, OldPitClosedFont As Font = PitClosedFont
        TitleFont = New Font(My.Settings.Font, My.Settings.FontSizeBig, FontStyle.Regular, GraphicsUnit.Point)
        PitClosedFont = New Font(My.Settings.Font, My.Settings.FontSizeSmall, FontStyle.Regular, GraphicsUnit.Point)

        lTitle.Font = TitleFont
        lPitClosed.Font = PitClosedFont
        For I = 1 To Screen.AllScreens.Count - 1
            If Not CountDown(I) Is Nothing Then
                CountDown(I).lTitle.Font = TitleFont
                CountDown(I).lPitClosed.Font = PitClosedFont
            End If
        Next
        OldTitleFont?.Dispose()
        OldPitClosedFont?.Dispose()
    End Sub

    Private Sub ChangeColor()
        lTitle.ForeColor = Color.FromArgb(My.Settings.ColorTopText)
        lPitClosed.ForeColor = Color.FromArgb(My.Settings.ColorBottomText)
        Clock.DigitalColor = Color.FromArgb(My.Settings.ColorTopTimer)
        ClockPitClosed.DigitalColor = Color.FromArgb(My.Settings.ColorBottomTimer)
        For I = 1 To Screen.AllScreens.Count - 1
            If Not CountDown(I) Is Nothing Then
                CountDown(I).lTitle.ForeColor = Color.FromArgb(My.Settings.ColorTopText)
                CountDown(I).lPitClosed.ForeColor = Color.FromArgb(My.Settings.ColorBottomText)
                CountDown(I).Clock.DigitalColor = Color.FromArgb(My.Settings.ColorTopTimer)
                CountDown(I).ClockPitClosed.DigitalColor = Color.FromArgb(My.Settings.ColorBottomTimer)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Only OK stores the colour, which ChangeColor then applies to every screen.
    ''' </summary>
    Private Sub BuColorTopText_Click(sender As Object, e As EventArgs) Handles BuColorTopText.Click
        CdColor.Color = Color.FromArgb(My.Settings.ColorTopText)
        If CdColor.ShowDialog = DialogResult.OK Then

            My.Settings.ColorTopText = CdColor.Color.ToArgb
            ChangeColor()
            CdColor.Dispose()
        End If
    End Sub

    Private Sub BuColorTopTimer_Click(sender As Object, e As EventArgs) Handles BuColorTopTimer.Click
        CdColor.Color = Color.FromArgb(My.Settings.ColorTopTimer)
        If CdColor.ShowDialog = DialogResult.OK Then
            My.Settings.ColorTopTimer = CdColor.Color.ToArgb
            ChangeColor()
            CdColor.Dispose()
        End If
    End Sub


    Private Sub BuColorBottomText_Click(sender As Object, e As EventArgs) Handles BuColorBottomText.Click
        CdColor.Color = Color.FromArgb(My.Settings.ColorBottomText)
        If CdColor.ShowDialog = DialogResult.OK Then
            My.Settings.ColorBottomText = CdColor.Color.ToArgb
            ChangeColor()
            CdColor.Dispose()
        End If
    End Sub

    Private Sub BuColorBottomTimer_Click(sender As Object, e As EventArgs) Handles BuColorBottomTimer.Click
        CdColor.Color = Color.FromArgb(My.Settings.ColorBottomTimer)
        If CdColor.ShowDialog = DialogResult.OK Then
            My.Settings.ColorBottomTimer = CdColor.Color.ToArgb
            ChangeColor()
            CdColor.Dispose()
        End If
    End Sub
End Class
