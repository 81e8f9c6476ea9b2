' Converts V30 user-auth settings and Active Directory domain info to V20 through a V23
' intermediate. DataConvertV64's V30toV23 CAuthSetting converter runs first, and DataConvertV23's
' V23toV20 converter builds the returned object. The functions are stateless and can be called in
' any order.
Imports DRADEVIO.bt.psa.v2
Imports DRADEVIO.bt.psa.v3
Imports DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth
Imports DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter

Namespace V30toV20.UserAuth
    ''' <summary>
    ''' 認証情報 Unityデータ 変換クラス群
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CAuthSetting

#Region "CAuthSetting"
        ''' <summary>
        ''' CAuthSetting
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <returns>変換後</returns>
        ''' <remarks>null の場合、null を返す。</remarks>
        Public Shared Function ConvertItem _
        ( _
            ByVal source As DataObjectV30.Device.UserAuth.CAuthSetting, _
            ByRef dest As DataObject.Device.UserAuth.CAuthSetting _
        ) As DataObject.Device.UserAuth.CAuthSetting
            ' Nothing is passed as the target so the V23 stage makes its own intermediate. The
            ' caller's ByRef dest is handed only to the V20 stage.
            Dim tmpItem As DataObjectV23.Device.UserAuth.CAuthSetting = _
                DataConvertV64.UnityToUnity.V30toV23.UserAuth.CAuthSetting.ConvertItem(source, Nothing)

            Return DataConvertV23.UnityToUnity.V23toV20.UserAuth.CAuthSetting.ConvertItem(tmpItem, dest)
        End Function

#End Region

#Region "CActiveDirectoryDomainInfo"
        ''' <summary>
        ''' CActiveDirectoryDomainInfo
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <returns>変換後</returns>
        ''' <remarks>null の場合、null を返す。</remarks>
        Public Shared Function ConvertList _
        ( _
            ByVal source As DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo _
        ) As CActiveDirectoryDomainInfo
            ' Neither stage is given a target, so the V20 domain info comes entirely from the V23
            ' intermediate.
            Dim tmpItem As DataObjectV23.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo = _
                DataConvertV64.UnityToUnity.V30toV23.UserAuth.CAuthSetting.ConvertList(source)

            Return DataConvertV23.UnityToUnity.V23toV20.UserAuth.CAuthSetting.ConvertList(tmpItem)
        End Function

#End Region

    End Class

End Namespace
