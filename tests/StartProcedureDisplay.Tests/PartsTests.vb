Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports Start_Procedure_Display.SriClocks

''' <summary>The rules of the parts that the jobs rest on.</summary>
Public Class PartsTests

    <Fact>
    Public Sub CountDownRaisesCountDownDoneOnce()
        Using Clock As New DigitalClockCtrl
            Dim Done As Integer = 0
            AddHandler Clock.CountDownDone, Sub() Done += 1
            ' 300 ms rounds up to 00:00:01 at once. About seven ticks come after the end within
            ' the second of pumping, yet the event must fire exactly once and the text must settle
            ' at 00:00:00.
            Clock.CountDownTime = 300
            Clock.SetClockType = ClockType.CountDown
            Assert.Equal("00:00:01", Clock.Text)
            Display.Pump(Function() False, 1)
            Assert.Equal(1, Done)
            Assert.Equal("00:00:00", Clock.Text)
        End Using
    End Sub

    <Fact>
    Public Sub ClientsWithTheSameIdAreRefused()
        ' Port 0 lets the system pick a free port, which is then read back from LocalEndpoint.
        Dim Listener As New TcpListener(IPAddress.Loopback, 0)
        Listener.Start()
        Dim Port As Integer = CType(Listener.LocalEndpoint, IPEndPoint).Port
        Using First As New TcpClient("127.0.0.1", Port), Second As New TcpClient("127.0.0.1", Port)
            Dim A As TcpClient = Listener.AcceptTcpClient(), B As TcpClient = Listener.AcceptTcpClient()
            Dim Clients As New ConnectedClientCollection
            Clients.Add(New ConnectedClient(A))
            Clients.Add(New ConnectedClient(B))
            ' The two accepted clients share a host but differ in port, so their Ids differ.
            ' Wrapping A again repeats its remote end point and so its Id, and the collection must
            ' refuse it.
            Assert.Throws(Of ArgumentException)(Sub() Clients.Add(New ConnectedClient(A)))
            A.Close()
            B.Close()
        End Using
        Listener.Stop()
    End Sub

    <Fact>
    Public Sub ProfileSurvivesAFileAndAMissingFileChangesNothing()
        Dim Name As String = Path.Combine(Path.GetTempPath(), "CSerializationTest")
        ' These are declared As Object so they pass to CSerialization as it takes them. The member
        ' reads below are therefore late bound.
        Dim Saved As Object = Display.Procedure(Now, "01:30", "A", "B")
        CSerialization.Serialize(Saved, Name)
        Dim Loaded As Object = New CProfile
        CSerialization.Deserialize(Loaded, Name)
        Assert.Equal(Saved.StartTime, Loaded.StartTime)
        Assert.Equal(Saved.Title, Loaded.Title)
        Assert.Equal(Saved.TimeAdd, Loaded.TimeAdd)
        Assert.Equal(Saved.Show, Loaded.Show)

        ' The profile is saved under the name with ".xml" added. Once that file is deleted,
        ' Deserialize must leave Kept as the very same instance.
        File.Delete(Name & ".xml")
        Dim Kept As Object = Loaded
        CSerialization.Deserialize(Kept, Name)
        Assert.Same(Loaded, Kept)

        ' The accented title checks that non-ASCII text survives the trip through an XElement and
        ' back.
        Dim Accented As Object = Display.Procedure(Now, "01:30", "DÉPART")
        CSerialization.FromXElement(Loaded, CSerialization.ToXElement(Accented))
        Assert.Equal("DÉPART", Loaded.Title(1))
    End Sub
End Class
