Imports System.Net
Imports System.Net.Sockets
Imports System.Threading
Imports System.Xml.Linq

Partial Public Class fMain
    ''' <summary>
    ''' Accepts connections until accepting throws ObjectDisposedException, which is what happens
    ''' once BExit_Click stops the listener. Each client is served by its own ProcessClientAsync
    ''' task, and at the end every open connection is closed and awaited.
    ''' </summary>
    Private Async Sub ThTCP_Sub()
        tokenSource = New CancellationTokenSource()

        listener = New TcpListener(IPAddress.Any, portNumber)
        listener.Start()

        Do
            Try
                Dim newTcpClient = Await listener.AcceptTcpClientAsync()
                Dim client = New ConnectedClient(newTcpClient)
                ' ProcessClientAsync's Finally block takes the same lock to remove a client, so
                ' the binding list and clientTasks are never changed from two threads at once.
                SyncLock clientTasks
                    ClientBindingSource.Add(client)
                    client.Task = ProcessClientAsync(client, tokenSource.Token)
                    clientTasks.Add(client.Task)
                End SyncLock
            Catch ex As ObjectDisposedException
                Exit Do
            End Try
        Loop

        Dim allTasks As Task
        SyncLock clientTasks
            ' Closing a socket makes its pending ReadAsync fail, so that task's ProcessClientAsync
            ' ends through its catch blocks and Finally.
            For i = clients.Count - 1 To 0 Step -1
                clients(i).TcpClient.Close()
            Next i
            allTasks = Task.WhenAll(clientTasks)
        End SyncLock
        ' This is awaited outside the lock, because each finishing task's Finally block must take
        ' that lock.
        Await allTasks

        tokenSource.Dispose()
    End Sub

    Private Async Function ProcessClientAsync(client As ConnectedClient, cancel As CancellationToken) As Task
        Try
            Using stream = client.TcpClient.GetStream()
                Dim bytes = New Byte(client.TcpClient.ReceiveBufferSize - 1) {}
                Dim bytesRead = 1

                ' Reads until the peer closes, which makes ReadAsync return 0, or until a read
                ' throws.
                While bytesRead > 0
                    bytesRead = Await stream.ReadAsync(bytes, 0, bytes.Length, cancel)
                    If bytesRead = 0 Then Exit While
                    client.AppendData(bytes, bytesRead)
                    Dim Xe As XElement
                    Try
                        ' A parse failure is treated as a partial document, so the received bytes
                        ' stay in client and the next read adds to them.
                        Xe = XElement.Parse(client.Text)
                    Catch ex As Xml.XmlException
                        Continue While 'the rest of the document is still to come
                    End Try
                    ' After a full document parses, the buffer is emptied so the next message
                    ' starts fresh. Profile is then handed to CSerialization.FromXElement, and
                    ' RefreshTime shows its start time.
                    client.ClearData()
                    CSerialization.FromXElement(Profile, Xe)
                    RefreshTime()
                    ' No reply is sent while the binding source has no current item.
                    If ClientBindingSource.Current Is Nothing Then Continue While
                    Dim Xmsg As XMessage = Nothing

                    ' A received start time of 24:00:00 is answered with PROCEDURE STOPPED; any
                    ' other start time gets ACK.
                    If Profile.StartTime = "24:00:00" Then
                        Xmsg = New XMessage(<TextMessage text1="PROCEDURE STOPPED"/>)
                    Else
                        Xmsg = New XMessage(<TextMessage text1="ACK"/>)
                    End If
                    Dim BXmsg As Byte() = Xmsg.ToByteArray
                    Await stream.WriteAsync(BXmsg, 0, BXmsg.Length)
                End While
            End Using

        Catch ex As OperationCanceledException
        Catch ex As ObjectDisposedException
        Catch ex As IO.IOException

        Finally
            client.TcpClient.Close()
            SyncLock clientTasks
                ClientBindingSource.Remove(client)
                clientTasks.Remove(client.Task)
            End SyncLock
        End Try
    End Function
End Class
