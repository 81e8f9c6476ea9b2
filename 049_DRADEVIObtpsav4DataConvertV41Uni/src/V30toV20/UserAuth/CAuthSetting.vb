' Converts authentication settings and CActiveDirectoryDomainInfo data from V30 to V20 by chaining
' the V30toV23 CAuthSetting converter with the V23toV20 one. Each method returns the second
' converter's result without change.
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth
Namespace V30toV20.UserAuth

    ''' <summary>
    ''' 認証設定変換
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CAuthSetting

        ''' <summary>
        ''' CAuthSettingの変換
        ''' </summary>
        ''' <param name="source">変換元のCAuthSetting</param>
        ''' <param name="dest">変換後のCAuthSetting</param>
        ''' <returns>変換したCAuthSetting</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As v3.DataObjectV30.Device.UserAuth.CAuthSetting, _
                                           ByRef dest As v2.DataObject.Device.UserAuth.CAuthSetting) As v2.DataObject.Device.UserAuth.CAuthSetting
            Dim result As v2.DataObject.Device.UserAuth.CAuthSetting
            ' The first hop is given Nothing, so the caller's dest, taken ByRef, is offered only
            ' to the V23toV20 ConvertItem. An exception in either hop is not caught here.
            Dim tmp As v2.DataObjectV23.Device.UserAuth.CAuthSetting = v4.DataConvertV41.UnityToUnity.V30toV23.UserAuth.CAuthSetting.ConvertItem(source, Nothing)
            result = v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CAuthSetting.ConvertItem(tmp, dest)
            Return result
        End Function


        ''' <summary>
        ''' CActiveDirectoryDomainInfoリストの変換
        ''' </summary>
        ''' <param name="source">変換元CActiveDirectoryDomainInfoリスト</param>
        ''' <returns>変換したCActiveDirectoryDomainInfoリスト</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertList(ByVal source As v3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As v2.DataObject.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            Dim result As v2.DataObject.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            ' The domain info conversion has no destination argument at either hop. The V20 object
            ' is whatever the V23toV20 ConvertList returns.
            Dim tmp As v2.DataObjectV23.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo = v4.DataConvertV41.UnityToUnity.V30toV23.UserAuth.CAuthSetting.ConvertList(source)
            result = v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CAuthSetting.ConvertList(tmp)
            Return result
        End Function

    End Class

End Namespace
