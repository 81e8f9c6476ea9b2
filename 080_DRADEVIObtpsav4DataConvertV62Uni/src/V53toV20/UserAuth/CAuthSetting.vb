' Converts V53 user-authentication settings and Active Directory domain info to v2 types by
' chaining the V53→V30, V30→V23 and V23→V20 converters, feeding each hop's output into the next.
Namespace V53toV20.UserAuth
Public Class CAuthSetting
    Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CAuthSetting, _
                                       ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CAuthSetting, _
                                       ByVal IsNeedTrack As Boolean) _
                                        As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CAuthSetting

        ' IsNeedTrack is used only by the first hop. The intermediate hops get Nothing as
        ' destination, and only the final hop receives the caller's dest.
        Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CAuthSetting.ConvertItem(V30toV23.UserAuth.CAuthSetting.ConvertItem(V53toV30.UserAuth.CAuthSetting.ConvertItem(source, Nothing, IsNeedTrack), Nothing), dest)

    End Function


    Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
        Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CAuthSetting.ConvertList(V30toV23.UserAuth.CAuthSetting.ConvertList(V53toV30.UserAuth.CAuthSetting.ConvertList(source)))

    End Function

End Class
End Namespace
