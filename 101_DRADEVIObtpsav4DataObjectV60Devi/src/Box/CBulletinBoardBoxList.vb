' Keeps CBoxInfo entries in a CollectionBase, with typed members that pass each call to the inner
' List. Copy clones each element through CBoxInfo.Copy, and Equals compares two lists position by
' position with CBoxInfo.Equals.
Imports System.Xml.Serialization

Namespace Box
<XmlType(Namespace := "DataObjectV60.Device.Box")> _
Public Class CBulletinBoardBoxList
    Inherits CollectionBase

    Public Sub New()
    End Sub

    Default Public Property Item(ByVal index As Integer) As CBoxInfo
        Get
            Return CType(List(index), CBoxInfo)
        End Get
        Set(ByVal Value As CBoxInfo)
            List(index) = Value
        End Set
    End Property

    Public Function Add(ByVal value As CBoxInfo) As Integer
        Return List.Add(value)
    End Function

    ''' <summary>
    ''' IndexOf, Contains and Remove use the inner list's Object.Equals. CBoxInfo does not override
    ''' that method, so these match the same instance only, not an equal copy.
    ''' </summary>
    Public Function IndexOf(ByVal value As CBoxInfo) As Integer
        Return List.IndexOf(value)
    End Function

    Public Sub Insert(ByVal index As Integer, ByVal value As CBoxInfo)
        List.Insert(index, value)
    End Sub

    Public Sub Remove(ByVal value As CBoxInfo)
        List.Remove(value)
    End Sub

    Public Function Contains(ByVal value As CBoxInfo) As Boolean
        Return List.Contains(value)
    End Function

    Public Function Copy() As CBulletinBoardBoxList
        Dim tmpCopy As New CBulletinBoardBoxList()
        For i As Integer = 0 To Me.Count - 1
            tmpCopy.Add(Me(i).Copy())
        Next
        Return tmpCopy
    End Function

    ''' <summary>
    ''' Order matters: two lists holding the same boxes in a different order are unequal.
    ''' </summary>
    Public Function Equals(ByVal objInfo As CBulletinBoardBoxList) As Boolean
        If objInfo Is Nothing Then
            Return False
        End If
        If objInfo.Count <> Me.Count Then
            Return False
        End If
        For i As Integer = 0 To Me.Count - 1
            If Not objInfo(i).Equals(Me(i)) Then
                Return False
            End If
        Next
        Return True
    End Function

End Class
End Namespace
