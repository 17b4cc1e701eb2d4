Imports System.Text
Imports System.Xml.Linq

''' <summary>
''' A reply to the controller: the element's XML as UTF-8 text.
''' </summary>
Public Class XMessage
    Private ReadOnly Message As XElement

    Public Sub New(Message As XElement)
        Me.Message = Message
    End Sub

    Public Function ToByteArray() As Byte()
        Return Encoding.UTF8.GetBytes(Message.ToString(SaveOptions.DisableFormatting))
    End Function
End Class
