Imports SrcDevice = DRADEVIO.bt.psa.v4.DataObjectV401.Device
Imports DstDevice = DRADEVIO.bt.psa.v4.DataObjectV42.Device
Imports FirstStep = DRADEVIO.bt.psa.v4.DataConvertV401.UnityToUnity.V401toV53.UserAuth.CAuthSetting
Imports SecondStep = DRADEVIO.bt.psa.v4.DataConvertV42.UnityToUnity.V53toV42.UserAuth.CAuthSetting

Namespace V401toV42.UserAuth
    ''' <summary>
    ''' V4.0.1 to V4.2 through the V5.3 hub: DataConvertV401's V401toV53, then V53toV42 (a default CAppOption).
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
