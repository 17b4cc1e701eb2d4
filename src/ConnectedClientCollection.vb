' Holds connected clients keyed by their Id, so adding a client with a duplicate Id is rejected.
Imports System.Collections.ObjectModel
Imports System.Net.Sockets
Imports System.Xml.Serialization

Public Class ConnectedClientCollection
    Inherits KeyedCollection(Of String, ConnectedClient)

    Protected Overrides Function GetKeyForItem(item As ConnectedClient) As String
        Return item.Id
    End Function
End Class
