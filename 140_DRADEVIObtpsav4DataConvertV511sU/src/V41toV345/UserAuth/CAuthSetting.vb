Imports V41 = DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth.Parameter
Imports V345 = DRADEVIO.bt.psa.v4.DataObjectV345.Device.UserAuth.Parameter

Namespace V41toV345.UserAuth

    ''' <summary>
    ''' 利用者認証情報1件をConvertするクラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CAuthSetting

        ''' <summary>
        ''' AuthSetting情報の１アイテムCConvert(V4.1 to V3.4.5)する
        ''' </summary>
        ''' <param name="source">変換前AuthSetting情報インスタンス</param>
        ''' <param name="dest">All含む情報インスタンス</param>
        ''' <returns>変換後AuthSetting情報インスタンス</returns>
        '''<remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DataObjectV41.Device.UserAuth.CAuthSetting, _
                  ByRef dest As DataObjectV345.Device.UserAuth.CAuthSetting) As DataObjectV345.Device.UserAuth.CAuthSetting

            ' dest is ByRef, so the delegate may swap the caller's dest for another object as well
            ' as return one.
            Return DataConvertV41.UnityToUnity.V41toV345.UserAuth.CAuthSetting.ConvertItem(source, dest)

        End Function

        '''<summary>
        '''CActiveDirectoryDomainInfo 設定
        '''<para>ActiveDirectoryDomainInfoのConvert処理</para>
        ''' </summary>
        ''' <param name="source">変換前ActiveDirectoryDomainInfo情報インスタンス</param>
        ''' <returns>変換後ActiveDirectoryDomainInfo情報インスタンス</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertList(ByVal source As V41.CActiveDirectoryDomainInfo) As V345.CActiveDirectoryDomainInfo

            ' Although it is named ConvertList, it takes and returns a single
            ' CActiveDirectoryDomainInfo object, as its types show.
            Return DataConvertV41.UnityToUnity.V41toV345.UserAuth.CAuthSetting.ConvertList(source)

        End Function

    End Class


End Namespace
