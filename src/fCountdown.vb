''' <summary>
''' Subscribes an empty handler to the base Load event, so loading adds no behavior here.
''' </summary>
Public Class fCountdown

    Private Sub fCountdown_Load(sender As Object, e As EventArgs) Handles MyBase.Load
    End Sub
End Class
