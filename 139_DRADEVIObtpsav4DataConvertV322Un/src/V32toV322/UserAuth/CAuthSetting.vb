Imports System
Imports DRADEVIO.bt.psa.v4.DataObjectV322.Device.Common

Namespace V32toV322.UserAuth
    ''' <summary>
    ''' V3.2 data reaches V3.2.2 through V4.0, as this part's other V3x converters do: the V32toV40 step of DataConvertV40, then the V40toV322 step.
    ''' </summary>
    Public Class CAuthSetting

        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.CAuthSetting, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.CAuthSetting) As DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.CAuthSetting
            Return DRADEVIO.bt.psa.v4.DataConvertV322.UnityToUnity.V40toV322.UserAuth.CAuthSetting.ConvertItem(DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V32toV40.UserAuth.CAuthSetting.ConvertItem(source, Nothing), dest)
        End Function
    End Class
End Namespace
