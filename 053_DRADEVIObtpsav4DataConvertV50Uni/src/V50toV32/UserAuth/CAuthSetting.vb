Namespace V50toV32.UserAuth
    ''' <summary>
    ''' Converts the V50 authentication setting to V32 through V40: V50toV40, then the V40toV32
    ''' conversion of part 072.
    ''' </summary>
    Public Class CAuthSetting
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.CAuthSetting, _
                                           ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.CAuthSetting, _
                                           ByVal IsNeedTrack As Boolean) As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.CAuthSetting
            Dim v40 As DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.CAuthSetting = V50toV40.UserAuth.CAuthSetting.ConvertItem(source, Nothing, IsNeedTrack)
            Return DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V40toV32.UserAuth.CAuthSetting.ConvertItem(v40, dest)
        End Function
    End Class
End Namespace
