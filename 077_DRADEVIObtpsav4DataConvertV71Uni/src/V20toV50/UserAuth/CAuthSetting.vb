' Converts v2 user-auth settings and Active Directory domain info to v50 form. Each method chains
' the v2-to-v23, v23-to-v30 and v30-to-v50 auth-setting converters, passing typed Nothing locals
' as the second arguments of the first two steps. The caller's dest is given only to the last
' step, and that step's return value is what each method returns.
Namespace V20toV50.UserAuth
Public Class CAuthSetting

    ''' <summary>
    ''' The intermediate v23 and v30 objects never leave this method; only the v50 result reaches
    ''' the caller.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CAuthSetting, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.CAuthSetting) As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.CAuthSetting
        ''クラス変換
        Dim objTemp As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CAuthSetting = Nothing
        Dim objTemp2 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CAuthSetting = Nothing

        ' Calls nest innermost first: v2 to v23, then v23 to v30, then v30 to v50 with dest.
        Return DataConvertV71.UnityToUnity.V30toV50.UserAuth.CAuthSetting.ConvertItem(DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CAuthSetting.ConvertItem(DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CAuthSetting.ConvertItem(source, objTemp), objTemp2), dest)
    End Function

    ''' <summary>
    ''' Takes and returns a single domain-info object; the v23 and v30 locals keep the argument
    ''' types exact for the first two steps.
    ''' </summary>
    Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
        ''クラス変換
        Dim objTemp As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo = Nothing
        Dim objTemp2 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo = Nothing

        ' Same three-step order as ConvertItem, using the CAuthSetting ConvertList at each step.
        Return DataConvertV71.UnityToUnity.V30toV50.UserAuth.CAuthSetting.ConvertList(DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CAuthSetting.ConvertList(DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CAuthSetting.ConvertList(source, objTemp), objTemp2), dest)
    End Function

End Class
End Namespace
