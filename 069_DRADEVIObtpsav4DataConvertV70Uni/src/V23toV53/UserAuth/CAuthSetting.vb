' Converts v2.3 authentication settings and Active Directory domain info to v5.3. Each value
' passes first through the bt.psa.v3 V23toV30 UserAuth CAuthSetting converter, then through the
' V30toV53 UserAuth CAuthSetting converter. The v3.0 objects are only intermediates local to the
' call.
Namespace V23toV53.UserAuth

    ''' <summary>
    ''' 認証システムに関連する設定
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CAuthSetting
        ''' <summary>
        ''' 機器の認証情報の変換
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <param name="dest">変換先</param>
        ''' <param name="IsMonochrom">モノクロ機かどうか</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As bt.psa.v2.DataObjectV23.Device.UserAuth.CAuthSetting, _
                                           ByRef dest As bt.psa.v4.DataObjectV53.Device.UserAuth.CAuthSetting, _
                                           ByVal IsMonochrom As Boolean) As bt.psa.v4.DataObjectV53.Device.UserAuth.CAuthSetting
            ' This local starts as Nothing and is only the first stage's destination; the second
            ' stage uses that stage's return value.
            Dim objAuthSetting As bt.psa.v3.DataObjectV30.Device.UserAuth.CAuthSetting = Nothing
            ' IsMonochrom goes only to the V30toV53 step; the V23toV30 step takes just the source
            ' and its v3.0 destination.
            ConvertItem = V30toV53.UserAuth.CAuthSetting.ConvertItem(bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CAuthSetting.ConvertItem(source, objAuthSetting), dest, IsMonochrom)
        End Function

        ''' <summary>
        ''' 機器のアクティブディレクトリ情報の変換
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <param name="dest">変換先</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertList(ByVal source As bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, _
                                           ByRef dest As bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            Dim objDomainInfo As bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo = Nothing
            ' This uses the same two-step chain with no monochrome flag, and the caller's ByRef
            ' dest is handed only to the V30toV53 ConvertList.
            ConvertList = V30toV53.UserAuth.CAuthSetting.ConvertList(bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CAuthSetting.ConvertList(source, objDomainInfo), dest)
        End Function
    End Class
End Namespace
