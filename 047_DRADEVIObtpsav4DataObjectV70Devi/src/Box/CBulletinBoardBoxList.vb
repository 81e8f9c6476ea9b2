Imports System.Xml.Serialization

Namespace Box
''' <summary>
''' Typed CBoxInfo list over CollectionBase. Insertion order is kept, and Equals depends on it.
''' </summary>
<XmlType(Namespace:="DataObjectV70.Device.Box")>
Public Class CBulletinBoardBoxList
    Inherits System.Collections.CollectionBase


    ''' <summary>
    ''' For Indexer
    ''' </summary>
    ''' <param name="index"></param>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Default Public Property Item(ByVal index As Integer) As CBoxInfo
        Get
            ' CType throws InvalidCastException if a non-CBoxInfo item was added through the
            ' untyped IList view.
            Return CType(List.Item(index), CBoxInfo)
        End Get
        Set(ByVal Value As CBoxInfo)
            List.Item(index) = Value
        End Set
    End Property


    ''' <summary>
    ''' For Add
    ''' </summary>
    ''' <param name="value"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function Add(ByVal value As CBoxInfo) As Integer
        Return (List.Add(value))
    End Function

    ''' <summary>
    ''' For IndexOf
    ''' </summary>
    ''' <param name="value"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function IndexOf(ByVal value As CBoxInfo) As Integer
        ' IndexOf, Contains and Remove match by reference. CBoxInfo overloads Equals without
        ' overriding Equals(Object), so a field-equal copy is not found.
        Return (List.IndexOf(value))
    End Function

    ''' <summary>
    ''' For Insert
    ''' </summary>
    ''' <param name="index"></param>
    ''' <param name="value"></param>
    ''' <remarks></remarks>
    Public Sub Insert(ByVal index As Integer, ByVal value As CBoxInfo)
        List.Insert(index, value)
    End Sub

    ''' <summary>
    ''' For Remove
    ''' </summary>
    ''' <param name="value"></param>
    ''' <remarks></remarks>
    Public Sub Remove(ByVal value As CBoxInfo)
        List.Remove(value)
    End Sub

    ''' <summary>
    ''' For Contains
    ''' </summary>
    ''' <param name="value"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function Contains(ByVal value As CBoxInfo) As Boolean
        Return (List.Contains(value))
    End Function

    ''' <summary>
    ''' To copy oneself
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shadows Function Copy() As CBulletinBoardBoxList
        Dim objValue As New CBulletinBoardBoxList()
        Dim iIndex As Integer

        For iIndex = 0 To Me.Count - 1
            ' Each box is replaced by its Copy, which does not carry EditFlag, so copied boxes
            ' start NotRegistered. A Nothing element throws NullReferenceException.
            objValue.Add(Me.Item(iIndex).Copy())
        Next

        Return (objValue)
    End Function

    ''' <summary>
    ''' To find whether data is equal to this instance
    ''' </summary>
    ''' <param name="objInfo"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Overloads Function Equals(ByVal objInfo As CBulletinBoardBoxList) As Boolean
        Dim iIndex As Integer

        If (objInfo Is Nothing) Then
            Return (False)
        End If

        ' Counts are checked first, and two empty lists are equal.
        If (objInfo.Count <> Me.Count) Then
            Return (False)
        End If

        ' Position by position using CBoxInfo.Equals, so order matters and edit state is ignored.
        For iIndex = 0 To Me.Count - 1
            If (objInfo.Item(iIndex).Equals(Me.Item(iIndex)) = False) Then
                Return (False)
            End If
        Next

        Return (True)

    End Function

End Class
End Namespace
