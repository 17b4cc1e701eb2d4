Imports System.Net.Sockets
Imports System.Text

''' <summary>
''' A controller connected to the TCP server, keyed by its remote end point.
''' </summary>
Public Class ConnectedClient
    Public ReadOnly Property TcpClient As TcpClient
    Public ReadOnly Property Id As String
    Public Property Task As Task
    ' The text read since the last whole document: a document may come in several reads.
    Public ReadOnly Property Text As String = ""
    Private ReadOnly Decoder As Decoder = Encoding.UTF8.GetDecoder

    Public Sub New(client As TcpClient)
        TcpClient = client
        Id = client.Client.RemoteEndPoint.ToString
    End Sub

    Public Sub AppendData(bytes As Byte(), count As Integer)
        Dim chars(Decoder.GetCharCount(bytes, 0, count) - 1) As Char
        Decoder.GetChars(bytes, 0, count, chars, 0)
        _Text &= New String(chars)
    End Sub

    Public Sub ClearData()
        _Text = ""
    End Sub
End Class
