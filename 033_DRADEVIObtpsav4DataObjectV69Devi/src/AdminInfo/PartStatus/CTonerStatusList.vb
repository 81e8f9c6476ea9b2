' Keeps an ordered, typed list of CTonerStatus entries on top of CollectionBase's protected List.
' The indexer, Add, Insert, Remove, IndexOf and Contains forward unchanged. CTonerStatus does not
' override Equals(Object), so the searching members match by reference. Copy builds a new list
' from each entry's Copy. Equals compares Count and then each pair by position through
' CTonerStatus's typed Equals.
Imports Microsoft.VisualBasic
Imports System
Imports System.Xml.Serialization

Namespace AdminInfo.PartStatus
''' <summary>
''' CTonerStatusList class.
''' </summary> 

<XmlType(Namespace:="DataObjectV69.Device.AdminInfo.PartStatus")> _
Public Class CTonerStatusList
    Inherits System.Collections.CollectionBase

    Default Public Property Item(ByVal index As Integer) As CTonerStatus
        Get
            ' CType fails only if a non-CTonerStatus object was stored. The typed members accept
            ' nothing else.
            Return CType(List(index), CTonerStatus)

        End Get
        Set

            List(index) = value
        End Set
    End Property

    ' Function added for add data.
    Public Function Add(ByVal value As CTonerStatus) As Integer
        Return List.Add(value)
    End Function
    Public Function IndexOf(ByVal value As CTonerStatus) As Integer
        ' Compares by reference, because ArrayList searches with Equals(Object) and CTonerStatus
        ' only overloads Equals for its own type. An equal-valued copy returns -1.
        Return List.IndexOf(value)
    End Function
    Public Sub Insert(ByVal index As Integer, ByVal value As CTonerStatus)
        List.Insert(index, value)
    End Sub
    Public Sub Remove(ByVal value As CTonerStatus)
        ' A CTonerStatus that is not in the list, such as a Copy of one that is, makes
        ' CollectionBase throw ArgumentException.
        List.Remove(value)
    End Sub
    Public Function Contains(ByVal value As CTonerStatus) As Boolean
        Return (List.Contains(value))
    End Function

    '**********************************************************
    '*  function for coping this class. 
    '**********************************************************

    Public Function Copy() As CTonerStatusList
        Dim newObject As CTonerStatusList = New CTonerStatusList()
        For index As Integer = 0 To Count - 1
            ' Copies each entry in order, so the new list holds new CTonerStatus objects with the
            ' same five strings.
            newObject.Add(Me(index).Copy())
        Next
        Return newObject
    End Function

    '**********************************************************
    '*  Methods for Testing......
    '**********************************************************

    Public Overloads Function Equals(ByVal objInfo As CTonerStatusList) As Boolean
        ' A Nothing list counts as unequal, without an exception.
        If (objInfo Is Nothing) Then
            Return False
        End If

        If (objInfo.Count <> Me.Count) Then
            Return False
        End If

        ' Position-sensitive: two lists holding the same toners in a different order compare False
        ' unless the swapped entries match.
        For i As Integer = 0 To Count - 1
            If Not (objInfo(i).Equals(Me(i))) Then
                Return False
            End If
        Next

        Return True

    End Function

End Class
End Namespace
