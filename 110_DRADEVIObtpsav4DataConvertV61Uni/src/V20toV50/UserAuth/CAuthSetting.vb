' Converts v2 user-authentication settings and Active Directory domain info into v5.0 objects
' through three chained converters. V20toV23 yields v2.3, the V23toV30 converter in the v3
' DataConvertV30 library yields v3.0, and the V30toV50 converter in the v4 DataConvertV61 library
' yields the returned result. Both methods give each intermediate stage a fresh Nothing work
' variable and pass the caller's dest only to the last stage.
Namespace V20toV50.UserAuth

    '<Summary>
    'DataObjectV20 ==> DataObjectV50変換
    '<Module>CAuthSetting</Module>
    '<CreateDay>2009/04/09</CreateDay>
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
                    ByRef dest As v4.DataObjectV50.Device.UserAuth.CAuthSetting) _
                    As v4.DataObjectV50.Device.UserAuth.CAuthSetting
            ' Compared with the two-stage V20toV30.UserAuth.CAuthSetting, this path takes its
            ' V23toV30 step from the v3 DataConvertV30 library rather than from v4 DataConvertV61.
            Dim obj3000 As v3.DataObjectV30.Device.UserAuth.CAuthSetting
            Dim obj2320 As v2.DataObjectV23.Device.UserAuth.CAuthSetting
            Dim objWrk As v2.DataObjectV23.Device.UserAuth.CAuthSetting = Nothing

            obj2320 = v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CAuthSetting.ConvertItem(source, objWrk)
            Dim objWrk3000 As v3.DataObjectV30.Device.UserAuth.CAuthSetting = Nothing
            obj3000 = v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CAuthSetting.ConvertItem(obj2320, objWrk3000)
            ' The wrapper returns the final stage's result and never assigns dest itself.
            Return v4.DataConvertV61.UnityToUnity.V30toV50.UserAuth.CAuthSetting.ConvertItem(obj3000, dest)
        End Function
        Public Shared Function ConvertList( _
            ByVal source As v2.DataObject.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, _
            ByRef dest As v4.DataObjectV50.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) _
            As v4.DataObjectV50.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            ' Unlike CIPFiltering.ConvertList, this method takes a ByRef dest and forwards it only
            ' to the V30toV50 stage.
            Dim obj3000 As v3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            Dim obj2320 As v2.DataObjectV23.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            Dim objWrk As v2.DataObjectV23.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo = Nothing

            obj2320 = v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CAuthSetting.ConvertList(source, objWrk)
            Dim objWrk3000 As v3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo = Nothing
            obj3000 = v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CAuthSetting.ConvertList(obj2320, objWrk3000)
            Return v4.DataConvertV61.UnityToUnity.V30toV50.UserAuth.CAuthSetting.ConvertList(obj3000, dest)
        End Function
    End Class

End Namespace
