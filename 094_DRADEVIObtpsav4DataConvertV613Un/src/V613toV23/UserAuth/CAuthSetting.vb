' Converts V613 user-authentication settings and Active Directory domain information to V23 by
' converting to V30 first and then passing that result to the V30-to-V23 converter. No field is
' mapped directly between V613 and V23 here.
Imports BT4VB2V23Conv = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23
Imports V613 = DRADEVIO.bt.psa.v4.DataObjectV613
Imports V30 = DRADEVIO.bt.psa.v3.DataObjectV30
Imports V23 = DRADEVIO.bt.psa.v2.DataObjectV23
Namespace V613toV23.UserAuth
    ''' <summary>
    ''' UnityToUnity V613→V23 convert class
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CAuthSetting

        ''' <summary>
        ''' convert AuthSetting
        ''' </summary>
        ''' <param name="source">source of UserAuth AuthSetting</param>
        ''' <param name="dest">destination of UserAuth AuthSetting</param>
        ''' <returns>destination of  UserAuth AuthSetting</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As V613.Device.UserAuth.CAuthSetting, ByRef dest As V23.Device.UserAuth.CAuthSetting, ByVal IsNeedTrack As Boolean) As V23.Device.UserAuth.CAuthSetting
            Dim intermediate30 As V30.Device.UserAuth.CAuthSetting = Nothing
            ' IsNeedTrack affects only the V613-to-V30 step. That step's return value, not
            ' intermediate30, reaches the V23 converter together with the caller's dest.
            Return BT4VB2V23Conv.UserAuth.CAuthSetting.ConvertItem(V613toV30.UserAuth.CAuthSetting.ConvertItem(source, intermediate30, IsNeedTrack), dest)
        End Function

        Public Shared Function ConvertList(source As V613.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As V23.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            ' Domain information follows the same two-step route, with the V30 list as the only
            ' link between the stages.
            Dim intermediate30List As V30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo = V613toV30.UserAuth.CAuthSetting.ConvertList(source)
            Return BT4VB2V23Conv.UserAuth.CAuthSetting.ConvertList(intermediate30List)
        End Function
    End Class

End Namespace
