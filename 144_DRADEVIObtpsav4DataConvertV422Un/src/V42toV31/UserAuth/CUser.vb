' Exposes the V42-to-V31 conversions for user-authentication records as shared pass-through
' functions, one per target member, each returning that member's result unchanged. Nothing is
' validated, defaulted or cached here, so null handling and errors are decided by the member each
' call forwards to.
Imports DRADEVIO.bt.psa.v4.DataObjectV42
Imports DRADEVIO.bt.psa.v3.DataObjectV31

Namespace V42toV31.UserAuth

    Public Class CUser

#Region "'Protected Methods CUser"

        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV42.Device.UserAuth.CUserInfoCollection) As v3.DataObjectV31.Device.UserAuth.CUserInfoCollection

            Return DataConvertV42.UnityToUnity.V42toV31.UserAuth.CUser.CreateCollection(sourceList)

        End Function

        ''' <summary>
        ''' intStartIndex and the Integer result are not inspected here; destList is ByRef, so a
        ''' collection created or swapped by the forwarded call can reach the caller's variable.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV42.Device.UserAuth.CUserInfoCollection, ByRef destList As v3.DataObjectV31.Device.UserAuth.CUserInfoCollection, ByVal intStartIndex As Integer) As Integer

            Return DataConvertV42.UnityToUnity.V42toV31.UserAuth.CUser.MoveCollection(sourceList, destList, intStartIndex)

        End Function

        ''' <summary>
        ''' dest is passed ByVal, unlike the setting and counter converters, so a new object built
        ''' downstream is visible only through the return value.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DataObjectV42.Device.UserAuth.CUserInfo, ByVal dest As v3.DataObjectV31.Device.UserAuth.CUserInfo) As v3.DataObjectV31.Device.UserAuth.CUserInfo

            Return DataConvertV42.UnityToUnity.V42toV31.UserAuth.CUser.ConvertItem(source, dest)

        End Function

        ''' <summary>
        ''' dest is ByRef here and in the two counter converters, so either the returned object or
        ''' the updated dest can be used afterwards.
        ''' </summary>
        Public Shared Function ConvertAuthUserSetting(ByVal source As DataObjectV42.Device.UserAuth.Parameter.CAuthUserSetting, ByRef dest As v3.DataObjectV31.Device.UserAuth.Parameter.CAuthUserSetting) As v3.DataObjectV31.Device.UserAuth.Parameter.CAuthUserSetting

            Return DataConvertV42.UnityToUnity.V42toV31.UserAuth.CUser.ConvertAuthUserSetting(source, dest)

        End Function

        Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV42.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As v3.DataObjectV31.Device.UserAuth.Parameter.CTypeCounter) As v3.DataObjectV31.Device.UserAuth.Parameter.CTypeCounter

            Return DataConvertV42.UnityToUnity.V42toV31.UserAuth.CUser.ConvertTypeCounter(source, dest)

        End Function

        Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV42.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As v3.DataObjectV31.Device.UserAuth.Parameter.CSizeCounter) As v3.DataObjectV31.Device.UserAuth.Parameter.CSizeCounter

            Return DataConvertV42.UnityToUnity.V42toV31.UserAuth.CUser.ConvertSizeCounter(source, dest)

        End Function

#End Region

    End Class

End Namespace
