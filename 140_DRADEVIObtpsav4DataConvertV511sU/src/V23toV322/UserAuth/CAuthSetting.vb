' Converts V2.3 user-authentication settings and Active Directory domain info to V3.22 through the
' V4.0 model. Both methods build a V4.0 object by calling V23toV40.UserAuth.CAuthSetting with
' Nothing as the destination. They then pass it, together with the caller's ByRef dest, to
' V40toV322.UserAuth.CAuthSetting and return that result. The aliases Db and Para name the V2.3
' source types, Ex and Ex2 the V3.22 targets, and Ex3 the V4.0 intermediate.
Imports Dev = DRADEVIO.bt.psa.v2.DataObjectV23.Device
Imports Db = DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth
Imports Para = DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter

Imports Ex = DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth
Imports Ex2 = DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.Parameter
Imports Ex3 = DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth

Namespace V23toV322.UserAuth

    ''' <summary>
    ''' ConvertList takes and returns a single CActiveDirectoryDomainInfo object rather than a
    ''' collection, and follows the same two-stage path as ConvertItem.
    ''' </summary>
    Public Class CAuthSetting

        '------------------------------------------------------------------------------------------
        ' 概要：指定されたCAuthSettingのインスタンスから値を取得する。
        ' 備考：変換元　CAuthSettingのJTBLEX名：UserAuthSetting
        '------------------------------------------------------------------------------------------
        ' ・変更内容
        '------------------------------------------------------------------------------------------
        Public Overloads Shared Function ConvertItem(ByVal source As Db.CAuthSetting, ByRef dest As Ex.CAuthSetting) As Ex.CAuthSetting

            ' V4.0へ
            Dim obj40 As Ex3.CAuthSetting = V23toV40.UserAuth.CAuthSetting.ConvertItem(source, Nothing)

            ' V3.22へ
            Return V40toV322.UserAuth.CAuthSetting.ConvertItem(obj40, dest)

        End Function

        '------------------------------------------------------------------------------------------
        ' 概要：CActiveDirectoryDomainInfo のコンバート
        ' 備考：
        '------------------------------------------------------------------------------------------
        ' ・変更内容
        '------------------------------------------------------------------------------------------
        Public Overloads Shared Function ConvertList(ByVal source As Para.CActiveDirectoryDomainInfo, ByRef dest As Ex2.CActiveDirectoryDomainInfo) As Ex2.CActiveDirectoryDomainInfo

            ' V4.0へ
            Dim obj40 As Ex3.Parameter.CActiveDirectoryDomainInfo = V23toV40.UserAuth.CAuthSetting.ConvertList(source, Nothing)

            ' V3.22へ
            Return V40toV322.UserAuth.CAuthSetting.ConvertList(obj40, dest)

        End Function

    End Class

End Namespace
