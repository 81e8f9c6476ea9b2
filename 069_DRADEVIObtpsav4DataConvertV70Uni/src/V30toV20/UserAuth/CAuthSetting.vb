' Converts v3.0 authentication settings and Active Directory domain info to v2.0 by chaining the
' V30toV23 converter with the v2.3-to-v2.0 converter from DataConvertV23.
Imports DRADEVIO.bt.psa.v2
Imports DRADEVIO.bt.psa.v3
Imports DRADEVIO.bt.psa.v2.DataObject

Namespace V30toV20.UserAuth

    Public Class CAuthSetting

        ''' <summary>
        ''' v3.0 AuthSetting convert to v2.0
        ''' recovers earlier AuthSetting settings.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DataObjectV30.Device.UserAuth.CAuthSetting, _
                                           ByRef dest As DataObject.Device.UserAuth.CAuthSetting) As DataObject.Device.UserAuth.CAuthSetting
            ' The v2.3 intermediate is built fresh from Nothing, and the caller's dest is only
            ' handed to the final v2.0 step.
            Return DataConvertV23.UnityToUnity.V23toV20.UserAuth.CAuthSetting.ConvertItem( _
            UnityToUnity.V30toV23.UserAuth.CAuthSetting.ConvertItem(source, Nothing), dest)
        End Function

        ''' <summary>
        ''' v3.0 AuthSeting convert to v2.0
        ''' recovers earlier AuthSetting settings.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) _
        As DataObject.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

            ' Domain info follows the same two hops and has no destination to reuse.
            Return DataConvertV23.UnityToUnity.V23toV20.UserAuth.CAuthSetting.ConvertList( _
            UnityToUnity.V30toV23.UserAuth.CAuthSetting.ConvertList(source))

        End Function

    End Class

End Namespace
