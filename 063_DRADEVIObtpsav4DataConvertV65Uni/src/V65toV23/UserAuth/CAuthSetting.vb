' Converts authentication settings and Active Directory domain entries from V65 to V23 in two
' stages: V65toV30, then the v3 V30toV23 converter.
Option Explicit On
Option Strict On

Imports DRADEVIO.bt.psa.v4.DataObjectV65.Device.UserAuth
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth

Namespace V65toV23.UserAuth
    Public Class CAuthSetting
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV65.Device.UserAuth.CAuthSetting, ByRef dest As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CAuthSetting, ByVal IsNeedTrack As Boolean) As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CAuthSetting
            ' IsNeedTrack reaches only the first stage, which gets Nothing as its destination; the
            ' caller's dest is given to the second stage.
            Return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CAuthSetting.ConvertItem(DRADEVIO.bt.psa.v4.DataConvertV65.UnityToUnity.V65toV30.UserAuth.CAuthSetting.ConvertItem(source, Nothing, IsNeedTrack), dest)
        End Function
        Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV65.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            ' Takes a single domain-info object rather than a collection, and returns the V23
            ' domain-info produced by the two stages.
            Return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CAuthSetting.ConvertList(DRADEVIO.bt.psa.v4.DataConvertV65.UnityToUnity.V65toV30.UserAuth.CAuthSetting.ConvertList(source))
        End Function

    End Class
End Namespace
