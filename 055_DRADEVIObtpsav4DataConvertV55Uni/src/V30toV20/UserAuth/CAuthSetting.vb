' Converts V30 user authentication settings and Active Directory domain entries to V20. Each is
' passed first through this assembly's V30-to-V23 converter and then through the V2 library's
' V23-to-V20 converter.
Imports DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth

Namespace V30toV20.UserAuth
    ''' <summary>
    ''' ユーザー認証設定用変換クラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CAuthSetting
        ''' <summary>
        ''' コピーする
        ''' </summary>
        ''' <param name="source">コピー元</param>
        ''' <param name="dest">コピー先</param>        
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As v3.DataObjectV30.Device.UserAuth.CAuthSetting, ByRef dest As v2.DataObject.Device.UserAuth.CAuthSetting) As v2.DataObject.Device.UserAuth.CAuthSetting
            ' The V23 intermediate is built with Nothing as target; only the caller's ByRef dest
            ' is handed to the second stage.
            Dim v23Object As v2.DataObjectV23.Device.UserAuth.CAuthSetting = v4.DataConvertV55.UnityToUnity.V30toV23.UserAuth.CAuthSetting.ConvertItem(source, Nothing)
            Return v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CAuthSetting.ConvertItem(v23Object, dest)
        End Function

        ''' <summary>
        ''' Active Directoryドメイン設定をコピーする
        ''' </summary>
        ''' <param name="source">コピー元</param>
        ''' <remarks></remarks>
        Public Shared Function ConvertList(ByVal source As v3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As CActiveDirectoryDomainInfo
            ' This converts one domain info object, not a list. Neither stage takes a destination,
            ' so the returned object comes entirely from the V23-to-V20 converter.
            Dim v23Object As v2.DataObjectV23.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo = v4.DataConvertV55.UnityToUnity.V30toV23.UserAuth.CAuthSetting.ConvertList(source)
            Return v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CAuthSetting.ConvertList(v23Object)
        End Function
    End Class
End Namespace
