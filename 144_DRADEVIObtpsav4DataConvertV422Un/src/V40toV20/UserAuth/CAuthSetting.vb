' Converts V40 authentication settings and Active Directory domain information into the v2
' DataObject user-auth model by forwarding to DataConvertV40's V40toV20 UserAuth CAuthSetting. The
' class is stateless, and each result is returned exactly as the library gives it.
Option Strict On

Namespace V40toV20.UserAuth

    ''' <summary>
    ''' データ変換実行クラス
    ''' </summary>
    Public Class CAuthSetting
        ''' <summary>
        ''' CAuthSetting   [ ]  変換処理
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <param name="dest">変換後(外部でインスタンス作成したものを参照渡しで引き渡し)</param>
        ''' <returns>変換後</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DataObjectV40.Device.UserAuth.CAuthSetting, ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CAuthSetting) As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CAuthSetting
            ' dest is ByRef and is forwarded directly, so a replacement the library makes through
            ' a by-reference parameter reaches the caller.
            Dim objReturn As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CAuthSetting = _
                DataConvertV40.UnityToUnity.V40toV20.UserAuth.CAuthSetting.ConvertItem(source, dest)
            Return objReturn
        End Function

        ''' <summary>
        ''' CActiveDirectoryDomainInfo [ActiveDirectoryドメイン情報 ]　リスト変換処理
        ''' </summary>
        ''' <param name="source">変換元リスト(==Nothing:データ無し)</param>
        ''' <returns>変換後リスト</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertList(ByVal source As DataObjectV40.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            ' The source is one domain-information object and is passed on even when it is
            ' Nothing.
            Dim objReturn As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo = _
                DataConvertV40.UnityToUnity.V40toV20.UserAuth.CAuthSetting.ConvertList(source)
            Return objReturn
        End Function

    End Class
End Namespace
