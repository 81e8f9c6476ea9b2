' Forwards v2.0 authentication settings and Active Directory domain info to the DataConvertV41
' V20toV41 converter in a single step to v4.1, rather than the three-stage chain used for v4.0.
Imports DRADEVIO.bt.psa.v4.DataObjectV41
Namespace V20toV41.UserAuth
    Public Class CAuthSetting
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CAuthSetting, ByRef dest As Device.UserAuth.CAuthSetting) As Device.UserAuth.CAuthSetting
            Return DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V20toV41.UserAuth.CAuthSetting.ConvertItem(source, dest)
        End Function

        ''' <summary>
        ''' Despite the List name, this converts one domain-info object, and dest is handed on
        ''' ByRef.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, ByRef dest As Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            Return DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V20toV41.UserAuth.CAuthSetting.ConvertList(source, dest)
        End Function

    End Class
End Namespace
