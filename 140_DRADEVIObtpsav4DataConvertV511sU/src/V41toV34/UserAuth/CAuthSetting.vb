' Converts V41 user authentication settings and Active Directory domain info to V34 objects by
' forwarding each call to DataConvertV41.UnityToUnity.V41toV34.UserAuth.CAuthSetting.
Imports DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth.Parameter

Namespace V41toV34.UserAuth
Public Class CAuthSetting

#Region "PSA-->ROM"

    '・アイテム系変換用
    Public Shared Function ConvertItem(ByVal source As DataObjectV41.Device.UserAuth.CAuthSetting, ByRef dest As DataObjectV34.Device.UserAuth.CAuthSetting) As DataObjectV34.Device.UserAuth.CAuthSetting
        ' dest is ByRef, so if the callee replaces it the caller's variable changes too; the
        ' return value is the converted object.
        Return DataConvertV41.UnityToUnity.V41toV34.UserAuth.CAuthSetting.ConvertItem(source, dest)
    End Function

    '・コレクション系変換用
    Public Shared Function ConvertList(ByVal source As DataObjectV41.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectV34.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
        Return DataConvertV41.UnityToUnity.V41toV34.UserAuth.CAuthSetting.ConvertList(source)
    End Function


#End Region

End Class
End Namespace
