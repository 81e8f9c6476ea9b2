Imports SrcParameter = DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.Parameter
Imports DstParameter = DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter

Namespace V322toV30.UserAuth
    ''' <summary>
    ''' V3.2.2 data reaches V3.0 through V4.0, as this direction's CAbbr does: the V322toV40 step, then the V40toV30 step of DataConvertV40.
    ''' </summary>
    Public Class CAuthSetting

        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.CAuthSetting, ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CAuthSetting) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CAuthSetting
            Return DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V40toV30.UserAuth.CAuthSetting.ConvertItem(DRADEVIO.bt.psa.v4.DataConvertV322.UnityToUnity.V322toV40.UserAuth.CAuthSetting.ConvertItem(source, Nothing), dest)
        End Function
    End Class
End Namespace
