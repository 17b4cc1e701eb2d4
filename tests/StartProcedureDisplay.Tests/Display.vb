Imports System.Net.Sockets
Imports System.Text

''' <summary>
''' Runs a real fMain on the test's thread, as the program shows it, and plays the controller against it.
''' </summary>
Friend Module Display

    ''' <summary>Shows a real fMain, connects a controller to it, runs the test, and ends with EXIT.</summary>
    Sub WithDisplay(Test As Action(Of fMain, TcpClient))
        Dim Form As New fMain
        Form.Show()
        Try
            Using Controller = Connect()
                Test(Form, Controller)
            End Using
        Finally
            ' EXIT once the server has seen the controller go.
            Pump(Function() Form.ClientBindingSource.Count = 0)
            Pump(Function() False, 0.1)
            Form.bExit.PerformClick()
            Pump(Function() False, 0.2)
        End Try
    End Sub

    ''' <summary>Handles the form's messages and timers until the condition holds or the time is up.</summary>
    Sub Pump(Condition As Func(Of Boolean), Optional Seconds As Double = 5)
        Dim Deadline As Date = Now.AddSeconds(Seconds)
        While Not Condition() And Now < Deadline
            Application.DoEvents()
            Threading.Thread.Sleep(10)
        End While
    End Sub

    Function Connect() As TcpClient
        Dim Controller As TcpClient = Nothing
        Pump(Function()
                 Try
                     Controller = New TcpClient("127.0.0.1", 55001)
                 Catch ex As SocketException
                 End Try
                 Return Controller IsNot Nothing
             End Function)
        Return Controller
    End Function

    ''' <summary>Sends the profile as the controller does, in two parts when Split, and returns the display's reply.</summary>
    Function Send(Controller As TcpClient, Profile As CProfile, Optional Split As Boolean = False) As String
        Dim Bytes As Byte() = Encoding.UTF8.GetBytes(CSerialization.ToXElement(Profile).ToString)
        Dim Stream As NetworkStream = Controller.GetStream
        Dim Half As Integer = If(Split, Bytes.Length \ 2, 0)
        Stream.Write(Bytes, 0, Half)
        Pump(Function() False, If(Split, 0.3, 0))
        Stream.Write(Bytes, Half, Bytes.Length - Half)
        Dim Reply(4095) As Byte
        Dim Read = Stream.ReadAsync(Reply, 0, Reply.Length)
        Pump(Function() Read.IsCompleted)
        Return If(Read.Wait(0), Encoding.UTF8.GetString(Reply, 0, Read.Result), Nothing)
    End Function

    ''' <summary>A procedure whose steps, all shown, follow each other Interval ("MM:SS") apart.</summary>
    Function Procedure(Start As Date, Interval As String, ParamArray Titles As String()) As CProfile
        Dim Profile As New CProfile With {.StartTime = Start.ToString("HH:mm:ss")}
        For I = 1 To Titles.Length
            Profile.Title(I) = Titles(I - 1)
            Profile.TimeAdd(I) = Interval
            Profile.Show(I) = True
        Next
        Return Profile
    End Function
End Module
