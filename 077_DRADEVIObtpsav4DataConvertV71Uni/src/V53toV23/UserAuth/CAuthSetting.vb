' Converts user-authentication settings and Active Directory domain info from V53 to V23. Each
' object is converted to V30 and then to V23. The tracking flag and the caller's destination each
' reach only one of the two stages.
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth

Namespace V53toV23.UserAuth
    Public Class CAuthSetting

        ''' <summary>
        ''' User認証(データクラス)設定
        ''' </summary>
        ''' <param name="source">変換元(V53)</param>
        ''' <param name="dest">変換後(V23)</param>
        ''' <param name="IsNeedTrack">True:集計情報利用、False集計情報を利用しない(変換も行わない)</param>
        Public Shared Function ConvertItem(ByVal source As DataObjectV53.Device.UserAuth.CAuthSetting _
                                           , ByRef dest As v2.DataObjectV23.Device.UserAuth.CAuthSetting _
                                           , ByVal IsNeedTrack As Boolean) As v2.DataObjectV23.Device.UserAuth.CAuthSetting
            Dim _source As DataObjectV53.Device.UserAuth.CAuthSetting = source
            Dim _v30 As v3.DataObjectV30.Device.UserAuth.CAuthSetting = Nothing

            ' IsNeedTrack reaches only the V53-to-V30 stage, which gets Nothing as its
            ' destination. dest is used only by the V30-to-V23 stage, whose result is returned.
            Return v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CAuthSetting.ConvertItem(V53toV30.UserAuth.CAuthSetting.ConvertItem(_source, _v30, IsNeedTrack), dest)

        End Function

        ''' <summary>
        ''' User認証(データクラス)[Active Directoryドメイン情報]設定
        ''' </summary>
        ''' <param name="source">変換元(V53)</param>
        ''' <returns>変換後(V23)</returns>
        Public Shared Function ConvertList(ByVal source As DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As v2.DataObjectV23.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            ' The domain info is converted in two steps without destination objects, with each
            ' stage's return value feeding the next.
            Return v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CAuthSetting.ConvertList(V53toV30.UserAuth.CAuthSetting.ConvertList(source))
        End Function

    End Class
End Namespace
