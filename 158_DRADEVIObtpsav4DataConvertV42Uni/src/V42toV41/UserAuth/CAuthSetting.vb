Imports SrcDevice = DRADEVIO.bt.psa.v4.DataObjectV42.Device
Imports DstDevice = DRADEVIO.bt.psa.v4.DataObjectV41.Device
Imports FirstStep = DRADEVIO.bt.psa.v4.DataConvertV42.UnityToUnity.V42toV53.UserAuth.CAuthSetting
Imports SecondStep = DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V53toV41.UserAuth.CAuthSetting

Namespace V42toV41.UserAuth
    ''' <summary>
    ''' V4.2 to V4.1 through the V5.3 hub: V42toV53, then DataConvertV41's V53toV41
    ''' (a default CAppOption, colour and tracks kept).
    ''' </summary>
    Public Class CAuthSetting

        Public Shared Function ConvertItem(ByVal source As SrcDevice.UserAuth.CAuthSetting, ByRef dest As DstDevice.UserAuth.CAuthSetting) As DstDevice.UserAuth.CAuthSetting
            Return SecondStep.ConvertItem(FirstStep.ConvertItem(source, Nothing), dest, True)
        End Function

        Public Shared Function ConvertList(ByVal sourceList As SrcDevice.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DstDevice.UserAuth.Parameter.CActiveDirectoryDomainInfo
            Return SecondStep.ConvertList(FirstStep.ConvertList(sourceList))
        End Function

    End Class
End Namespace
