Imports SrcDevice = DRADEVIO.bt.psa.v4.DataObjectV421.Device
Imports DstDevice = DRADEVIO.bt.psa.v4.DataObjectV40.Device
Imports FirstStep = DRADEVIO.bt.psa.v4.DataConvertV421.UnityToUnity.V421toV53.UserAuth.CAuthSetting
Imports SecondStep = DRADEVIO.bt.psa.v4.DataConvertV401.UnityToUnity.V53toV40.UserAuth.CAuthSetting

Namespace V421toV40.UserAuth
    ''' <summary>
    ''' V4.2.1 to V4.0 through the V5.3 hub: V421toV53, then DataConvertV401's V53toV40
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
