' Converts V23 authentication settings and Active Directory domain info directly to V41 through
' the V23-to-V41 CAuthSetting converter in DataConvertV41. This differs from the V40 route, which
' passes through V30.
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth.Parameter
Namespace V23toV41.UserAuth
    Public Class CAuthSetting
        ''' <summary>
        ''' 新しい構成に変換する(認証情報アイテム)
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CAuthSetting, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth.CAuthSetting) As DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth.CAuthSetting
            'V23→V41
            Dim DataTmp0 As DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth.CAuthSetting = DataConvertV41.UnityToUnity.V23toV41.UserAuth.CAuthSetting.ConvertItem(source, dest)
            ' dest is forwarded to the converter but not assigned in this method, and the
            ' converted object is delivered as the return value.
            Return DataTmp0
        End Function

        ''' <summary>
        ''' 新しい構成に変換する(AD情報一覧)
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            'V23→V41
            Dim DataTmp0 As DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo = DataConvertV41.UnityToUnity.V23toV41.UserAuth.CAuthSetting.ConvertList(source, dest)
            ' ConvertList likewise passes the caller's dest through and returns the converter's
            ' CActiveDirectoryDomainInfo unchanged.
            Return DataTmp0
        End Function
    End Class
End Namespace
