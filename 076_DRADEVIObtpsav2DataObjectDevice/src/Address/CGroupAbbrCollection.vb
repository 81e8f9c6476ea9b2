' Holds an ordered, typed list of CGroupAbbr entries on top of CollectionBase, so XmlSerializer
' can read and write it through the public Add method and the default Item property. Copy and
' Equals walk the list by index and hand each entry to that entry's own Copy and Equals.
' GetEntryCount, IsError and IsEdited each reduce the entries' edit states to one answer for the
' whole list.
Imports System.Xml.Serialization
Namespace Address

    '--------------------------------
    ' 機器データオブジェクト・グループ短縮情報クラス
    '--------------------------------
    <XmlType(Namespace:="DataObject.Device.Address")> _
    Public Class CGroupAbbrCollection
        Inherits CollectionBase

        Public Const COUNT_MAX As Integer = 2000

        ''' <summary>
        ''' An index outside 0 to Count - 1 throws ArgumentOutOfRangeException from CollectionBase,
        ''' and the getter casts the stored object back to CGroupAbbr.
        ''' </summary>
        Default Public Property Item(ByVal index As Integer) As CGroupAbbr
            Get
                Return CType(List(index), CGroupAbbr)
            End Get
            Set(ByVal Value As CGroupAbbr)
                List(index) = Value
            End Set
        End Property

        Public Function Add(ByVal value As CGroupAbbr) As Integer
            Return List.Add(value)
        End Function
        Public Function IndexOf(ByVal value As CGroupAbbr) As Integer
            Return List.IndexOf(value)
        End Function
        Public Sub Insert(ByVal index As Integer, ByVal value As CGroupAbbr)
            List.Insert(index, value)
        End Sub
        Public Sub Remove(ByVal value As CGroupAbbr)
            List.Remove(value)
        End Sub
        Public Function Contains(ByVal value As CGroupAbbr) As Boolean
            Return List.Contains(value)
        End Function

        ''' <summary>
        ''' Builds a new collection that holds each entry's Copy result, not the entry itself, in
        ''' the same order.
        ''' </summary>
        Public Function Copy() As CGroupAbbrCollection
            Dim objInfo As New CGroupAbbrCollection

            Dim i As Integer
            For i = 0 To Me.Count - 1
                objInfo.Add(Me(i).Copy)
            Next

            Return objInfo
        End Function

        ''' <summary>
        ''' Two collections are equal only when the other is not Nothing, has the same Count, and
        ''' each pair at the same index matches by CGroupAbbr.Equals. Order matters, so the same
        ''' entries in a different order compare unequal.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CGroupAbbrCollection) As Boolean
            Dim i As Integer

            If objInfo Is Nothing Then
                Return False
            End If

            If objInfo.Count <> Me.Count Then
                Return False
            End If

            For i = 0 To Me.Count - 1
                If objInfo.Item(i).Equals(Me.Item(i)) = False Then
                    Return False
                End If
            Next

            Return True
        End Function

        ''' <summary>
        ''' Counts only entries whose EditFlag is exactly Registered, so modified or appended
        ''' entries are left out. An empty collection gives 0.
        ''' </summary>
        Public Function GetEntryCount() As Integer
            Dim iCount As Integer = 0

            Dim i As Integer
            For i = 0 To Me.Count - 1
                If Me(i).EditFlag = Common.CEnumDefine.EEditFlag.Registered Then
                    iCount = iCount + 1
                End If
            Next i

            Return iCount
        End Function

        ''' <summary>
        ''' Returns True at the first entry that reports an error. An empty collection returns
        ''' False.
        ''' </summary>
        Public Function IsError() As Boolean
            Dim i As Integer

            For i = 0 To Me.Count - 1
                If Me(i).IsError = True Then Return True
            Next i

            Return False
        End Function

        ''' <summary>
        ''' Returns True as soon as one entry is edited, so the result is False only when no entry
        ''' is edited, including when the list is empty.
        ''' </summary>
        Public Function IsEdited() As Boolean
            Dim i As Integer

            For i = 0 To Me.Count - 1
                If Me(i).IsEdited = True Then Return True
            Next i

            Return False
        End Function

    End Class

End Namespace
