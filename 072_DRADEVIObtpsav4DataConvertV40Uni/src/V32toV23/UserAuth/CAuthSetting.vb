' Converts user authentication settings from V3.2 to V2.3 without mapping any field here. Each
' method first runs the matching V3.2-to-V3.0 converter, then hands that V3.0 result to the
' V3.0-to-V2.3 converter of the same name. ConvertItem covers the whole setting, and ConvertList
' covers one Active Directory domain entry.
Namespace V32toV23.UserAuth
    ''' <summary>
    ''' AUTH認証データ変換クラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CAuthSetting

        ''' <summary>
        ''' データのセット
        ''' </summary>
        ''' <param name="source">設定データ</param>
        ''' <param name="dest">取得データ</param>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As v3.DataObjectV32.Device.UserAuth.CAuthSetting, ByRef dest As v2.DataObjectV23.Device.UserAuth.CAuthSetting) As v2.DataObjectV23.Device.UserAuth.CAuthSetting

            Dim bufSource As v3.DataObjectV30.Device.UserAuth.CAuthSetting
            ' Starts as Nothing and is passed as the intermediate destination. The first step's
            ' return value, not this variable, is what reaches the second step.
            Dim bufDest As v3.DataObjectV30.Device.UserAuth.CAuthSetting = Nothing
            bufSource = v4.DataConvertV40.UnityToUnity.V32toV30.UserAuth.CAuthSetting.ConvertItem(source, bufDest)

            Return v4.DataConvertV40.UnityToUnity.V30toV23.UserAuth.CAuthSetting.ConvertItem(bufSource, dest)


        End Function

        ''' <summary>
        ''' (Active Directoryドメイン情報)データのセット
        ''' </summary>
        ''' <returns>取得データ</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertList(ByVal source As v3.DataObjectV32.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As v2.DataObjectV23.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

            Dim buf As v3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

            buf = v4.DataConvertV40.UnityToUnity.V32toV30.UserAuth.CAuthSetting.ConvertList(source)

            Return v4.DataConvertV40.UnityToUnity.V30toV23.UserAuth.CAuthSetting.ConvertList(buf)

        End Function

    End Class
End Namespace
