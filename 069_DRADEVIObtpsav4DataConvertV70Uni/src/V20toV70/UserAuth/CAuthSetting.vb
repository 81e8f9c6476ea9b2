' Converts user-authentication settings and Active Directory domain info from V20 to V70 by
' passing each object through the V20toV23, V23toV30 and V30toV70 converters in that order. The
' intermediate stages get Nothing as destination, and only the final stage sees the caller's dest.
Namespace V20toV70.UserAuth
    ''' <summary>
    ''' AuthSetting変換クラス
    ''' </summary>
    Public Class CAuthSetting


        ''' <summary>
        ''' AuthSetting単項目変換
        ''' </summary>
        ''' <param name="source">変換元オブジェクト</param>
        ''' <returns>変換後オブジェクト</returns>
        Public Shared Function ConvertItem(ByVal source As v2.DataObject.Device.UserAuth.CAuthSetting, _
                ByRef dest As v4.DataObjectV70.Device.UserAuth.CAuthSetting, _
                ByVal IsMonochrome As Boolean _
                ) As v4.DataObjectV70.Device.UserAuth.CAuthSetting

            ' IsMonochrome is handed only to the V30toV70 stage, because the earlier stages do not
            ' take it, so any colour-dependent choice is made on the V30 data.
            Return V30toV70.UserAuth.CAuthSetting.ConvertItem(v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CAuthSetting.ConvertItem(v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CAuthSetting.ConvertItem(source, Nothing), _
                                                        Nothing), dest, IsMonochrome)
        End Function

        ''' <summary>
        ''' Active Directoryドメイン情報設定(イベント関係)変換
        ''' </summary>
        ''' <param name="source">変換元オブジェクト</param>
        ''' <returns>変換後オブジェクト</returns>
        Public Shared Function ConvertList(ByVal source As v2.DataObject.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, _
                ByRef dest As v4.DataObjectV70.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As v4.DataObjectV70.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            ' Despite the name, this converts one CActiveDirectoryDomainInfo object, not a
            ' collection, through the same three stages.
            Return V30toV70.UserAuth.CAuthSetting.ConvertList(v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CAuthSetting.ConvertList(v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CAuthSetting.ConvertList(source, Nothing), _
                                                                    Nothing), dest)
        End Function

    End Class
End Namespace
