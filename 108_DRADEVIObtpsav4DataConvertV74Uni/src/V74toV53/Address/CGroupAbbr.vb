' Converts V74 group address entries into V53 ones. The collection overload feeds every source
' item, in order, through the single-item overload. Each result starts from SetDefault(True) and
' then receives the group fields, a freshly built member-number list and the reference-licence
' values. The edit flag, mapped through CCommon.GetEditFlag, is set last.
Imports DRADEVIO.bt.psa.v4.DataConvertV74.UnityToUnity.V74toV53.Common

Namespace V74toV53.Address

    Public Class CGroupAbbr

        ''' <summary>
        ''' 情報(小)設定をUnity用に変換する
        ''' </summary>
        ''' <param name="sourceList">取り込み元</param>
        ''' <returns></returns>
        Public Shared Function Convert(ByVal sourceList As DataObjectV74.Device.Address.CGroupAbbrCollection) As DataObjectV53.Device.Address.CGroupAbbrCollection

            Dim dest As New DataObjectV53.Device.Address.CGroupAbbrCollection

            For Each it As DataObjectV74.Device.Address.CGroupAbbr In sourceList
                dest.Add(Convert(it))
            Next

            Return dest

        End Function

        ''' <summary>
        ''' 個別変換
        ''' </summary>
        ''' <param name="source"></param>
        ''' <returns></returns>
        Public Shared Function Convert(ByVal source As DataObjectV74.Device.Address.CGroupAbbr) As DataObjectV53.Device.Address.CGroupAbbr

            Dim dest As New DataObjectV53.Device.Address.CGroupAbbr
            'defaultをセットする
            dest.SetDefault(True)

            ' 共通項目をコピーする
            dest.GroupAbbrNo = source.GroupAbbrNo
            dest.Name = source.Name
            dest.SendGroup = source.SendGroup

            ' The list is rebuilt element by element so the destination holds its own list rather
            ' than the source's.
            dest.AbbrNoList = New DataObjectV53.Device.Address.Parameter.CAbbrNoList
            For Each it As String In source.AbbrNoList
                dest.AbbrNoList.Add(it)
            Next

            dest.Model = source.Model
            ' These go into the destination's existing ReferLicence, which is not created here.
            ' They are copied as they are, unlike CAbbr.ConvertItem, which forces fixed licence
            ' values.
            dest.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo
            dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
            dest.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence
            '変更フラグをコピー
            dest.EditFlag = CCommon.GetEditFlag(source.EditFlag)

            Return dest

        End Function

    End Class

End Namespace
