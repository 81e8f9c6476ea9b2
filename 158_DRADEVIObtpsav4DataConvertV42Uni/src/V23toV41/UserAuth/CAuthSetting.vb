' Converts V23 user-authentication settings and Active Directory domain info to V41 types by
' forwarding each call unchanged to the same-named methods in the DataConvertV41 UnityToUnity
' library.
Namespace V23toV41.UserAuth
    Public Class CAuthSetting

        ''' <summary>
        ''' 1つのデータを複数の内容に変換する
        ''' </summary>
        ''' <param name="source">変換元となるデータ</param>
        ''' <param name="dest">変換後データ</param>
        ''' <returns>変換後内容</returns>
        ''' <remarks>
        ''' </remarks>
        Public Shared Function ConvertItem( _
                ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CAuthSetting, _
                ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth.CAuthSetting _
                ) As DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth.CAuthSetting

            ' dest is handed on as the caller's ByRef variable, so whether a replacement object
            ' reaches the caller depends on how the delegate declares it; the returned object is
            ' the one to use.
            Return DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V23toV41.UserAuth.CAuthSetting.ConvertItem(source, dest)

        End Function

        ''' <summary>
        ''' すべてのデータを変換する
        ''' </summary>
        ''' <param name="source">変換対象</param>
        ''' <param name="dest">変換後データ</param>
        Public Shared Function ConvertList( _
                                    ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, _
                                    ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo _
                                    ) As DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

            ' Same forwarding as ConvertItem, applied to the domain info.
            Return DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V23toV41.UserAuth.CAuthSetting.ConvertList(source, dest)

        End Function
    End Class
End Namespace
