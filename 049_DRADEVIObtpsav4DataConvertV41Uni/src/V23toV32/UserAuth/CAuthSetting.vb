' Converts v2.3 user-authentication settings and Active Directory domain info to v3.2 by chaining
' two existing converters: v2.3 to v3.0 first, then v3.0 to v3.2. The v3.0 object is only an
' intermediate built inside each call. The caller's v3.2 destination is handed only to the second
' step.
Imports DataObjectV2_V23 = DRADEVIO.bt.psa.v2.DataObjectV23
Imports DataObjectV3_V32 = DRADEVIO.bt.psa.v3.DataObjectV32
Imports DataObjectV3_V30 = DRADEVIO.bt.psa.v3.DataObjectV30
Namespace V23toV32.UserAuth

    ''' <summary>
    ''' UserAuth - AuthSetting に関するコンバートを行います。 ( Ver.2 --> Ver.32 )
    ''' </summary>
    ''' <remarks>
    ''' v2.3 --> v3.30 コンバーターを利用し、コンバートを行っています。
    ''' </remarks>
    Public Class CAuthSetting

        ''' <summary>
        ''' CAuthSettingの変換を行います。
        ''' </summary>
        ''' <param name="source">変換元オブジェクト</param>
        ''' <param name="dest">変換先オブジェクト</param>
        ''' <returns>変換先オブジェクト</returns>
        ''' <remarks>出力パラメータは変換先オブジェクトと同一のオブジェクトが返却されます</remarks>
        Public Shared Function ConvertItem(ByVal source As DataObjectV2_V23.Device.UserAuth.CAuthSetting, ByRef dest As DataObjectV3_V32.Device.UserAuth.CAuthSetting) As DataObjectV3_V32.Device.UserAuth.CAuthSetting
            Dim sourceV23 As DataObjectV2_V23.Device.UserAuth.CAuthSetting = source

            Dim destV32 As DataObjectV3_V32.Device.UserAuth.CAuthSetting
            Dim tempItemV30 As DataObjectV3_V30.Device.UserAuth.CAuthSetting
            ' Given to the first step as its v3.0 destination, so that step has no existing v3.0
            ' object to fill and produces the intermediate on its own.
            Dim initItemV30 As DataObjectV3_V30.Device.UserAuth.CAuthSetting = Nothing
            '2013/06/10　機器個別情報_ACS0003関連　追加　===>
            tempItemV30 = V23toV30.UserAuth.CAuthSetting.ConvertItem(sourceV23, initItemV30)
            '2013/06/10　機器個別情報_ACS0003関連　追加　<===

            destV32 = V30toV32.UserAuth.CAuthSetting.ConvertItem(tempItemV30, dest)

            ' This is whatever the v3.0-to-v3.2 step produced. Callers should use this returned
            ' value rather than assume dest was only filled in place.
            Return destV32
        End Function

        ''' <summary>
        ''' 個別に、アクティブディレクトリードメイン情報のコンバートを行います。
        ''' </summary>
        ''' <param name="source">変換元オブジェクト</param>
        ''' <param name="dest">変換先オブジェクト</param>
        ''' <returns>変換先オブジェクト</returns>
        ''' <remarks>出力パラメータは変換先オブジェクトと同一のオブジェクトが返却されます</remarks>
        Public Shared Function ConvertList(ByVal source As DataObjectV2_V23.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, ByRef dest As DataObjectV3_V32.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectV3_V32.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            Dim sourceV23 As DataObjectV2_V23.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo = source

            Dim destV32 As DataObjectV3_V32.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            Dim tempListV30 As DataObjectV3_V30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            ' Follows the same Nothing-destination pattern as ConvertItem: the domain info is
            ' first rebuilt as a v3.0 object, then converted into the caller's v3.2 dest.
            Dim initListV30 As DataObjectV3_V30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo = Nothing
            '2013/06/10　機器別情報_ACS0003関連　追加　===>
            tempListV30 = V23toV30.UserAuth.CAuthSetting.ConvertList(sourceV23, initListV30)
            '2013/06/10　機器別情報_ACS0003関連　追加　<===

            destV32 = V30toV32.UserAuth.CAuthSetting.ConvertList(tempListV30, dest)

            ' Only the v3.2 result leaves the method; the intermediate v3.0 domain info is dropped
            ' here.
            Return destV32
        End Function
    End Class


End Namespace
