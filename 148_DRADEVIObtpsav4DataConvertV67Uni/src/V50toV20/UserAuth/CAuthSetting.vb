' Converts a V5.0 user-auth setting down to the V2.0 form by chaining three existing one-step
' converters: V5.0 to V3.0, V3.0 to V2.3, then V2.3 to V2.0. Each intermediate stage receives
' Nothing as its destination, so it builds a new object, and only the last stage receives the
' caller's dest. ConvertList runs the same three-stage chain for one Active Directory domain info
' entry.
Option Strict On
Imports DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth

Namespace V50toV20.UserAuth
    Public Class CAuthSetting

        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.CAuthSetting, ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CAuthSetting, ByVal IsNeedTrack As Boolean) As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CAuthSetting
            Dim V23Object As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CAuthSetting = Nothing

            ' IsNeedTrack reaches only the V5.0 to V3.0 stage, because the V3.0 to V2.3 call takes
            ' no such flag.
            V23Object = DRADEVIO.bt.psa.v4.DataConvertV67.UnityToUnity.V30toV23.UserAuth.CAuthSetting.ConvertItem(DRADEVIO.bt.psa.v4.DataConvertV67.UnityToUnity.V50toV30.UserAuth.CAuthSetting.ConvertItem(source, Nothing, IsNeedTrack), Nothing)

            ' The caller's dest first enters the chain here, and the V2.3 object in V23Object is
            ' not used after this call.
            Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CAuthSetting.ConvertItem(V23Object, dest)

        End Function

        ''' ---------------------------------------------------------------------------
        ''' <summary>
        ''' リスト部分の変換
        ''' </summary>
        ''' <param name="source">変換元DataObject</param>
        ''' <returns>変換先DataObject</returns>
        ''' <remarks></remarks>
        ''' ---------------------------------------------------------------------------
        Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

            ' The three stages run from the inside out, so the innermost V50toV30 call runs first
            ' and its result feeds the V30toV23 and V23toV20 calls in turn.
            Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CAuthSetting.ConvertList(DRADEVIO.bt.psa.v4.DataConvertV67.UnityToUnity.V30toV23.UserAuth.CAuthSetting.ConvertList(DRADEVIO.bt.psa.v4.DataConvertV67.UnityToUnity.V50toV30.UserAuth.CAuthSetting.ConvertList(source)))

        End Function

    End Class
End Namespace
