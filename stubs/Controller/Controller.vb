' Stand-in for the controller program, which is outside this project: it connects to the display
' (host and port from its arguments, default 127.0.0.1 and 55001), keeps that one connection open,
' sends each profile XML file whose path it reads from standard input (one a line), prints each reply,
' and closes at the end of its input.
Imports System.IO
Imports System.Net.Sockets
Imports System.Text

Module Controller
    Sub Main(args As String())
        Dim Host As String = If(args.Length > 0, args(0), "127.0.0.1")
        Dim Port As Integer = If(args.Length > 1, CInt(args(1)), 55001)
        Using Client As New TcpClient(Host, Port), Stream As NetworkStream = Client.GetStream()
            Dim Reply(4095) As Byte
            Dim Line As String = Console.ReadLine()
            While Line IsNot Nothing
                If Line.Trim() <> "" Then
                    Dim Profile As Byte() = Encoding.UTF8.GetBytes(File.ReadAllText(Line.Trim()))
                    Stream.Write(Profile, 0, Profile.Length)
                    Dim Count As Integer = Stream.Read(Reply, 0, Reply.Length)
                    Console.WriteLine(Encoding.UTF8.GetString(Reply, 0, Count))
                End If
                Line = Console.ReadLine()
            End While
        End Using
    End Sub
End Module
