' Converts V23 user-authentication settings directly to V401 by forwarding each call, arguments
' unchanged, to the V401 converter library. The import makes the short CActiveDirectoryDomainInfo
' name mean the V401 type.
Imports DRADEVIO.bt.psa.v4.DataObjectV401.Device.UserAuth.Parameter

Namespace V23toV401.UserAuth

Public Class CAuthSetting

#Region " ConvertItem "
    Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CAuthSetting, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV401.Device.UserAuth.CAuthSetting) As DRADEVIO.bt.psa.v4.DataObjectV401.Device.UserAuth.CAuthSetting
        Return DRADEVIO.bt.psa.v4.DataConvertV401.UnityToUnity.V23toV401.UserAuth.CAuthSetting.ConvertItem(source, dest)
    End Function
#End Region

#Region " ConvertList "
    ''' <summary>
    ''' dest is ByRef and forwarded ByRef, so the delegated call may replace the caller's V401
    ''' domain object.
    ''' </summary>
    Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, ByRef dest As CActiveDirectoryDomainInfo) As CActiveDirectoryDomainInfo
        Return DRADEVIO.bt.psa.v4.DataConvertV401.UnityToUnity.V23toV401.UserAuth.CAuthSetting.ConvertList(source, dest)
    End Function
#End Region

End Class


End Namespace
