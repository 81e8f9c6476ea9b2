Imports SrcDevice = DRADEVIO.bt.psa.v4.DataObjectV421.Device
Imports DstDevice = DRADEVIO.bt.psa.v4.DataObjectV40.Device
Imports FirstStep = DRADEVIO.bt.psa.v4.DataConvertV421.UnityToUnity.V421toV53.Common.CCommon
Imports SecondStep = DRADEVIO.bt.psa.v4.DataConvertV401.UnityToUnity.V53toV40.Common.CCommon

Namespace V421toV40.Common
    ''' <summary>
    ''' V4.2.1 to V4.0 through the V5.3 hub: V421toV53, then DataConvertV401's V53toV40
    ''' (a default CAppOption, colour and tracks kept).
    ''' </summary>
    Public Class CCommon

        Public Shared Function GetEditFlag(ByVal objEditFlag As SrcDevice.Common.CEnumDefine.EEditFlag) As DstDevice.Common.CEnumDefine.EEditFlag
            Return SecondStep.GetEditFlag(FirstStep.GetEditFlag(objEditFlag))
        End Function

    End Class
End Namespace
