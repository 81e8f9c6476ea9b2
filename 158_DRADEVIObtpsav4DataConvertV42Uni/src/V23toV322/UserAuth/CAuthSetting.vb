' Converts the authentication settings and their Active Directory domain entries from the V23
' model to the V322 model in two hops: V23toV40 first, then V40toV322. The V40 intermediate is
' built internally with Nothing as its destination, so the caller only supplies and receives V322
' objects.
Imports V2 = DRADEVIO.bt.psa.v2

Namespace V23toV322.UserAuth
''' <summary>
''' V23#CAuthSettingからV322#CAuthSettingへの変換
''' </summary>
Public Class CAuthSetting

    ''' <summary>
    ''' V23#CAuthSettingからV322#CAuthSettingへの変換
    ''' </summary>
    ''' <param name="source">変換元オブジェクト(V23、Unity)</param>
    ''' <param name="dest">変換先クラス</param>
    ''' <returns>変換先クラス</returns>
    Public Shared Function ConvertItem( _
        ByVal source As V2.DataObjectV23.Device.UserAuth.CAuthSetting, _
        ByRef dest As V4.DataObjectV322.Device.UserAuth.CAuthSetting) As V4.DataObjectV322.Device.UserAuth.CAuthSetting

        ' The inner call runs first and creates the intermediate V40 settings object; only dest
        ' reaches the second converter.
        Return _
            V4.DataConvertV42.UnityToUnity.V40toV322.UserAuth.CAuthSetting.ConvertItem( _
                V4.DataConvertV42.UnityToUnity.V23toV40.UserAuth.CAuthSetting.ConvertItem(source, Nothing), _
                dest)

    End Function

    ''' <summary>
    ''' V23#CActiveDirectoryDomainInfoからV322#CActiveDirectoryDomainInfoへの変換
    ''' </summary>
    ''' <param name="source">変換元オブジェクト(V23、Unity)</param>
    ''' <returns>変換先クラス</returns>
    Public Shared Function ConvertList( _
        ByVal source As V2.DataObjectV23.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, _
        ByRef dest As V4.DataObjectV322.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As V4.DataObjectV322.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

        ' Despite its name, ConvertList converts one domain-info object, not a collection, using
        ' the same two-hop route as ConvertItem.
        Return _
            V4.DataConvertV42.UnityToUnity.V40toV322.UserAuth.CAuthSetting.ConvertList( _
                V4.DataConvertV42.UnityToUnity.V23toV40.UserAuth.CAuthSetting.ConvertList(source, Nothing), _
                 dest)

    End Function

End Class
End Namespace
