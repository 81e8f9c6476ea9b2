Namespace AdminSetting.Permanent.Parameter
    <System.Xml.Serialization.XmlType(TypeName:="SuffixInfoList")> _
    Public Class CSuffixSettingCollection : Inherits System.Collections.CollectionBase
#Region "Property"
        ''' <summary>
        ''' An index outside 0 to Count - 1 throws ArgumentOutOfRangeException.
        ''' </summary>
        Default Public Property Item(ByVal index As Integer) As CSuffixSetting
            Get
                Return CType(List(index), CSuffixSetting)
            End Get
            Set(ByVal Value As CSuffixSetting)
                List(index) = Value
            End Set
        End Property
#End Region

#Region "Method"
        Public Function Add(ByVal value As CSuffixSetting) As Integer
            Return (List.Add(value))
        End Function

        ''' <summary>
        ''' List lookups use Object.Equals, which CSuffixSetting does not override. IndexOf, Remove
        ''' and Contains therefore match by reference, not by content.
        ''' </summary>
        Public Function IndexOf(ByVal value As CSuffixSetting) As Integer
            Return (List.IndexOf(value))
        End Function

        Public Sub Insert(ByVal index As Integer, ByVal value As CSuffixSetting)
            List.Insert(index, value)
        End Sub

        Public Sub Remove(ByVal value As CSuffixSetting)
            List.Remove(value)
        End Sub

        Public Function Contains(ByVal value As CSuffixSetting) As Boolean
            Return (List.Contains(value))
        End Function

        ''' <summary>
        ''' オブジェクトのコピーを生成する
        ''' </summary>
        ''' <returns></returns>
        Public Function Copy() As CSuffixSettingCollection
            Dim objNew As New CSuffixSettingCollection
            For i As Integer = 0 To Me.Count - 1
                ' Each element is copied through its own Copy, so the new list shares no element
                ' with this one. A Nothing element throws here.
                objNew.Add(Me.Item(i).Copy())
            Next
            Return objNew
        End Function

        ''' <summary>
        ''' 情報の同一性を確認する
        ''' </summary>
        ''' <param name="objInfo">比較対象のインスタンス</param>
        ''' <returns></returns>
        Public Function Equals(ByVal objInfo As CSuffixSettingCollection) As Boolean
            ' Order matters: equal items at different positions make the lists unequal. Element
            ' Equals ignores EditFlag, so differing flags alone do not make two lists unequal.
            If objInfo Is Nothing Then Return False
            If objInfo.Count <> Me.Count Then Return False

            For i As Integer = 0 To Me.Count - 1
                If objInfo.Item(i).Equals(Item(i)) = False Then Return False
            Next
            Return True
        End Function

        ''' <summary>
        ''' エラー情報を保持しているか検査する
        ''' </summary>
        ''' <returns>エラー情報が含まれている場合、Trueが返る</returns>
        ''' <remarks></remarks>
        Public Function IsError() As Boolean
            For i As Integer = 0 To Me.Count - 1
                If Me.Item(i).IsError() Then Return True
            Next

            Return False
        End Function

        ''' <summary>
        ''' データに編集されたIDが含まれるかを検査する
        ''' </summary>
        ''' <returns>編集されたIDが含まれる場合、Trueを返す</returns>
        ''' <remarks></remarks>
        Public Function IsEdited() As Boolean
            For i As Integer = 0 To Me.Count - 1
                ' Any element flagged Appended, Modified or Deleted makes the list edited. An
                ' empty list gives False.
                If Me.Item(i).IsEdited() Then Return True
            Next

            Return False
        End Function

#End Region

    End Class
End Namespace
