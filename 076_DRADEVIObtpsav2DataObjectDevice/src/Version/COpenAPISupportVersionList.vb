' Keeps an ordered, typed list of COpenAPISupportVersion entries on CollectionBase. Copy fills a
' new list with each entry's own Copy. Equals requires the same count and pairwise-equal entries
' at every index, so the same entries in another order are not equal.
Namespace Version
''' <summary>
''' OpenAPI Support Version
''' </summary>
<System.Serializable(), System.Xml.Serialization.XmlType(Namespace:="DataObject.Device.Version")> _
Public Class COpenAPISupportVersionList
    Inherits System.Collections.CollectionBase


#Region " Search "

    ''' <summary>
    ''' 要素取得
    ''' </summary>
    Default Public Property Item(ByVal index As Integer) As COpenAPISupportVersion
        Get
            ' An index outside 0 to Count - 1 throws ArgumentOutOfRangeException from the
            ' underlying list.
            Dim value As COpenAPISupportVersion = CType(List.Item(index), COpenAPISupportVersion)
            Return value
        End Get
        Set(ByVal Value As COpenAPISupportVersion)
            List.Item(index) = Value
        End Set
    End Property

#End Region

#Region " Function "
    ''' <summary>
    ''' 追加
    ''' </summary>
    Public Function Add(ByVal value As COpenAPISupportVersion) As Integer
        Add = List.Add(value)
    End Function

    ''' <summary>
    ''' インデックス取得
    ''' </summary>
    Public Function IndexOf(ByVal value As COpenAPISupportVersion) As Integer
        ' IndexOf, Remove and Contains use Object.Equals. COpenAPISupportVersion declares only a
        ' typed Equals, so these find the same instance, not an equal-valued one.
        IndexOf = List.IndexOf(CType(value, Object))
    End Function

    ''' <summary>
    ''' 挿入
    ''' </summary>
    Public Sub Insert(ByVal index As Integer, ByVal value As COpenAPISupportVersion)
        List.Insert(index, value)
    End Sub

    ''' <summary>
    ''' 削除
    ''' </summary>
    Public Sub Remove(ByVal value As COpenAPISupportVersion)
        List.Remove(CType(value, Object))
    End Sub

    ''' <summary>
    ''' 検索
    ''' </summary>
    Public Function Contains(ByVal value As COpenAPISupportVersion) As Boolean
        Contains = List.Contains(CType(value, Object))
    End Function


    ''' <summary>
    ''' コピー
    ''' </summary>
    Public Function Copy() As COpenAPISupportVersionList
        'Instance
        Dim newObj As New COpenAPISupportVersionList

        Dim index As Integer

        For index = 0 To Me.Count - 1
            ' Entries are copied one by one through COpenAPISupportVersion.Copy, so later edits to
            ' the copy's entries leave this list unchanged.
            newObj.Add(Item(index).Copy)
        Next
        Copy = newObj
    End Function

    ''' <summary>
    ''' 比較
    ''' </summary>
    ''' <param name="objInfo"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function Equals(ByVal objInfo As COpenAPISupportVersionList) As Boolean

        Dim index As Integer

        ' Nothing gives False, and a different count gives False without comparing any entry.
        If objInfo Is Nothing Then
            Return False

        ElseIf objInfo.Count <> Me.Count Then
            Return False

        Else

            For index = 0 To Me.Count - 1

                ' Entries are compared by index with COpenAPISupportVersion.Equals, with the
                ' argument's entry as the receiver.
                If objInfo.Item(index).Equals(Me(index)) = False Then
                    Equals = False
                    Exit Function
                End If
            Next
            Equals = True
        End If

    End Function
#End Region

#Region " Extension of Property "
#End Region

End Class
End Namespace
