' Forwards V23 to V30 conversion of user authentication settings and their Active Directory domain
' information to the v3 DataConvertV30 namespace, without holding any state.
Imports V23CAuthSetting = DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CAuthSetting
Imports V30CAuthSetting = DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CAuthSetting
Imports V23CActiveDirectoryDomainInfo = DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
Imports V30CActiveDirectoryDomainInfo = DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
Imports V30 = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth

Namespace V23toV30.UserAuth
    Public Class CAuthSetting

        ''' <summary>
        ''' convert item
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As V23CAuthSetting, _
                                           ByRef dest As V30CAuthSetting) As V30CAuthSetting
            ' source and dest pass through unchanged, and the V30 settings object returned is the
            ' callee's.
            Return V30.CAuthSetting.ConvertItem(source, dest)
        End Function

        ''' <summary>
        ''' convert list
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As V23CActiveDirectoryDomainInfo, _
                                           ByRef dest As V30CActiveDirectoryDomainInfo) As V30CActiveDirectoryDomainInfo
            ' ConvertList here takes one domain-info object plus a ByRef dest, the same shape as
            ' ConvertItem, rather than a collection.
            Return V30.CAuthSetting.ConvertList(source, dest)
        End Function

    End Class 'CAuthSetting
End Namespace
