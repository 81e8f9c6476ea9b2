' Converts group abbreviation entries from V53 to V322 data objects. The collection overload hands
' each entry, in order and without filtering, to the single-item overload, which first applies
' SetDefault(True) and then copies each member explicitly. The member list is rebuilt as a new
' CAbbrNoList, and EditFlag is set last through CCommon.GetEditFlag.
Imports DRADEVIO.bt.psa.v4.DataObjectV322.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address

Namespace V53toV322.Address
    Public Class CGroupAbbr

        ''' ********************************************************************************
        ''' <summary>
        ''' GroupAbbrコレクション変換
        ''' </summary>
        ''' <param name="sourceList">変換元のデータコレクション</param>
        ''' <returns>変換後のデータコレクション</returns>
        ''' <remarks>
        ''' <para>Historyt: </para>
        ''' </remarks>
        ''' ********************************************************************************
        Public Shared Function Convert(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address.CGroupAbbrCollection) As DRADEVIO.bt.psa.v4.DataObjectV322.Device.Address.CGroupAbbrCollection

            '変換後コレクション作成
            Dim destList As New DRADEVIO.bt.psa.v4.DataObjectV322.Device.Address.CGroupAbbrCollection

            ' An empty source gives an empty collection; the count and order of the result match
            ' sourceList.
            For Each source As DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address.CGroupAbbr In sourceList

                'コピー処理
                destList.Add(Convert(source))

            Next

            Return destList

        End Function

        ''' ********************************************************************************
        ''' <summary>
        ''' GroupAbbr変換
        ''' </summary>
        ''' <param name="source">変換元のデータ情報</param>
        ''' <returns>変換後のデータ情報</returns>
        ''' <remarks>
        ''' <para>Historyt: </para>
        ''' </remarks>
        ''' ********************************************************************************
        Public Shared Function Convert(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address.CGroupAbbr) As DRADEVIO.bt.psa.v4.DataObjectV322.Device.Address.CGroupAbbr

            Dim dest As New DRADEVIO.bt.psa.v4.DataObjectV322.Device.Address.CGroupAbbr

            '全部デフォルト値でセット
            dest.SetDefault(True)

            ' These assignments overwrite the defaults just set; members not assigned below keep
            ' their SetDefault values.
            dest.GroupAbbrNo = source.GroupAbbrNo
            dest.Name = source.Name
            dest.SendGroup = source.SendGroup

            '同一情報をコピー
            dest.AbbrNoList = New DRADEVIO.bt.psa.v4.DataObjectV322.Device.Address.Parameter.CAbbrNoList
            ' Each number string is added in source order to a freshly created list, so dest does
            ' not share the source's list object.
            For Each s As String In source.AbbrNoList
                dest.AbbrNoList.Add(s)
            Next

            dest.Model = source.Model

            ' ReferLicence is not created here, so dest must already hold one after SetDefault;
            ' all three members are copied from the source unchanged, unlike CAbbr.ConvertItem,
            ' which fixes two of them.
            dest.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo
            dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
            dest.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence

            '更新区分
            dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

            Return dest

        End Function
    End Class
End Namespace
