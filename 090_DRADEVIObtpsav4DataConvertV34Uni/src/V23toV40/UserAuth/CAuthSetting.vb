' Converts V2.3 user-authentication base settings and Active Directory domain information into
' V4.0 objects. It runs the V2.3-to-V3.0 converter of the same name and then the V3.0-to-V4.0 one.
' Both methods take a ByRef destination that only the second step receives.
Namespace V23toV40.UserAuth
    Public Class CAuthSetting
        ''' <summary>認証基本機能設定情報を変換する</summary>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CAuthSetting, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.CAuthSetting) As DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.CAuthSetting
            Dim retItemV30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CAuthSetting = DRADEVIO.bt.psa.v4.DataConvertV34.UnityToUnity.V23toV30.UserAuth.CAuthSetting.ConvertItem(source, Nothing)
            Dim retItem As DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.CAuthSetting = DRADEVIO.bt.psa.v4.DataConvertV34.UnityToUnity.V30toV40.UserAuth.CAuthSetting.ConvertItem(retItemV30, dest)
            Return retItem
        End Function

        ''' <summary>ActiveDirectoryドメイン情報を変換する</summary>
        Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, ByRef dest As DataObjectV40.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            ' Although named ConvertList, this takes and returns a single domain-information
            ' object with a destination. It follows the same Nothing-then-dest pattern as
            ' ConvertItem rather than building a new collection.
            Dim retItemV30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo = DRADEVIO.bt.psa.v4.DataConvertV34.UnityToUnity.V23toV30.UserAuth.CAuthSetting.ConvertList(source, Nothing)
            Dim retItem As DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo = DRADEVIO.bt.psa.v4.DataConvertV34.UnityToUnity.V30toV40.UserAuth.CAuthSetting.ConvertList(retItemV30, dest)
            Return retItem
        End Function

    End Class
End Namespace
