' Converts V63 short-address group entries to V71 ones, either a whole collection or a single
' entry. The collection overload builds a new V71 collection and fills it, in source order, by
' calling the single-entry overload. That overload starts from a defaulted V71 object and copies
' each field across by hand.
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.Address

Namespace V63toV71.Address
    ''' <summary>
    ''' 短縮アドレス帳グループリストのデータをコンバートするクラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CGroupAbbr

        ''' <summary>
        ''' アドレス帳をコンバートする
        ''' </summary>
        ''' <param name="sourceList">アドレス帳</param>
        ''' <returns>コンバートしたアドレス帳</returns>
        ''' <remarks></remarks>
        Public Shared Function Convert(ByVal sourceList As DataObjectV63.Device.Address.CGroupAbbrCollection) As CGroupAbbrCollection

            'アドレス帳リストをコンバートする
            Dim destList As New CGroupAbbrCollection

            ' Each source entry yields exactly one new entry, so the result keeps the count and
            ' order of sourceList, and an empty list gives an empty collection.
            For Each source As DataObjectV63.Device.Address.CGroupAbbr In sourceList
                destList.Add(Convert(source))
            Next

            '短縮アドレス帳リストを返す
            Return destList

        End Function

        ''' <summary>
        ''' 短縮アドレス帳をコンバートする
        ''' </summary>
        ''' <param name="source">アドレス帳</param>
        ''' <returns>コンバートしたアドレス帳</returns>
        ''' <remarks></remarks>
        Public Shared Function Convert(ByVal source As DataObjectV63.Device.Address.CGroupAbbr) As DataObjectV71.Device.Address.CGroupAbbr

            '短縮アドレス帳を新規作成する
            Dim dest As New DataObjectV71.Device.Address.CGroupAbbr

            'デフォルトアドレス帳を生成する
            dest.SetDefault(True)

            '短縮アドレス帳をコンバートする
            dest.GroupAbbrNo = source.GroupAbbrNo
            dest.Name = source.Name
            dest.SendGroup = source.SendGroup
            ' A new list is created, so the result never shares its number list with the source;
            ' the numbers are added one by one in source order.
            dest.AbbrNoList = New DataObjectV71.Device.Address.Parameter.CAbbrNoList
            For Each AbbrNo As String In source.AbbrNoList
                dest.AbbrNoList.Add(AbbrNo)
            Next
            dest.Model = source.Model
            dest.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo
            dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
            dest.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence
            dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

            Return dest

        End Function

    End Class
End Namespace
