Imports SrcDevice = DRADEVIO.bt.psa.v2.DataObjectV23.Device
Imports DstDevice = DRADEVIO.bt.psa.v3.DataObjectV30.Device
Imports TargetStep = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Common.CCommon

Namespace V23toV30.Common
    ''' <summary>
    ''' Forwards to the v3 DataConvertV30 class of the same name.
    ''' </summary>
    Public Class CCommon

        Public Shared Function GetEditFlag(ByVal objEditFlag As SrcDevice.Common.CEnumDefine.EEditFlag) As DstDevice.Common.CEnumDefine.EEditFlag
            Return TargetStep.GetEditFlag(objEditFlag)
        End Function

    End Class
End Namespace
