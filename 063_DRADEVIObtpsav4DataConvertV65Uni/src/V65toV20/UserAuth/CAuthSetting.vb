' Converts V65 user-authentication settings and Active Directory domain info to the V20 form by
' chaining three existing converters: V65 to V30, then V30 to V23, then V23 to V20. Neither method
' here holds any field mapping of its own.
Namespace V65toV20.UserAuth
    Public Class CAuthSetting
        ' 基本データ(配下なし)
        ' 認証設定(基本データ)コンバート
        ' 引数 source コンバート元オブジェクト
        ' 引数 dest   コンバート先オブジェクト
        ' 戻り値 コンバート先のDest
        Public Shared Function ConvertItem(ByVal source As DataObjectV65.Device.UserAuth.CAuthSetting _
                                        , ByRef dest As v2.DataObject.Device.UserAuth.CAuthSetting _
                                        , ByVal IsNeedTrack As Boolean) As v2.DataObject.Device.UserAuth.CAuthSetting
            Dim dest23 As v2.DataObjectV23.Device.UserAuth.CAuthSetting

            ' The inner stages get Nothing as destination, so only the caller's dest reaches the
            ' last V23toV20 stage. IsNeedTrack goes only to the first stage.
            dest23 = V30toV23.UserAuth.CAuthSetting.ConvertItem(V65toV30.UserAuth.CAuthSetting.ConvertItem(source, Nothing, IsNeedTrack), Nothing)
            Return v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CAuthSetting.ConvertItem(dest23, dest)
        End Function

#Region " 基本データ変換 "

        ''' <summary>
        ''' Active Directoryドメイン情報(file)
        ''' </summary>
        ''' <param name="source"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertList(ByVal source As DataObjectV65.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo _
        ) As v2.DataObject.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            ' This uses the same three-stage chain as ConvertItem, but no destination object is
            ' given at any stage.
            Dim destList23 As v2.DataObjectV23.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo = _
                V30toV23.UserAuth.CAuthSetting.ConvertList(V65toV30.UserAuth.CAuthSetting.ConvertList(source))

            Return v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CAuthSetting.ConvertList(destList23)
        End Function
#End Region
    End Class
End Namespace
