Imports SrcDevice = DRADEVIO.bt.psa.v4.DataObjectV40.Device
Imports DstDevice = DRADEVIO.bt.psa.v4.DataObjectV421.Device
Imports FirstStep = DRADEVIO.bt.psa.v4.DataConvertV401.UnityToUnity.V40toV53.Common.CCommon
Imports SecondStep = DRADEVIO.bt.psa.v4.DataConvertV421.UnityToUnity.V53toV421.Common.CCommon

Namespace V40toV421.Common
    ''' <summary>
    ''' V4.0 to V4.2.1 through the V5.3 hub: DataConvertV401's V40toV53, then V53toV421 (a default CAppOption).
    ''' </summary>
    Public Class CCommon

        Public Shared Function GetEditFlag(ByVal objEditFlag As SrcDevice.Common.CEnumDefine.EEditFlag) As DstDevice.Common.CEnumDefine.EEditFlag
            Return SecondStep.GetEditFlag(FirstStep.GetEditFlag(objEditFlag))
        End Function

        Public Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
            Return Global.DRADEVIO.bt.psa.v4.DataConvertV42.UnityToUnity.V40toV42.Common.CCommon.ChengeBoolean(strParam)
        End Function

    End Class
End Namespace
