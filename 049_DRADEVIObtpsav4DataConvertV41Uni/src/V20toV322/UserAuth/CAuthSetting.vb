' Converts version-2 authentication settings and Active Directory domain info to V322 by chaining
' the V20toV23, V23toV40 and V40toV322 CAuthSetting converters. Each method builds two
' intermediate objects, giving Nothing as the destination to the first two stages, and passes the
' caller's dest only to the last. No state is kept between calls.
Namespace V20toV322.UserAuth
    '*********************************************************************************
    '機能：
    '備考：
    '生成：2013.12.09
    '変更：
    '*********************************************************************************
    Public Class CAuthSetting

#Region " public function "

#Region "ConvertItem(s)"

        '*************************
        '
        ' 機能　：　CAuthSettingV2 -> CAuthSettingV4_322 へ変換する
        '
        ' 引数　：　Source CAuthSettingV2
        ' 　　　　　Dest   CAuthSettingV4_322
        '
        ' 戻り値：　CAuthSettingV4_322
        '
        '*************************
        Public Overloads Shared Function ConvertItem( _
            ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CAuthSetting, _
            ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.CAuthSetting _
            ) As DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.CAuthSetting

            Dim after1 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CAuthSetting
            ' Stage one: the V20 settings become a V23 object, written into no caller object.
            after1 = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CAuthSetting.ConvertItem(source, Nothing)

            Dim after2 As DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.CAuthSetting
            ' Stage two sees only after1, so settings that do not survive the V23 stage cannot
            ' reappear in V40.
            after2 = DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V23toV40.UserAuth.CAuthSetting.ConvertItem(after1, Nothing)

            ' dest is ByRef and handed on as is; the return value comes straight from the final
            ' stage.
            Return DataConvertV41.UnityToUnity.V40toV322.UserAuth.CAuthSetting.ConvertItem(after2, dest)

        End Function

#End Region

#Region "CopyList(s)"

        '*************************
        '
        ' 機能　：　CActiveDirectoryDomainInfoV2 -> CActiveDirectoryDomainInfo へ変換する
        '
        ' 引数　：　Source CActiveDirectoryDomainInfoV2
        ' 　　　　　Dest   CActiveDirectoryDomainInfo
        '
        ' 戻り値：　CActiveDirectoryDomainInfo
        '
        '*************************
        Public Overloads Shared Function ConvertList( _
            ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, _
            ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo _
            ) As DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

            Dim after1 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            ' ConvertList here converts a single domain-info object rather than a collection, and
            ' it still takes a destination argument.
            after1 = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CAuthSetting.ConvertList(source, Nothing)

            Dim after2 As DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            ' The V40 domain info is produced from after1 with no destination.
            after2 = DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V23toV40.UserAuth.CAuthSetting.ConvertList(after1, Nothing)

            ' Only this final stage receives dest, and its result is returned unchanged.
            Return DataConvertV41.UnityToUnity.V40toV322.UserAuth.CAuthSetting.ConvertList(after2, dest)

        End Function

#End Region

#End Region

    End Class
End Namespace
