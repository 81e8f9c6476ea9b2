' Exposes V42-to-V322 conversion of authentication settings, and of their Active Directory domain
' part, as shared functions that forward to the same-named members. Each result is returned
' unchanged.
Imports DRADEVIO.bt.psa.v4.DataObjectV42
Imports DRADEVIO.bt.psa.v4.DataObjectV322


Namespace V42toV322.UserAuth

#Region "'Protected Methods CAuthSetting"

    Public Class CAuthSetting

        ''' <summary>
        ''' dest is ByRef, so an object replaced downstream can reach the caller's variable as well
        ''' as being returned.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DataObjectV42.Device.UserAuth.CAuthSetting, ByRef dest As DataObjectV322.Device.UserAuth.CAuthSetting) As DataObjectV322.Device.UserAuth.CAuthSetting

            Return DataConvertV42.UnityToUnity.V42toV322.UserAuth.CAuthSetting.ConvertItem(source, dest)

        End Function


        Public Shared Function ConvertList(ByVal source As DataObjectV42.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectV322.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

            Return DataConvertV42.UnityToUnity.V42toV322.UserAuth.CAuthSetting.ConvertList(source)

        End Function
    End Class

#End Region

End Namespace
