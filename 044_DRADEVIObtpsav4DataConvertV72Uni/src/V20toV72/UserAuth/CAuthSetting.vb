' Converts v20 user-authentication settings and Active Directory domain info to v72 by chaining
' the v20-to-v23, v23-to-v30 and v30-to-v72 converters. Each stage takes the previous stage's
' output, so the order is fixed. The v23 and v30 intermediates start as Nothing on every call.
' Only the last stage receives the caller's dest, and in ConvertItem only that stage receives
' IsMonochrome.
Imports DRADEVIO.bt.psa.v4.ConstDefineV72.ConstDefineDeviceSetting
Imports DRADEVIO.bt.psa.v3.DataObjectV30
Imports DRADEVIO.bt.psa.v2.DataObjectV23
Imports DRADEVIO.bt.psa.v2.DataConvertV23
Imports DRADEVIO.bt.psa.v3.DataConvertV30

Imports DRADEVIO.bt.psa.v4.DataObjectV72
Imports DRADEVIO.bt.psa.v4


Namespace V20toV72.UserAuth

    ''' <summary>認証設定</summary>
    ''' <remarks>
    ''' </remarks>
    Public Class CAuthSetting


        ''' <summary>
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest">返還元</param>
        ''' <param name="IsMonochrome"></param>
        ''' <returns></returns>
        ''' <remarks>
        ''' Modify 2024/07/17 変換経路追加対応
        '''  ⇒ 2020.09.08　最新データとマージ
        ''' </remarks>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CAuthSetting, _
                                           ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.CAuthSetting, _
                                           ByVal IsMonochrome As Boolean) _
                                       As DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.CAuthSetting

            ' Both intermediates are declared Nothing, so each earlier stage is given no existing
            ' object to write into.
            Dim ConvertSelf2v30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CAuthSetting = Nothing
            Dim ConvertSelf2v23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CAuthSetting = Nothing

            ' The v23 result replaces ConvertSelf2v23 and is the only thing passed on; source is
            ' not read again after this line.
            ConvertSelf2v23 = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CAuthSetting.ConvertItem(source, ConvertSelf2v23)
            ConvertSelf2v30 = Nothing

            ' IsMonochrome is forwarded only to the v30-to-v72 step; the v23 and v30 stages never
            ' see it.
            Return UnityToUnity.V30toV72.UserAuth.CAuthSetting.ConvertItem(
                DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CAuthSetting.ConvertItem(ConvertSelf2v23, ConvertSelf2v30), dest, IsMonochrome)

        End Function

        ''' <summary>
        ''' Despite its name, this converts a single domain-info object rather than a collection,
        ''' using the same three-stage chain as ConvertItem.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, _
                                           ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) _
                                       As DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

            Dim ConvertSelf2v30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo = Nothing
            Dim ConvertSelf2v23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo = Nothing

            ConvertSelf2v23 = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CAuthSetting.ConvertList(source, ConvertSelf2v23)
            ConvertSelf2v30 = Nothing

            ' The result of the v23-to-v30 stage goes straight into the v30-to-v72 converter along
            ' with dest, and its return value is returned as is.
            Return UnityToUnity.V30toV72.UserAuth.CAuthSetting.ConvertList(
                DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CAuthSetting.ConvertList(ConvertSelf2v23, ConvertSelf2v30), dest)

        End Function

    End Class

End Namespace
