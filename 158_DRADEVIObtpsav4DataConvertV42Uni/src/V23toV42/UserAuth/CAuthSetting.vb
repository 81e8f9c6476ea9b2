' Converts V23 user-authentication settings and Active Directory domain info to V42 types by
' passing each through the V23toV30 converter and then the V30toV42 converter.
Imports DRADEVIO.bt.psa.v4.DataConvertV42.UnityToUnity.V30toV42.UserAuth
Imports DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity
Namespace V23toV42.UserAuth
    Public Class CAuthSetting

        ''' <summary>
        ''' 1つのデータを複数の内容に変換する
        ''' </summary>
        ''' <param name="source">変換元となるデータリスト</param>
        ''' <param name="dest">変換後複数データ</param>
        ''' <returns>変換後内容</returns>
        ''' <remarks>
        ''' </remarks>
        Public Shared Function ConvertItem( _
                ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CAuthSetting, _
                ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.CAuthSetting _
                ) As DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.CAuthSetting

            ' The V23toV30 hop receives Nothing as its destination and its V30 result is discarded
            ' after the second hop; only the V30toV42 step sees the caller's dest.
            Return V30toV42.UserAuth.CAuthSetting.ConvertItem(V23toV30.UserAuth.CAuthSetting.ConvertItem(source, Nothing), dest)

        End Function

        ''' <summary>
        ''' すべてのデータを変換する
        ''' </summary>
        ''' <param name="source">変換対象</param>
        Public Shared Function ConvertList( _
                                    ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, _
                                    ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo _
                                    ) As DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

            ' Domain info is chained the same way, so an exception from either hop comes out of
            ' this call.
            Return V30toV42.UserAuth.CAuthSetting.ConvertList(V23toV30.UserAuth.CAuthSetting.ConvertList(source, Nothing), dest)

        End Function
    End Class
End Namespace
