' Transfers a V66 authentication setting into the V521 model. ConvertItem fills or creates the
' destination and walks each section in turn: common mode, authentication mode with its server
' settings, track mode and the public user. ConvertList converts a single Active Directory domain
' entry and is called once per source entry. Most fields are copied unchanged. The exceptions are
' the authentication type, where one V66 value is remapped, and the server function limits, where
' string settings decide the final boolean flags.
Imports DRADEVIO.bt.psa.v4.DataConvertV66.UnityToUnity.V66toV521.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV521.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV521.Device.UserAuth.Parameter

Namespace V66toV521.UserAuth
    Public Class CAuthSetting


        ''' <summary>
        ''' DataObjectV66.Device.UserAuth.CAuthSettingのデータをCAuthSettingV521へ移送する
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DataObjectV66.Device.UserAuth.CAuthSetting, ByRef dest As DataObjectV521.Device.UserAuth.CAuthSetting) As DataObjectV521.Device.UserAuth.CAuthSetting
            ' Loop index for the Active Directory domain list below.
            Dim i As Integer = 0

            ' A new destination is built when none is given, as CConvertDevice does by passing
            ' Nothing; an existing one is overwritten section by section and also returned.
            If dest Is Nothing Then dest = New DataObjectV521.Device.UserAuth.CAuthSetting
            With dest

                '' 認証使用設定
                With .CommonMode
                    .LimitAction = source.CommonMode.LimitAction
                    .IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn
                    .IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn
                End With

                '' 認証方式設定 
                With .AuthMode
                    ' 認証方式
                    If (source.AuthMode.AuthType = "DeviceAndServer") Then
                        ' Of the V66 authentication types, only "DeviceAndExtServer" changes,
                        ' becoming "Device". "DeviceAndServer" and every other value, Nothing
                        ' included, are copied as they are, so a source type of
                        ' "DeviceAndExtServer" yields "Device" in V521.
                        .AuthType = source.AuthMode.AuthType
                    ElseIf (source.AuthMode.AuthType = "DeviceAndExtServer") Then
                        .AuthType = "Device"
                    Else
                        .AuthType = source.AuthMode.AuthType
                    End If

                    ' ユーザー一覧リスト
                    .IsListOn = source.AuthMode.IsListOn


                    ' ユーザー一覧？未設定ユーザーに許可する？ユーザー選択情報
                    .AssignedAuthUser = source.AuthMode.AssignedAuthUser

                    ' 不明印刷データ印刷可
                    .IsPublicUser = source.AuthMode.IsPublicUser

                    ' ボックス管理者強制印刷
                    .IsBoxAdmin = source.AuthMode.IsBoxAdmin

                    ' サーバー設定
                    With .ServerSetting
                        ' The whole server setting is read through source.AuthMode.ServerSetting,
                        ' so that object, its domain list and its function limit must exist in the
                        ' source.
                        .ServerType = source.AuthMode.ServerSetting.ServerType
                        .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
                        .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
                        .NdsTree = source.AuthMode.ServerSetting.NdsTree
                        .NdsContext = source.AuthMode.ServerSetting.NdsContext
                        .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword
                        .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain

                        ' Active Directory Domain 情報コレクション
                        .ActiveDirectoryDomainInfoList = New DataObjectV521.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList
                        ' The destination list is replaced with a new one and filled with one
                        ' converted entry per source entry, in the same order. An empty source
                        ' list leaves it empty, since the loop then runs from 0 to -1.
                        For i = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                            .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(i)))
                        Next

                        ' Function Settings
                        With .FunctionLimit
                            ' These booleans are copied first, but five of them (print,
                            ' print-send, copy, scan and fax send) are then overwritten below from
                            ' the V66 string settings. Only the other seven keep the copied V66
                            ' value.
                            .IsEnablePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint
                            .IsEnableScan = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan
                            .IsEnablePrintSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend
                            .IsEnableCopy = source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy
                            .IsEnableFaxSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend
                            .IsEnableBox = source.AuthMode.ServerSetting.FunctionLimit.IsEnableBox
                            .IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb
                            .EnableAddressManualInput = source.AuthMode.ServerSetting.FunctionLimit.EnableAddressManualInput
                            .IsEnableAuthDevice = source.AuthMode.ServerSetting.FunctionLimit.IsEnableAuthDevice
                            .IsEnableMobilePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnableMobilePrint
                            .IsEnableUsbRead = source.AuthMode.ServerSetting.FunctionLimit.IsEnableUsbRead
                            .IsEnableWebBrowser = source.AuthMode.ServerSetting.FunctionLimit.IsEnableWebBrowser
                            ' Inside this With, the leading dot refers to the source function
                            ' limit, so the destination has to be written through its full
                            ' dest.AuthMode.ServerSetting path.
                            With source.AuthMode.ServerSetting.FunctionLimit
                                'V66 印刷
                                If .EnablePrint2 = "Off" Then
                                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = False    'V66 印刷ジョブ
                                Else
                                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = True     'V66 印刷ジョブ
                                End If
                                'V66 スキャン
                                If .EnablePrintSend2 = "Off" Then
                                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = False 'V66 スキャンジョブ
                                Else
                                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = True  'V66 スキャンジョブ
                                End If
                                'V66 コピー
                                If .EnableCopy2 = "Off" Then
                                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = False     'V66 コピージョブ
                                Else
                                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = True      'V66 コピージョブ
                                End If
                                'V66 スキャン
                                If .EnableScan2 = "Off" Then
                                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = False     'V66 スキャン
                                Else
                                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = True      'V66 スキャン
                                End If
                                'V66 FAX
                                If .EnableFaxSend2 = "Off" Then
                                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = False  'V66 FAX送信
                                Else
                                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = True   'V66 FAX送信
                                End If
                            End With
                        End With
                    End With  ' .ServerSetting
                End With   ' .AuthMode

                ' 認証カード設定
                With .TrackMode
                    .TrackType = source.TrackMode.TrackType
                End With

                ' 公開ユーザー設定
                With .PublicUserSetting
                    ' The public user's identity, credential and card fields, including the
                    ' password and its overwrite flag, are copied unchanged.
                    .AuthNo = source.PublicUserSetting.AuthNo
                    .UserType = source.PublicUserSetting.UserType
                    .Address = source.PublicUserSetting.Address
                    .UserName = source.PublicUserSetting.UserName
                    .OverWritePassword = source.PublicUserSetting.OverWritePassword
                    .Password = source.PublicUserSetting.Password
                    .TargetTrackType = source.PublicUserSetting.TargetTrackType
                    .TrackID = source.PublicUserSetting.TrackID
                    .TrackName = source.PublicUserSetting.TrackName
                    .IconID = source.PublicUserSetting.IconID

                    ' ジョブ利用制限
                    With .TotalPrint
                        ' Limits for total, monochrome and colour printing keep their limit values
                        ' and on/off flags as in V66, with no range checks here.
                        .Limit = source.PublicUserSetting.TotalPrint.Limit
                        .IsLimitOn = source.PublicUserSetting.TotalPrint.IsLimitOn
                    End With

                    ' ASICジョブ利用制限（モノクロ）
                    With .BwPrint
                        .IsLimitOn = source.PublicUserSetting.BwPrint.IsLimitOn
                        .IsPrint = source.PublicUserSetting.BwPrint.IsPrint
                        .Limit = source.PublicUserSetting.BwPrint.Limit
                    End With

                    ' ASICジョブ利用制限（カラー）
                    With .ColorPrint
                        .IsLimitOn = source.PublicUserSetting.ColorPrint.IsLimitOn
                        .IsPrint = source.PublicUserSetting.ColorPrint.IsPrint
                        .Limit = source.PublicUserSetting.ColorPrint.Limit
                    End With

                    ' カラー送信禁止
                    With .ColorSend
                        .IsSend = source.PublicUserSetting.ColorSend.IsSend
                    End With

                    ' ファンクションコントロール
                    With .FunctionLimit
                        ' Unlike the server function limit above, the public user's function
                        ' settings are copied directly, with no "Off" mapping and no later
                        ' overwriting.
                        .EnablePrint = source.PublicUserSetting.FunctionLimit.EnablePrint
                        .EnableScan = source.PublicUserSetting.FunctionLimit.EnableScan
                        .EnablePrintSend = source.PublicUserSetting.FunctionLimit.EnablePrintSend
                        .EnableCopy = source.PublicUserSetting.FunctionLimit.EnableCopy
                        .EnableFaxSend = source.PublicUserSetting.FunctionLimit.EnableFaxSend
                        .IsEnableBox = source.PublicUserSetting.FunctionLimit.IsEnableBox
                        .EnableAddressManualInput = source.PublicUserSetting.FunctionLimit.EnableAddressManualInput
                        .IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb
                        .IsEnableAuthDevice = source.PublicUserSetting.FunctionLimit.IsEnableAuthDevice
                        .IsEnableMobilePrint = source.PublicUserSetting.FunctionLimit.IsEnableMobilePrint
                        .IsEnableUsbRead = source.PublicUserSetting.FunctionLimit.IsEnableUsbRead
                        .IsEnableWebBrowser = source.PublicUserSetting.FunctionLimit.IsEnableWebBrowser
                    End With
                End With
            End With


            Return dest
        End Function

        ''' <summary>
        ''' Builds a new V521 domain entry from one V66 entry, copying its index, entry value and
        ''' domain name; the source must not be Nothing.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As DataObjectV66.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As CActiveDirectoryDomainInfo
            Dim newCActiveDirectoryDomainInfo As New CActiveDirectoryDomainInfo

            With newCActiveDirectoryDomainInfo
                .Index = source.Index
                .Entry = source.Entry
                .ActiveDirectoryDomain = source.ActiveDirectoryDomain
            End With

            Return newCActiveDirectoryDomainInfo
        End Function


    End Class

End Namespace
