' Converts user-authentication settings and Active Directory domain info from V53 to V20. Each
' value passes through the V53-to-V30, V30-to-V23 and V23-to-V20 converters in turn, with each
' stage taking the previous stage's output. The class keeps no state, and only the last stage sees
' the caller's destination object.
Imports System.Collections.Generic

Namespace V53toV20.UserAuth

    Public Class CAuthSetting

        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CAuthSetting, _
                               ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CAuthSetting, ByVal IsNeedTrack As Boolean) As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CAuthSetting
            Dim vSource As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CAuthSetting = source
            Dim vDestV20 As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CAuthSetting
            Dim vDestV23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CAuthSetting
            Dim vDestV30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CAuthSetting

            ' IsNeedTrack is passed only to the first stage. The later stages take no such flag,
            ' so its effect must already be present in the V30 result.
            vDestV30 = DRADEVIO.bt.psa.v4.DataConvertV53.UnityToUnity.V53toV30.UserAuth.CAuthSetting.ConvertItem(vSource, Nothing, IsNeedTrack)
            vDestV23 = DRADEVIO.bt.psa.v4.DataConvertV53.UnityToUnity.V30toV23.UserAuth.CAuthSetting.ConvertItem(vDestV30, Nothing)
            ' dest is passed on as received. Unlike the weekly-timer converters, nothing here
            ' creates it when it is Nothing, so that case is left to the V23-to-V20 converter.
            vDestV20 = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CAuthSetting.ConvertItem(vDestV23, dest)

            ConvertItem = vDestV20
        End Function
        ''' <summary>
        ''' Convert List Active Domain from V53 to V20
        ''' </summary>
        ''' <param name="source">List Source Data</param>
        Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            Dim vDestV23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            Dim vDestV30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            Dim vDestV20 As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

            ' A single domain info object, not a list, goes through the three stages, and no
            ' destination object is supplied at any of them.
            vDestV30 = DRADEVIO.bt.psa.v4.DataConvertV53.UnityToUnity.V53toV30.UserAuth.CAuthSetting.ConvertList(source)
            vDestV23 = DRADEVIO.bt.psa.v4.DataConvertV53.UnityToUnity.V30toV23.UserAuth.CAuthSetting.ConvertList(vDestV30)
            vDestV20 = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CAuthSetting.ConvertList(vDestV23)

            ConvertList = vDestV20
        End Function

    End Class

End Namespace
