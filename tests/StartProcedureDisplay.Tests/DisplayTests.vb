Imports System.Net.Sockets
Imports Start_Procedure_Display.SriClocks

''' <summary>The jobs of a shown fMain, driven through its own controls and its TCP server.</summary>
Public Class DisplayTests

    <Fact>
    Public Sub FontChoiceSetsTheTitleFonts()
        Dim Form = Display.Start()
        Try
            Dim Chosen As String = Form.CbFont.Items.Cast(Of String).First(Function(Name) Name <> Form.lTitle.Font.Name)
            Form.CbFont.SelectedItem = Chosen
            Assert.Equal(Chosen, Form.lTitle.Font.Name)
            Assert.Equal(Chosen, Form.lPitClosed.Font.Name)
            Assert.Equal(Chosen, Start_Procedure_Display.My.Settings.Font)
        Finally
            Display.Exit(Form)
        End Try
    End Sub

    <Fact>
    Public Sub FontSizesSetTheTextsAndAreKeptForTheNextStart()
        Dim Form = Display.Start()
        Try
            Form.NupFontBig.Value = 31
            Form.NupFontSmall.Value = 13
            Assert.Equal(31.0F, Form.lTitle.Font.Size)
            Assert.Equal(13.0F, Form.lPitClosed.Font.Size)
        Finally
            Display.Exit(Form)
        End Try
        Form = Display.Start()
        Try
            Assert.Equal(31D, Form.NupFontBig.Value)
            Assert.Equal(13D, Form.NupFontSmall.Value)
        Finally
            Display.Exit(Form)
        End Try
    End Sub

    <Fact>
    Public Sub ControllerProfileIsAnsweredAndItsStartTimeShown()
        Dim Form = Display.Start()
        Try
            Using Controller = Display.Connect()
                Dim Profile = Display.Procedure(Now.AddMinutes(10), "01:00", "PIT LANE OPEN", "START")
                Assert.Equal("<TextMessage text1=""ACK"" />", Display.Send(Controller, Profile))
                Assert.Equal(Profile.StartTime, Form.tbStart.Text)
                Profile.StartTime = "24:00:00"
                Assert.Equal("<TextMessage text1=""PROCEDURE STOPPED"" />", Display.Send(Controller, Profile))
                Assert.Equal("24:00:00", Form.tbStart.Text)
            End Using
        Finally
            Display.Exit(Form)
        End Try
    End Sub

    <Fact>
    Public Sub StartTimeBoxIsGreenOnlyWhileAControllerIsConnected()
        Dim Form = Display.Start()
        Try
            Using Controller = Display.Connect()
                Display.Pump(Function() Form.tbStart.BackColor = Color.Green)
                Assert.Equal(Color.Green, Form.tbStart.BackColor)
            End Using
            Display.Pump(Function() Form.tbStart.BackColor = Color.Red)
            Assert.Equal(Color.Red, Form.tbStart.BackColor)
        Finally
            Display.Exit(Form)
        End Try
    End Sub

    <Fact>
    Public Sub ProcedureCountsDownToEachStepInTurn()
        Dim Form = Display.Start()
        Try
            Using Controller = Display.Connect()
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
                For Each Countdown In Application.OpenForms.OfType(Of fCountdown)
                    Assert.True(Countdown.Visible)
                    Assert.Equal(Form.lTitle.Text, Countdown.lTitle.Text)
                    Assert.Equal(Form.lPitClosed.Text, Countdown.lPitClosed.Text)
                Next
            End Using
        Finally
            Display.Exit(Form)
        End Try
    End Sub

    <Fact>
    Public Sub StartedProcedureGoesOnAtTheNextShownStep()
        Dim Form = Display.Start()
        Try
            Using Controller = Display.Connect()
                Dim Profile = Display.Procedure(Now.AddSeconds(-5), "01:00", "A", "B", "C", "D")
                Profile.Show(2) = False
                Display.Send(Controller, Profile)
                Display.Pump(Function() Form.lTitle.Text <> "")
                Assert.Equal("""C"" IN", Form.lTitle.Text)
                Assert.StartsWith("00:01:5", Form.Clock.Text)
                Assert.Equal("""D"" IN", Form.lPitClosed.Text)
                Assert.StartsWith("00:02:5", Form.ClockPitClosed.Text)
            End Using
        Finally
            Display.Exit(Form)
        End Try
    End Sub

    <Fact>
    Public Sub StopShowsTheTimeOfDayAndCountsNothingDown()
        Dim Form = Display.Start()
        Try
            Form.bStop.PerformClick()
            Display.Pump(Function() False, 0.3)
            Using Controller = Display.Connect()
                Display.Send(Controller, Display.Procedure(Now.AddMinutes(1), "01:00", "A", "B"))
                Display.Pump(Function() Form.lTitle.Text <> "")
            End Using
            Assert.Equal(ClockType.CountDown, Form.Clock.SetClockType)

            Form.bStop.PerformClick()
            Display.Pump(Function() False, 0.3)
            Assert.Equal("24:00:00", Form.tbStart.Text)
            Assert.Equal("", Form.lTitle.Text)
            Assert.Equal(ClockType.DigitalClock, Form.Clock.SetClockType)
            Assert.Equal(Now.ToString("HH:mm"), Form.Clock.Text.Substring(0, 5))
        Finally
            Display.Exit(Form)
        End Try
    End Sub
End Class
