' Converts V53 user authentication settings and Active Directory domain info to V23 in two stages:
' V53 to V30, then V30 to V23. The tracking flag is used only by the first stage. The V23 stage
' receives just the intermediate object and the caller's destination.
Option Strict On

Imports System
Imports DRADEVIO.bt.psa.v3
Imports DataConvert = DRADEVIO.bt.psa.v4.DataConvertV54

Namespace V53toV23.UserAuth
    Public Class CAuthSetting

        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CAuthSetting, ByRef dest As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CAuthSetting, ByVal IsNeedTrack As Boolean) As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CAuthSetting
            'VersionUp copy+paste
            Dim tempV30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CAuthSetting
            ' IsNeedTrack is forwarded here and nowhere else. Nothing leaves the V30 target to the
            ' V53toV30 converter.
            tempV30 = V53toV30.UserAuth.CAuthSetting.ConvertItem(source, Nothing, IsNeedTrack)

            ' dest is passed on as received, with no Nothing check, to the V30toV23 converter.
            Return (DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CAuthSetting.ConvertItem(tempV30, dest))
        End Function

        Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            'VersionUp copy+paste
            Dim tempV30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            tempV30 = V53toV30.UserAuth.CAuthSetting.ConvertList(source)

            Return (DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CAuthSetting.ConvertList(tempV30))
        End Function

    End Class
End Namespace
