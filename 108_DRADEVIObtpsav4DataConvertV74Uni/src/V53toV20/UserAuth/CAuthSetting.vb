' Converts V53 authentication settings and Active Directory domain info to V20 by chaining the
' V53-to-V30, V30-to-V23 and V23-to-V20 converters, each stage taking the previous stage's result.
Imports V20 = DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth
Imports V23 = DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth
Imports V30 = DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth
Imports V53 = DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth

Namespace V53toV20.UserAuth
Public Class CAuthSetting
    ''' <summary>
    ''' IsNeedTrack reaches only the first stage, and dest is handed only to the last stage; the V30
    ''' and V23 locals start as Nothing and the chain continues with each stage's return value
    ''' instead.
    ''' </summary>
    Public Shared Function ConvertItem(source As V53.CAuthSetting, ByRef dest As V20.CAuthSetting, IsNeedTrack As Boolean) As V20.CAuthSetting
		Dim v53AuthSetting As V53.CAuthSetting = source
		Dim v30AuthSetting As V30.CAuthSetting = Nothing
		Dim v30Result As V30.CAuthSetting = V53toV30.UserAuth.CAuthSetting.ConvertItem(v53AuthSetting, v30AuthSetting, IsNeedTrack)
		Dim v23AuthSetting As V23.CAuthSetting = Nothing
		Return v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CAuthSetting.ConvertItem(V30toV23.UserAuth.CAuthSetting.ConvertItem(v30Result, v23AuthSetting), dest)
    End Function

    Public Shared Function ConvertList(source As V53.Parameter.CActiveDirectoryDomainInfo) As V20.Parameter.CActiveDirectoryDomainInfo
        Dim v30List As V30.Parameter.CActiveDirectoryDomainInfo = V53toV30.UserAuth.CAuthSetting.ConvertList(source)
        Return v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CAuthSetting.ConvertList(V30toV23.UserAuth.CAuthSetting.ConvertList(v30List))
    End Function

End Class
End Namespace
