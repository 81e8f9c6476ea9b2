' Converts V4.2 user-authentication settings to V3.1. Each call is passed to the V42toV31 UserAuth
' CAuthSetting converter under UnityToUnity, and its result is returned as is.
Imports System.Runtime.InteropServices

Imports DRADEVIO.bt.psa.v4.DataObjectV42
Imports DRADEVIO.bt.psa.v3.DataObjectV31
Imports DRADEVIO.bt.psa.v4.DataConvertV42

Namespace V42toV31.UserAuth

    Public Class CAuthSetting

        ''' <summary>
        ''' dest is ByRef, so the caller sees any destination the converter assigns, besides
        ''' receiving it as the return value.
        ''' </summary>
        Public Shared Function ConvertItem( _
                        ByVal source As DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.CAuthSetting, _
                        ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.CAuthSetting _
                   ) As DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.CAuthSetting

            ConvertItem = DRADEVIO.bt.psa.v4.DataConvertV42.UnityToUnity.V42toV31.UserAuth.CAuthSetting.ConvertItem(source, dest)

            Return ConvertItem
        End Function

        ''' <summary>
        ''' Takes a single domain-info object and returns its V3.1 counterpart.
        ''' </summary>
        Public Shared Function ConvertList( _
                        ByVal source As DataObjectV42.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo _
                       ) As DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

            ConvertList = DRADEVIO.bt.psa.v4.DataConvertV42.UnityToUnity.V42toV31.UserAuth.CAuthSetting.ConvertList(source)

            Return ConvertList
        End Function

    End Class

End Namespace
