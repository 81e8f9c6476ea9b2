' Converts user authentication settings from v4.0 to v3.1. ConvertItem converts the whole
' CAuthSetting, and ConvertList converts one CActiveDirectoryDomainInfo parameter. Both forward to
' the same-named DataConvertV40 V40toV31 UserAuth CAuthSetting methods, and the class keeps no
' state.
Imports DataObjectV40 = DRADEVIO.bt.psa.v4.DataObjectV40
Imports DataObjectV31 = DRADEVIO.bt.psa.v3.DataObjectV31
Imports DataConvertV40 = DRADEVIO.bt.psa.v4.DataConvertV40

Namespace V40toV31.UserAuth
    Public Class CAuthSetting

#Region "Methods"
#Region "CAuthSetting(Public)"
        ''' <summary>
        ''' v4 -> v3.1へ変換
        ''' </summary>
        ''' <param name="source">変換元の値</param>
        ''' <param name="dest">変換後の値</param>
        ''' <returns>変換後のオブジェクト</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DataObjectV40.Device.UserAuth.CAuthSetting, ByRef dest As DataObjectV31.Device.UserAuth.CAuthSetting) As DataObjectV31.Device.UserAuth.CAuthSetting

            ' dest is ByRef here and in the delegate call, so if the delegate assigns a new
            ' CAuthSetting, the caller's variable is replaced by it; the returned value is the
            ' delegate's result.
            Dim result As DataObjectV31.Device.UserAuth.CAuthSetting = DataConvertV40.UnityToUnity.V40toV31.UserAuth.CAuthSetting.ConvertItem(source, dest)

            ' 作成した出力先を返す
            Return result

        End Function

        ''' <summary>ActiveDirectoryDomainInfoの変換</summary>
        ''' <param name="source">変換元の値</param>
        ''' <returns>変換後の値</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertList(ByVal source As DataObjectV40.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectV31.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

            ' 出力先を作成
            Dim dest As DataObjectV31.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo = DataConvertV40.UnityToUnity.V40toV31.UserAuth.CAuthSetting.ConvertList(source)

            ' 作成した出力先を返す
            Return dest

        End Function

#End Region

#End Region

    End Class
End Namespace
