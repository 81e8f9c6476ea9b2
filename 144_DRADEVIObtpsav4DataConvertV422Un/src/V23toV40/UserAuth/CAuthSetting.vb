' Converts V23 authentication settings and Active Directory domain info to their V40 forms by
' chaining two existing converters. The data goes V23 to V30 first, then V30 to V40, and the V30
' object exists only inside each call.
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth

Namespace V23toV40.UserAuth
    Public Class CAuthSetting
        ''' <summary>
        ''' 新しい構成に変換する(認証情報アイテム)
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CAuthSetting, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.CAuthSetting) As DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.CAuthSetting

            'V23→V30
            Dim DataTmp0 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CAuthSetting = DataConvertV422.UnityToUnity.V23toV30.UserAuth.CAuthSetting.ConvertItem(source, Nothing)
            'V30→V40
            dest = V30toV40.UserAuth.CAuthSetting.ConvertItem(DataTmp0, dest)
            ' dest is ByRef and is reassigned above, so the caller's variable and the return value
            ' refer to the same V40 result. The first hop is given Nothing as its destination, so
            ' only the second hop receives the caller's object.
            Return dest
        End Function

        ''' <summary>
        ''' 新しい構成に変換する(AD情報一覧)
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

            'V23→V30
            Dim DataTmp0 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo = DataConvertV422.UnityToUnity.V23toV30.UserAuth.CAuthSetting.ConvertList(source, Nothing)
            'V30→V40
            dest = V30toV40.UserAuth.CAuthSetting.ConvertList(DataTmp0, dest)
            ' This is the same two-hop chain as ConvertItem. The caller's dest goes only to the
            ' V30-to-V40 step, and the result comes back both through ByRef and as the return
            ' value.
            Return dest
        End Function


    End Class
End Namespace
