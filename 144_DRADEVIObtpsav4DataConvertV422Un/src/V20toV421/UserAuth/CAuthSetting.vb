' Converts V2.0 user-authentication settings and their Active Directory domain information to
' V4.2.1. Each value passes through the V2.3 and V3.0 converters before the final V3.0 to V4.2.1
' step.
Imports DRADEVIO.bt.psa.v2
Imports DRADEVIO.bt.psa.v3
Imports DRADEVIO.bt.psa.v2.DataObject
Imports V421 = DRADEVIO.bt.psa.v4.DataObjectV421

Namespace V20toV421.UserAuth
    Public Class CAuthSetting
        ''' <summary>
        ''' ユーザー認証設定設定に変換する
        ''' </summary>
        ''' <param name="source">ユーザー認証設定設定</param>
        ''' <param name="dest">変換後ユーザー認証設定設定</param>
        ''' <returns>変換後ユーザー認証設定設定</returns>
        Public Shared Function ConvertItem(ByVal source As Device.UserAuth.CAuthSetting, ByRef dest As V421.Device.UserAuth.CAuthSetting) As V421.Device.UserAuth.CAuthSetting

            ' The intermediate steps get Nothing as dest, and only the last step sees the caller's
            ' ByRef dest.
            Return DataConvertV422.UnityToUnity.V30toV421.UserAuth.CAuthSetting.ConvertItem(
                DataConvertV30.UnityToUnity.V23toV30.UserAuth.CAuthSetting.ConvertItem(
                DataConvertV23.UnityToUnity.V20toV23.UserAuth.CAuthSetting.ConvertItem(source, Nothing), Nothing), dest)

        End Function

        ''' <summary>
        ''' アクティブディレクトリドメイン情報に変換する
        ''' </summary>
        ''' <param name="source">アクティブディレクトリドメイン情報</param>
        Public Shared Function ConvertList(ByVal source As Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, ByRef dest As V421.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As V421.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

            ' Unlike the list converters of the admin classes, this ConvertList takes a dest. It
            ' is handed only to the final step, while the two inner steps again start from
            ' Nothing.
            Return DataConvertV422.UnityToUnity.V30toV421.UserAuth.CAuthSetting.ConvertList(
                DataConvertV30.UnityToUnity.V23toV30.UserAuth.CAuthSetting.ConvertList(
                DataConvertV23.UnityToUnity.V20toV23.UserAuth.CAuthSetting.ConvertList(source, Nothing), Nothing), dest)

        End Function

    End Class
End Namespace
