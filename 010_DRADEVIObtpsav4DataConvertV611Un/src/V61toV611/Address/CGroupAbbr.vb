' Converts V61 group address entries into V611 ones. It copies the base fields, the model and all
' three ReferLicence fields explicitly onto a defaulted object, and rebuilds the member number
' list entry by entry. The collection overload maps each entry in order without filtering.
Imports DRADEVIO.bt.psa.v4.DataObjectV611.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV611.Device.Address.Parameter
Imports DRADEVIO.bt.psa.v4.DataConvertV611.UnityToUnity.V61toV611.Common.CCommon

Namespace V61toV611.Address
    Public Class CGroupAbbr
        Public Shared Function Convert(ByVal sourceList As DataObjectV61.Device.Address.CGroupAbbrCollection) As CGroupAbbrCollection
            '' Collection設定
            Convert = New CGroupAbbrCollection
            For Each work As DataObjectV61.Device.Address.CGroupAbbr In sourceList
                Convert.Add(CGroupAbbr.Convert(work))
            Next
            Return Convert
        End Function

        Public Shared Function Convert(ByVal source As DataObjectV61.Device.Address.CGroupAbbr) As DataObjectV611.Device.Address.CGroupAbbr
            'パラメータ情報設定
            Convert = New DataObjectV611.Device.Address.CGroupAbbr
            Convert.SetDefault(True)
            '基本部
            Convert.GroupAbbrNo = source.GroupAbbrNo
            Convert.Name = source.Name
            Convert.SendGroup = source.SendGroup

            'premium推奨設定：まとめて変更宛先リスト
            Convert.AbbrNoList = New Parameter.CAbbrNoList
            For Each info As String In source.AbbrNoList
                Convert.AbbrNoList.Add(info)
            Next

            Convert.Model = source.Model

            ' Unlike the CAbbr conversion, all three licence fields are carried over from the
            ' source.
            Convert.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo
            Convert.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
            Convert.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence

            '操作情報
            Convert.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
        End Function

    End Class
End Namespace
