Imports SrcDevice = DRADEVIO.bt.psa.v4.DataObjectV34.Device
Imports DstDevice = DRADEVIO.bt.psa.v4.DataObjectV421.Device
Imports FirstStep = DRADEVIO.bt.psa.v4.DataConvertV34.UnityToUnity.V34toV40.Common.CCommon
Imports SecondStep = DRADEVIO.bt.psa.v4.DataConvertV421.UnityToUnity.V40toV421.Common.CCommon

Namespace V34toV421.Common
    ''' <summary>
    ''' V3.4 to V4.2.1 through V4.0: DataConvertV34's V34toV40, then V40toV421.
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
