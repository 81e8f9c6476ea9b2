' Converts entries of the CGroupAbbr types, either as a list or one at a time, from V34 to V30 by
' passing them through V34toV31 and then V31toV30, and returns the second step's result.
Namespace V34toV30.Address
    Public Class CGroupAbbr

#Region "アドレスコレクション変換"

        ''' <summary>
        ''' 短縮グループアドレス帳一覧オブジェクトをVersion3.0に変換する
        ''' </summary>
        ''' <param name="sourceList">変換元短縮グループアドレス帳一覧オブジェクト</param>
        ''' <returns>変換後コレクション3.0</returns>
        ''' <remarks></remarks>
        Public Shared Function Convert(ByVal sourceList As v4.DataObjectV34.Device.Address.CGroupAbbrCollection) As v3.DataObjectV30.Device.Address.CGroupAbbrCollection
            Dim oDestList As New v3.DataObjectV31.Device.Address.CGroupAbbrCollection
            ' The V31 collection returned by the first step is the only input to V31toV30.
            oDestList = V34toV31.Address.CGroupAbbr.Convert(sourceList)
            Return V31toV30.Address.CGroupAbbr.Convert(oDestList)
        End Function

#End Region

#Region "単一アドレス変換"

        ''' <summary>
        ''' 短縮グループアイテムをVersion3.0へ変換する
        ''' </summary>
        ''' <param name="source">変換元短縮グループアイテム</param>
        ''' <returns>変換後短縮グループアイテム3.0</returns>
        ''' <remarks></remarks>
        Public Shared Function Convert(ByVal source As v4.DataObjectV34.Device.Address.CGroupAbbr) As v3.DataObjectV30.Device.Address.CGroupAbbr
            Dim oDestItem As v3.DataObjectV31.Device.Address.CGroupAbbr
            ' A single item takes the same route as the list, with the V31 item as the hand-off
            ' between the two steps.
            oDestItem = V34toV31.Address.CGroupAbbr.Convert(source)
            Return V31toV30.Address.CGroupAbbr.Convert(oDestItem)
        End Function


#End Region

    End Class
End Namespace
