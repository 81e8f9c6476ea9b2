Imports System.Xml.Serialization

Namespace Box
''' <summary>
''' Typed CBoxInfo list over CollectionBase. Items keep insertion order, which Equals relies on.
''' </summary>
<XmlType(Namespace:="DataObjectV70.Device.Box")>
Public Class CRelayBoxList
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
            ' CType throws InvalidCastException when an item of another type was added through the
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
        ' Lookups by value use reference identity. CBoxInfo's typed Equals is an overload, not an
        ' override of Equals(Object).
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
    Public Shadows Function Copy() As CRelayBoxList
        Dim objValue As New CRelayBoxList()
        Dim iIndex As Integer

        For iIndex = 0 To Me.Count - 1
            ' Each box is replaced by its own Copy, which leaves EditFlag at NotRegistered. A
            ' Nothing element throws NullReferenceException.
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
    Public Overloads Function Equals(ByVal objInfo As CRelayBoxList) As Boolean
        Dim iIndex As Integer

        If (objInfo Is Nothing) Then
            Return (False)
        End If

        ' A length mismatch returns False early, and two empty lists compare equal.
        If (objInfo.Count <> Me.Count) Then
            Return (False)
        End If

        ' Boxes are matched by index with CBoxInfo.Equals, so reordering breaks equality and
        ' EditFlag differences do not.
        For iIndex = 0 To Me.Count - 1
            If (objInfo.Item(iIndex).Equals(Me.Item(iIndex)) = False) Then
                Return (False)
            End If
        Next

        Return (True)
    End Function

End Class
End Namespace
