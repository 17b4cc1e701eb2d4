' Converts objects to and from XML with XmlSerializer, either as files whose names get ".xml"
' appended or as XElement trees. Every method builds its serializer from obj's runtime type, so
' obj must be a non-null instance of the expected type even when it is being read into.
Imports System.IO
Imports System.Xml.Linq
Imports System.Xml.Serialization

Public Module CSerialization

    Public Sub Serialize(ByRef obj As Object, Filename As String)
        Dim sw As StreamWriter = Nothing
        Try
            sw = New System.IO.StreamWriter(Filename & ".xml")
            Dim xs As New XmlSerializer(obj.GetType)
            xs.Serialize(sw, obj)

            sw.Close()
        Finally
            If sw IsNot Nothing Then sw.Close()
        End Try
    End Sub


    Public Sub Deserialize(ByRef obj As Object, Filename As String)
        Dim sr As StreamReader = Nothing
        Try
            ' A missing file leaves obj untouched, so callers can preset defaults. Any read or
            ' parse exception is caught below with the same result.
            If File.Exists(Filename & ".xml") Then
                sr = New StreamReader(Filename & ".xml")
                If sr IsNot Nothing Then
                    Dim xs As New XmlSerializer(obj.GetType)
                    obj = xs.Deserialize(sr)
                    sr.Close()
                End If
            End If
        Catch ex As Exception
            If sr IsNot Nothing Then sr.Close()
        End Try
    End Sub


    Public Function ToXElement(ByRef obj As Object) As XElement

        Dim ms As New MemoryStream
        Dim sw As New StreamWriter(ms)

        Dim xs As New XmlSerializer(obj.GetType)

        xs.Serialize(sw, obj)

        Return XElement.Parse(System.Text.Encoding.UTF8.GetString(ms.ToArray))

    End Function


    Public Sub FromXElement(ByRef obj As Object, Xe As XElement)

        Dim xs As New XmlSerializer(obj.GetType)

        ' CreateReader feeds the element's tree straight to the serializer, and the new object
        ' replaces the caller's obj through ByRef.
        obj = xs.Deserialize(Xe.CreateReader)

    End Sub

End Module
