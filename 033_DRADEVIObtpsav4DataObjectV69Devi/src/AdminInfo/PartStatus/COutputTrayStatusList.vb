' Keeps an ordered, typed list of COutputTray objects on top of CollectionBase, storing them
' through its protected List. The indexer and the Add, Insert, Remove, IndexOf and Contains
' members forward to List unchanged. Copy builds a new list from each tray's Copy. Equals compares
' lengths and then trays by position through COutputTray's typed Equals. Searching members go
' through ArrayList's Equals(Object), which COutputTray does not override, so they match by
' reference.
Imports Microsoft.VisualBasic
Imports System
Imports System.Xml.Serialization

Namespace AdminInfo.PartStatus
''' <summary>
''' COutputTrayStatusList class.
''' </summary> 

<XmlType(Namespace:="DataObjectV69.Device.AdminInfo.PartStatus")> _
Public Class COutputTrayStatusList
    Inherits System.Collections.CollectionBase

    Default Public Property Item(ByVal index As Integer) As COutputTray
        Get
            ' CType fails only if something other than a COutputTray was stored. The typed members
            ' here accept nothing else.
            Return CType(List(index), COutputTray)

        End Get
        Set

            List(index) = value
        End Set
    End Property

    ' Function added for add data.
    Public Function Add(ByVal value As COutputTray) As Integer
        Return List.Add(value)
    End Function
    Public Function IndexOf(ByVal value As COutputTray) As Integer
        ' COutputTray only overloads Equals for its own type, so this search compares references.
        ' A separate tray with the same Type and Status returns -1.
        Return List.IndexOf(value)
    End Function
    Public Sub Insert(ByVal index As Integer, ByVal value As COutputTray)
        List.Insert(index, value)
    End Sub
    Public Sub Remove(ByVal value As COutputTray)
        ' Removes by reference, like IndexOf. An item that is not in the list makes CollectionBase
        ' throw ArgumentException.
        List.Remove(value)
    End Sub
    Public Function Contains(ByVal value As COutputTray) As Boolean
        Return (List.Contains(value))
    End Function

    '**********************************************************
    '*  function for coping this class. 
    '**********************************************************

    Public Function Copy() As COutputTrayStatusList
        Dim newObject As COutputTrayStatusList = New COutputTrayStatusList()
        For index As Integer = 0 To Count - 1
            ' Each slot gets a new COutputTray from Copy, so changing a copied tray does not touch
            ' this list's trays.
            newObject.Add(Me(index).Copy())
        Next
        Return newObject
    End Function

    '**********************************************************
    '*  Methods for Testing......
    '**********************************************************

    Public Overloads Function Equals(ByVal objInfo As COutputTrayStatusList) As Boolean
        ' A Nothing argument gives False rather than an exception.
        If (objInfo Is Nothing) Then
            Return False
        End If

        If (objInfo.Count <> Me.Count) Then
            Return False
        End If

        ' Order matters: the same trays in a different order give False unless the swapped trays
        ' have equal values.
        For i As Integer = 0 To Count - 1
            If Not (objInfo(i).Equals(Me(i))) Then
                Return False
            End If
        Next

        Return True

    End Function

End Class
End Namespace
