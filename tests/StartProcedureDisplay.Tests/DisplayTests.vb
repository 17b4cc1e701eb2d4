Imports Start_Procedure_Display.SriClocks

''' <summary>The jobs of a shown fMain, driven through its own controls and its TCP server.</summary>
Public Class DisplayTests

    <Fact>
    Public Sub FontChoiceSetsTheTitleFonts()
        Display.WithDisplay(
            Sub(Form, Controller)
                ' The test picks the first listed font that differs from the current title font,
                ' so the asserts can only pass if the choice really changed something.
                Dim Chosen As String = Form.CbFont.Items.Cast(Of String).First(Function(Name) Name <> Form.lTitle.Font.Name)
                Form.CbFont.SelectedItem = Chosen
                Assert.Equal(Chosen, Form.lTitle.Font.Name)
                Assert.Equal(Chosen, Form.lPitClosed.Font.Name)
                Assert.Equal(Chosen, Start_Procedure_Display.My.Settings.Font)
            End Sub)
    End Sub

    <Fact>
    Public Sub FontSizesSetTheTextsAndAreKeptForTheNextStart()
        Display.WithDisplay(
            Sub(Form, Controller)
                ' The second WithDisplay builds a new fMain. The 31 and 13 it finds there can only
                ' come from the settings this first form left behind, either when the values
                ' changed or when EXIT was clicked.
                Form.NupFontBig.Value = 31
                Form.NupFontSmall.Value = 13
                Assert.Equal(31.0F, Form.lTitle.Font.Size)
                Assert.Equal(13.0F, Form.lPitClosed.Font.Size)
            End Sub)
        Display.WithDisplay(
            Sub(Form, Controller)
                Assert.Equal(31D, Form.NupFontBig.Value)
                Assert.Equal(13D, Form.NupFontSmall.Value)
            End Sub)
    End Sub

    <Fact>
    Public Sub ControllerProfileIsAnsweredAndItsStartTimeShown()
        Display.WithDisplay(
            Sub(Form, Controller)
                ' The start is ten minutes ahead, so the procedure is still waiting when the
                ' display answers ACK and shows the start time.
                Dim Profile = Display.Procedure(Now.AddMinutes(10), "01:00", "PIT LANE OPEN", "START")
                Assert.Equal("<TextMessage text1=""ACK"" />", Display.Send(Controller, Profile))
                Assert.Equal(Profile.StartTime, Form.tbStart.Text)
                ' "24:00:00" is the stopped marker. The same profile with it gets PROCEDURE
                ' STOPPED instead of ACK, and the box shows the marker.
                Profile.StartTime = "24:00:00"
                Assert.Equal("<TextMessage text1=""PROCEDURE STOPPED"" />", Display.Send(Controller, Profile))
                Assert.Equal("24:00:00", Form.tbStart.Text)

                Profile.StartTime = Now.AddMinutes(20).ToString("HH:mm:ss")
                ' With Split, half the document arrives, then 0.3 s pass before the rest. The
                ' display must hold the first part and answer only once the whole document is in.
                Assert.Equal("<TextMessage text1=""ACK"" />", Display.Send(Controller, Profile, Split:=True))
                Assert.Equal(Profile.StartTime, Form.tbStart.Text)
            End Sub)
    End Sub

    <Fact>
    Public Sub CancelledLogoChoiceKeepsTheLogo()
        Display.WithDisplay(
            Sub(Form, Controller)
                Dim Logo As String = Start_Procedure_Display.My.Settings.LogoPath
                ' The click returns only once the logo chooser has closed. This timer, ticking
                ' inside that wait, closes the newest open form after 500 ms, just as a cancel
                ' would. The setting and the picture must both stay unchanged.
                Dim Cancel As New Timer With {.Interval = 500, .Enabled = True}
                AddHandler Cancel.Tick, Sub() Application.OpenForms.OfType(Of Form).Last.Close()
                Form.BuChangeLogo.PerformClick()
                Cancel.Dispose()
                Assert.Equal(Logo, Start_Procedure_Display.My.Settings.LogoPath)
                Assert.Equal(Logo, Form.pbImage.ImageLocation)
            End Sub)
    End Sub

    <Fact>
    Public Sub StartTimeBoxIsGreenOnlyWhileAControllerIsConnected()
        Display.WithDisplay(
            Sub(Form, Controller)
                ' The box turns green once the server has taken the connection and red once it
                ' sees the controller go. Pumping is needed because both changes come through the
                ' form's own message loop.
                Display.Pump(Function() Form.tbStart.BackColor = Color.Green)
                Assert.Equal(Color.Green, Form.tbStart.BackColor)
                Controller.Close()
                Display.Pump(Function() Form.tbStart.BackColor = Color.Red)
                Assert.Equal(Color.Red, Form.tbStart.BackColor)
            End Sub)
    End Sub

    <Fact>
    Public Sub ProcedureCountsDownToEachStepInTurn()
        Display.WithDisplay(
            Sub(Form, Controller)
                ' The start is 2 s ahead, with steps A, B and C 2 s apart. The main title and
                ' Clock count down to the next step. lPitClosed and ClockPitClosed count down to
                ' the step after it, which is C while B is next.
                Display.Send(Controller, Display.Procedure(Now.AddSeconds(2), "00:02", "A", "B", "C"))
                Display.Pump(Function() Form.lTitle.Text = """A"" IN", 2)
                Assert.Equal("""A"" IN", Form.lTitle.Text)
                Assert.Equal(ClockType.CountDown, Form.Clock.SetClockType)
                Assert.False(Form.lPitClosed.Visible)

                Display.Pump(Function() Form.lTitle.Text = """B"" IN")
                Assert.Equal("""B"" IN", Form.lTitle.Text)
                Assert.Equal("""C"" IN", Form.lPitClosed.Text)
                Assert.True(Form.ClockPitClosed.Visible)
                Assert.Equal(ClockType.CountDown, Form.ClockPitClosed.SetClockType)
                Dim Countdowns = Application.OpenForms.OfType(Of fCountdown).ToList
                ' There is one fCountdown for each screen beyond the first, and each must mirror
                ' both titles of the main form.
                Assert.Equal(Screen.AllScreens.Length - 1, Countdowns.Count)
                For Each Countdown In Countdowns
                    Assert.True(Countdown.Visible)
                    Assert.Equal(Form.lTitle.Text, Countdown.lTitle.Text)
                    Assert.Equal(Form.lPitClosed.Text, Countdown.lPitClosed.Text)
                Next
            End Sub)
    End Sub

    <Fact>
    Public Sub StartedProcedureGoesOnAtTheNextShownStep()
        Display.WithDisplay(
            Sub(Form, Controller)
                ' The start was 5 s ago, with steps 1 min apart and B hidden. The asserts take A
                ' at the start, B at +1 min, C at +2 and D at +3. A has passed and B is skipped,
                ' so C is 1:55 away and D is 2:55 away.
                Dim Profile = Display.Procedure(Now.AddSeconds(-5), "01:00", "A", "B", "C", "D")
                Profile.Show(2) = False
                Display.Send(Controller, Profile)
                Display.Pump(Function() Form.lTitle.Text <> "")
                Assert.Equal("""C"" IN", Form.lTitle.Text)
                ' Only the tens of seconds are fixed, because the clock may have ticked a second
                ' or more by now.
                Assert.StartsWith("00:01:5", Form.Clock.Text)
                Assert.Equal("""D"" IN", Form.lPitClosed.Text)
                Assert.StartsWith("00:02:5", Form.ClockPitClosed.Text)
            End Sub)
    End Sub

    <Fact>
    Public Sub StopShowsTheTimeOfDayAndCountsNothingDown()
        Display.WithDisplay(
            Sub(Form, Controller)
                ' Stopping while nothing runs must do no harm before a procedure is sent.
                Form.bStop.PerformClick()
                Display.Pump(Function() False, 0.3)
                Display.Send(Controller, Display.Procedure(Now.AddMinutes(1), "01:00", "A", "B"))
                Display.Pump(Function() Form.lTitle.Text <> "")
                Assert.Equal(ClockType.CountDown, Form.Clock.SetClockType)

                Form.bStop.PerformClick()
                Display.Pump(Function() False, 0.3)
                Assert.Equal("24:00:00", Form.tbStart.Text)
                Assert.Equal("", Form.lTitle.Text)
                Assert.Equal(ClockType.DigitalClock, Form.Clock.SetClockType)
                ' The stopped clock shows the time of day, at most 2 s behind Now.
                Assert.InRange((Now.TimeOfDay - TimeSpan.Parse(Form.Clock.Text)).TotalSeconds, 0, 2)
            End Sub)
    End Sub
End Class
