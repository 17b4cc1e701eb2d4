Imports System.Net.Sockets
Imports System.Text

''' <summary>
''' A controller connected to the TCP server, keyed by its remote end point.
''' </summary>
Public Class ConnectedClient
    Public ReadOnly Property TcpClient As TcpClient
    Public ReadOnly Property Id As String
    Public Property Task As Task
    ' The text of the last read: each document on an open connection is parsed on its own.
    Public ReadOnly Property Text As String = ""

    Public Sub New(client As TcpClient)
        TcpClient = client
        Id = client.Client.RemoteEndPoint.ToString
    End Sub

    Public Sub AppendData(bytes As Byte(), count As Integer)
        _Text = Encoding.UTF8.GetString(bytes, 0, count)
    End Sub
End Class
