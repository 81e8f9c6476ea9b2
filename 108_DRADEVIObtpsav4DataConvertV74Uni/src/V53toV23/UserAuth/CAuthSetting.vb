' Converts V53 authentication settings and Active Directory domain info to V23 in two stages: V53
' to V30, then V30 to V23 from the v3 library.
Imports V23 = DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth
Imports V30 = DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth
Imports V53 = DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth

Namespace V53toV23.UserAuth
Public Class CAuthSetting
    ''' <summary>
    ''' IsNeedTrack is used only by the first stage. The V30 local is just a placeholder
    ''' destination, and the caller's dest is given to the second stage along with the V30 result.
    ''' </summary>
    Public Shared Function ConvertItem(source As V53.CAuthSetting, ByRef dest As V23.CAuthSetting, IsNeedTrack As Boolean) As V23.CAuthSetting
		Dim v53AuthSetting As V53.CAuthSetting = source
		Dim v30AuthSetting As V30.CAuthSetting = Nothing
		Dim v30Result As V30.CAuthSetting = V53toV30.UserAuth.CAuthSetting.ConvertItem(v53AuthSetting, v30AuthSetting, IsNeedTrack)
		Return v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CAuthSetting.ConvertItem(v30Result, dest)
    End Function

    Public Shared Function ConvertList(source As V53.Parameter.CActiveDirectoryDomainInfo) As V23.Parameter.CActiveDirectoryDomainInfo
        Dim v30List As V30.Parameter.CActiveDirectoryDomainInfo = V53toV30.UserAuth.CAuthSetting.ConvertList(source)
        Return v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CAuthSetting.ConvertList(v30List)
    End Function

End Class
End Namespace
