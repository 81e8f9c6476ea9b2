Imports SrcDevice = DRADEVIO.bt.psa.v4.DataObjectV421.Device
Imports DstDevice = DRADEVIO.bt.psa.v3.DataObjectV30.Device
Imports FirstStep = DRADEVIO.bt.psa.v4.DataConvertV421.UnityToUnity.V421toV40.Common.CCommon
Imports SecondStep = DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V40toV30.Common.CCommon

Namespace V421toV30.Common
    ''' <summary>
    ''' V4.2.1 to V3.0 through V4.0: V421toV40, then the V4.0 converter's V40toV30.
    ''' </summary>
    Public Class CCommon

        Public Shared Function GetEditFlag(ByVal objEditFlag As SrcDevice.Common.CEnumDefine.EEditFlag) As DstDevice.Common.CEnumDefine.EEditFlag
            Return SecondStep.GetEditFlag(FirstStep.GetEditFlag(objEditFlag))
        End Function

    End Class
End Namespace
