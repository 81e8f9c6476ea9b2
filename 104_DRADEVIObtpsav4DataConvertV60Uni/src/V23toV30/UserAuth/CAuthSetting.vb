Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth
Namespace V23toV30.UserAuth
Public Class CAuthSetting

#Region "Publicユôp"
    Public Shared Function ConvertItem(ByVal source As v2.DataObjectV23.Device.UserAuth.CAuthSetting, ByRef dest As v3.DataObjectV30.Device.UserAuth.CAuthSetting) As v3.DataObjectV30.Device.UserAuth.CAuthSetting
        Return v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CAuthSetting.ConvertItem(source, dest)
    End Function

    ''' <summary>
    ''' Takes and returns a single CActiveDirectoryDomainInfo, not a collection, with a ByRef dest
    ''' like ConvertItem.
    ''' </summary>
    Public Shared Function ConvertList(ByVal source As v2.DataObjectV23.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, ByRef dest As v3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As v3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
        Return v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CAuthSetting.ConvertList(source, dest)
    End Function

#End Region

End Class
End Namespace
