' Keeps an ordered, typed list of CKeyDeviceInfo items on top of CollectionBase, whose protected
' List does the actual storing. The indexer, Add, Insert, Remove, IndexOf and Contains pass
' straight through to List, so positions start at zero and an out-of-range index raises
' ArgumentOutOfRangeException. Copy and Equals walk the items by position and hand each item to
' its own Copy or Equals.
Imports Microsoft.VisualBasic 
Imports System 
Imports System.Xml.Serialization

Namespace AdminInfo.PartStatus
''' <summary>
''' CKeyDeviceList class.
''' </summary> 
Public Class CKeyDeviceList
    
    Inherits System.Collections.CollectionBase 

    <XmlElement("KeyDevice")> _
    Default Public Property Item(ByVal index As Integer) As CKeyDeviceInfo
        Get
            ' CType raises InvalidCastException only if a non-CKeyDeviceInfo object got into the
            ' list. The typed members here accept nothing else.
            Return CType(List(index), CKeyDeviceInfo)

        End Get
        Set

            List(index) = value
        End Set
    End Property

    ' Function added for add data.
    Public Function Add(ByVal value As CKeyDeviceInfo) As Integer
        ' Returns the zero-based slot the item went into. The first Add on an empty list returns
        ' 0, and the next returns 1.
        Return List.Add(value)
    End Function
    Public Function IndexOf(ByVal value As CKeyDeviceInfo) As Integer
        Return List.IndexOf(value)
    End Function
    Public Sub Insert(ByVal index As Integer, ByVal value As CKeyDeviceInfo)
        List.Insert(index, value)
    End Sub
    Public Sub Remove(ByVal value As CKeyDeviceInfo)
        ' CollectionBase throws ArgumentException when the item is not in the list, instead of
        ' quietly doing nothing.
        List.Remove(value)
    End Sub
    Public Function Contains(ByVal value As CKeyDeviceInfo) As Boolean
        Return (List.Contains(value))
    End Function

    '**********************************************************
    '*  function for coping this class. 
    '**********************************************************

    Public Function Copy() As CKeyDeviceList
        Dim newObject As CKeyDeviceList = New CKeyDeviceList()
        For index As Integer = 0 To Count - 1
            ' Adds the result of each item's Copy in the same order, not the item itself, so the
            ' new list's slots hold what Copy returned.
            newObject.Add(Me(index).Copy())
        Next
        Return newObject
    End Function

    '**********************************************************
    '*  Methods for Testing......
    '**********************************************************

    Public Overloads Function Equals(ByVal objInfo As CKeyDeviceList) As Boolean

        ' A missing list counts as unequal instead of raising an exception.
        If (objInfo Is Nothing) Then
            Return False
        End If

        ' Lists of different lengths fail here before any item is looked at.
        If (objInfo.Count <> Me.Count) Then
            Return False
        End If

        ' Items are matched pairwise by position, so [A, B] against [B, A] gives False unless A
        ' equals B. The first mismatch ends the loop.
        For i As Integer = 0 To Count - 1
            If Not (objInfo(i).Equals(Me(i))) Then
                Return False
            End If
        Next

        Return True
    End Function

End Class
End Namespace
