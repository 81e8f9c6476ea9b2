' Converts v2 user-authentication settings and Active Directory domain info into v3.0 objects in
' two stages. Each method first runs the V20toV23 converter to get an intermediate v2.3 object. It
' then passes that object and the caller's dest to the V23toV30 converter in the v4 DataConvertV61
' library, and returns that converter's result. Both methods are stateless shared functions, so
' they can be called in any order.
Namespace V20toV30.UserAuth
    Public Class CAuthSetting

        ''' <summary>
        ''' ユーザー認証設定を変換します
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>

        Public Shared Function ConvertItem( _
                ByVal source As v2.DataObject.Device.UserAuth.CAuthSetting, _
                ByRef dest As v3.DataObjectV30.Device.UserAuth.CAuthSetting) _
            As v3.DataObjectV30.Device.UserAuth.CAuthSetting


            Dim obj2320 As v2.DataObjectV23.Device.UserAuth.CAuthSetting
            Dim objWrk As v2.DataObjectV23.Device.UserAuth.CAuthSetting = Nothing

            ' objWrk starts as Nothing, so the first stage gets no object of the caller's to fill.
            ' Only dest reaches the second stage.
            obj2320 = v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CAuthSetting.ConvertItem(source, objWrk)
            Return v4.DataConvertV61.UnityToUnity.V23toV30.UserAuth.CAuthSetting.ConvertItem(obj2320, dest)
        End Function

        Public Shared Function ConvertList( _
                ByVal source As v2.DataObject.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, _
                ByRef dest As v3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) _
                As v3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

            Dim obj2320 As v2.DataObjectV23.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            Dim objWrk As v2.DataObjectV23.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo = Nothing

            obj2320 = v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CAuthSetting.ConvertList(source, objWrk)
            Return v4.DataConvertV61.UnityToUnity.V23toV30.UserAuth.CAuthSetting.ConvertList(obj2320, dest)
        End Function
    End Class
End Namespace
