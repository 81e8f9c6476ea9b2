' Forwards v2.0-to-v4.1 user-auth setting conversion directly to the DataConvertV41 UnityToUnity
' converter, for whole settings and for single Active Directory domain info objects. It passes
' dest by reference and returns the converter's result.
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth.Parameter
Namespace V20toV41.UserAuth
Public Class CAuthSetting

#Region "Convert Method"

    Public Shared Function ConvertItem(ByVal source As v2.DataObject.Device.UserAuth.CAuthSetting, ByRef dest As DataObjectV41.Device.UserAuth.CAuthSetting) As DataObjectV41.Device.UserAuth.CAuthSetting
        Return DataConvertV41.UnityToUnity.V20toV41.UserAuth.CAuthSetting.ConvertItem(source, dest)
    End Function

    ''' <summary>
    ''' Unlike the v4.0 path, no v2.3 or v3.0 intermediates are built here.
    ''' </summary>
    Public Shared Function ConvertList(ByVal source As v2.DataObject.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, ByRef dest As CActiveDirectoryDomainInfo) As CActiveDirectoryDomainInfo
        Return DataConvertV41.UnityToUnity.V20toV41.UserAuth.CAuthSetting.ConvertList(source, dest)
    End Function
#End Region


End Class
End Namespace
