Imports SrcDevice = DRADEVIO.bt.psa.v4.DataObjectV401.Device
Imports DstDevice = DRADEVIO.bt.psa.v4.DataObjectV421.Device
Imports FirstStep = DRADEVIO.bt.psa.v4.DataConvertV401.UnityToUnity.V401toV53.UserAuth.CAuthSetting
Imports SecondStep = DRADEVIO.bt.psa.v4.DataConvertV421.UnityToUnity.V53toV421.UserAuth.CAuthSetting

Namespace V401toV421.UserAuth
    ''' <summary>
    ''' V4.0.1 to V4.2.1 through the V5.3 hub: DataConvertV401's V401toV53, then DataConvertV421's V53toV421 (a default CAppOption, colour and tracks kept).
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
