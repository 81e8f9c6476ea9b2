' Converts V66 group address entries into V345 ones, either one at a time or as a whole list in
' source order. Each entry is built on a defaulted V345 object and filled by explicit assignments.
' These include a fresh copy of the member number list, the group's reference-licence settings and
' an EditFlag mapped through CCommon.GetEditFlag.
Namespace V66toV345.Address

    Public Class CGroupAbbr
        ''' -------------------------------------------------------------------------------------------------
        ''' <summary>
        '''     汎用アドレス帳一覧をV345へ変換します
        ''' </summary>
        ''' <param name="sourceList">V345へ変換する汎用アドレス帳一覧</param>
        ''' <returns>V345の汎用アドレス帳一覧オブジェクト</returns>
        ''' -------------------------------------------------------------------------------------------------
        Public Shared Function Convert(sourceList As DRADEVIO.bt.psa.v4.DataObjectV66.Device.Address.CGroupAbbrCollection) As DRADEVIO.bt.psa.v4.DataObjectV345.Device.Address.CGroupAbbrCollection
            'V345用のオブジェクトインスタンスを作成します
            Dim destList As New DRADEVIO.bt.psa.v4.DataObjectV345.Device.Address.CGroupAbbrCollection
            'すべてのアドレス帳をV345へ変換します
            For Each address0 As DRADEVIO.bt.psa.v4.DataObjectV66.Device.Address.CGroupAbbr In sourceList
                ' Every entry is converted with no filtering, so the result has the same count and
                ' order as the source.
                destList.Add(Convert(address0))
            Next
            'V345のアドレス帳一覧を返します
            Return destList
        End Function

        ''' -------------------------------------------------------------------------------------------------
        ''' <summary>
        '''     汎用アドレス帳をV345へ変換します
        ''' </summary>
        ''' <param name="source">V345へ変換する汎用アドレス帳</param>
        ''' <returns>V345の汎用アドレス帳オブジェクト</returns>
        ''' -------------------------------------------------------------------------------------------------
        Public Shared Function Convert(source As DRADEVIO.bt.psa.v4.DataObjectV66.Device.Address.CGroupAbbr) As DRADEVIO.bt.psa.v4.DataObjectV345.Device.Address.CGroupAbbr
            'V345用のオブジェクトインスタンスを作成します
            Dim dest As New DRADEVIO.bt.psa.v4.DataObjectV345.Device.Address.CGroupAbbr
            dest.SetDefault(True)

            'プロパティを転送
            dest.GroupAbbrNo = source.GroupAbbrNo
            dest.Name = source.Name
            dest.SendGroup = source.SendGroup
            ' A new list is filled with each number string in source order, so the V345 entry does
            ' not hold the source's list object. An empty source list gives an empty one.
            dest.AbbrNoList = New DataObjectV345.Device.Address.Parameter.CAbbrNoList
            For Each num As String In source.AbbrNoList
                dest.AbbrNoList.Add(num)
            Next
            dest.Model = source.Model

            ' ReferLicence is written without being created here, so it must already exist on dest
            ' after construction or SetDefault. Unlike CAbbr.ConvertItem, all three licence values
            ' are taken from the source.
            dest.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo
            dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
            dest.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence
            dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

            Return dest
        End Function

    End Class
End Namespace
