' Converts V53 user-auth settings into V23 form in two steps, always through the V30 type: the
' V53toV30 converter builds an intermediate object and the V30toV23 converter turns it into the
' result. Only the second step sees the caller's destination.
Namespace V53toV23.UserAuth
Public Class CAuthSetting

#Region " Conversion "

    '---- Convert item  
    Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CAuthSetting, ByRef dest As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CAuthSetting, ByVal IsNeedTrack As Boolean) As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CAuthSetting
        Dim authSetting30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CAuthSetting
        ' Nothing is passed as the destination here, so the caller's dest plays no part in
        ' building the V30 intermediate.
        authSetting30 = DRADEVIO.bt.psa.v4.DataConvertV612.UnityToUnity.V53toV30.UserAuth.CAuthSetting.ConvertItem(source, Nothing, IsNeedTrack)
        Return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CAuthSetting.ConvertItem(authSetting30, dest)
    End Function
    '---- Convert list 
    Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
        ' Domain info takes the same V53-to-V30-to-V23 route, but no destination is involved at
        ' either step.
        Dim dataObject As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo = DRADEVIO.bt.psa.v4.DataConvertV612.UnityToUnity.V53toV30.UserAuth.CAuthSetting.ConvertList(source)
        Return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CAuthSetting.ConvertList(dataObject)
    End Function


#End Region

End Class
End Namespace
