Imports SrcDevice = DRADEVIO.bt.psa.v2.DataObjectV23.Device
Imports DstDevice = DRADEVIO.bt.psa.v3.DataObjectV30.Device
Imports TargetStep = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CAuthSetting

Namespace V23toV30.UserAuth
    ''' <summary>
    ''' Forwards to the v3 DataConvertV30 class of the same name.
    ''' </summary>
    Public Class CAuthSetting

        Public Shared Function ConvertItem(ByVal source As SrcDevice.UserAuth.CAuthSetting, ByRef dest As DstDevice.UserAuth.CAuthSetting) As DstDevice.UserAuth.CAuthSetting
            Return TargetStep.ConvertItem(source, dest)
        End Function

        Public Shared Function ConvertList(ByVal source As SrcDevice.UserAuth.Parameter.CActiveDirectoryDomainInfo, ByRef dest As DstDevice.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DstDevice.UserAuth.Parameter.CActiveDirectoryDomainInfo
            Return TargetStep.ConvertList(source, dest)
        End Function

        Public Shared Function ConvertList(ByVal source As SrcDevice.UserAuth.Parameter.CServerSetting) As DstDevice.UserAuth.Parameter.CAuthenticationServerInfo
            Return TargetStep.ConvertList(source)
        End Function

        Public Shared Function ConvertList(ByVal source As SrcDevice.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DstDevice.UserAuth.Parameter.CAuthenticationServerInfo
            Return TargetStep.ConvertList(source)
        End Function

    End Class
End Namespace
