' Converts the V54 user-authentication settings into the V74 object. ConvertItem walks the setting
' groups in turn: common mode, authentication mode with its server settings and function limits,
' track mode, and the public user. Most values are copied as they are. The exceptions are a
' "DeviceAndServer" auth type, the server function flags that V54 also keeps as strings, and a
' "UserSelect" track type, which is resolved by the IsNeedTrack argument. ConvertList turns one
' Active Directory domain entry into a new V74 entry and is called once for each entry of the
' domain list.
Option Strict On
Option Explicit On
Option Infer Off

Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV54.Device.UserAuth

Namespace V54toV74.UserAuth
Public Class CAuthSetting

    '2015/04/23
#Region "Define of Public method"
    ''' <summary>
    ''' V54のDataをV74に格納する
    ''' </summary>
    ''' <param name="source">元Class(V54)</param>
    ''' <param name="dest">先Class(V74)</param>
    ''' <returns>CAuthSetting</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertItem(ByVal source As DataObjectV54.Device.UserAuth.CAuthSetting, _
                               ByRef dest As DataObjectV74.Device.UserAuth.CAuthSetting, _
                               ByVal IsNeedTrack As Boolean) As DataObjectV74.Device.UserAuth.CAuthSetting
        Dim iCount As Integer = 0

        'Null check
        If dest Is Nothing Then
            ' The device converter passes Nothing, so the object returned is this new one. An
            ' existing destination would instead be overwritten field by field.
            dest = New DataObjectV74.Device.UserAuth.CAuthSetting
        End If
        With dest
            With .CommonMode
                .LimitAction = source.CommonMode.LimitAction
                .IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn
                .IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn
            End With

            '2015/12/12
            With .AuthMode
                ' Only the exact string "DeviceAndServer" is replaced, by the source's
                ' DefaultAuthType; every other auth type is copied unchanged.
                If source.AuthMode.AuthType = "DeviceAndServer" Then
                    .AuthType = source.AuthMode.DefaultAuthType 'V53用の代替え処理(V53Admin⇒他バージョンAdmin AuthTypeの値補正)
                Else
                    .AuthType = source.AuthMode.AuthType
                End If
                .IsListOn = source.AuthMode.IsListOn
                .AssignedAuthUser = source.AuthMode.AssignedAuthUser
                .IsPublicUser = source.AuthMode.IsPublicUser
                .IsBoxAdmin = source.AuthMode.IsBoxAdmin
                '2015/12/12
                With .ServerSetting
                    .ServerType = source.AuthMode.ServerSetting.ServerType
                    .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
                    .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
                    .NdsTree = source.AuthMode.ServerSetting.NdsTree
                    .NdsContext = source.AuthMode.ServerSetting.NdsContext
                    .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword

                    .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
                    ' The domain list is always replaced by a new list, so entries already in an
                    ' existing destination are dropped. An empty source list leaves it empty
                    ' because the loop runs from 0 To -1.
                    .ActiveDirectoryDomainInfoList = New DataObjectV74.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList
                    For iCount = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                        .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(iCount)))
                    Next

                    ' These direct boolean copies are made first. Five of them (print, scan,
                    ' print-send, copy, fax-send) are then overwritten from the string fields in
                    ' the next block, so this block must stay before that one or the string values
                    ' would be lost.
                    With .FunctionLimit
                        .IsEnablePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint
                        .IsEnableScan = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan
                        .IsEnablePrintSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend
                        .IsEnableCopy = source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy
                        .IsEnableFaxSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend
                        '2015/12/12
                        .IsEnableBox = source.AuthMode.ServerSetting.FunctionLimit.IsEnableBox
                        '2015/12/12
                        .IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb

                        .EnableAddressManualInput = source.AuthMode.ServerSetting.FunctionLimit.EnableAddressManualInput
                        .IsEnableAuthDevice = source.AuthMode.ServerSetting.FunctionLimit.IsEnableAuthDevice
                        .IsEnableMobilePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnableMobilePrint
                        .IsEnableUsbRead = source.AuthMode.ServerSetting.FunctionLimit.IsEnableUsbRead
                        .IsEnableWebBrowser = source.AuthMode.ServerSetting.FunctionLimit.IsEnableWebBrowser
                    End With
                    ' Each string field decides the final flag: exactly "Off" gives False, and any
                    ' other value gives True, including Nothing, which VB string comparison treats
                    ' as an empty string. For example, EnableCopy2 = "Off" disables copy even when
                    ' IsEnableCopy was True. Box, USB scan and the remaining flags keep their
                    ' direct copies.
                    With source.AuthMode.ServerSetting.FunctionLimit
                        ' Inside this With block the context is the source, so each assignment has
                        ' to spell out the destination path in full.
                        If .EnablePrint2 = "Off" Then
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = False
                        Else
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = True
                        End If

                        If .EnablePrintSend2 = "Off" Then
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = False
                        Else
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = True
                        End If

                        If .EnableCopy2 = "Off" Then
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = False
                        Else
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = True
                        End If

                        If .EnableScan2 = "Off" Then
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = False
                        Else
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = True
                        End If

                        If .EnableFaxSend2 = "Off" Then
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = False
                        Else
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = True
                        End If
                    End With
                End With
            End With

            '2015.4.23追加　START
            'トラックモードは構成毎に異なる有効値がある。
            'よって、コンバート時に動作が矛盾するものは存在する。
            'OFFコンバータの呼ばれ場所からOFFターゲットが含まれる画面を特定、その画面でユーザー設定⇒共通設定時にエラーを出す。
            'コンバータでは、トラックモードの選択状態をユーザー認証の状態に応じて変更する。
            '3殻めデフォルト設定を適用
            With .TrackMode
                ' The V54 track type is copied first and only then checked, so "UserSelect" is the
                ' only value that gets rewritten; all other values pass through.
                .TrackType = source.TrackMode.TrackType
                '----------------2015/04/23 'ユーザー選択は廃止
                If .TrackType = "UserSelect" Then
                    ' With IsNeedTrack True, a "UserSelect" source becomes
                    ' "OnWithUserAuthentication"; with False it becomes "None". DataDatatoV74
                    ' supplies this argument from the application's user-select option.
                    If IsNeedTrack = True Then
                        .TrackType = "OnWithUserAuthentication"
                    Else
                        .TrackType = "None"
                    End If
                End If
            End With
            '2015.4.23追加　END

            With .PublicUserSetting
                ' The public user's identity, password, overwrite-password flag and track
                ' assignment are copied as they are.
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

                ' The total print limit has only a value and an on flag, while the black-and-white
                ' and colour limits also carry a print permission flag.
                With .TotalPrint
                    .Limit = source.PublicUserSetting.TotalPrint.Limit
                    .IsLimitOn = source.PublicUserSetting.TotalPrint.IsLimitOn
                End With
                With .BwPrint
                    .IsLimitOn = source.PublicUserSetting.BwPrint.IsLimitOn
                    .IsPrint = source.PublicUserSetting.BwPrint.IsPrint
                    .Limit = source.PublicUserSetting.BwPrint.Limit
                End With
                With .ColorPrint
                    .IsLimitOn = source.PublicUserSetting.ColorPrint.IsLimitOn
                    .IsPrint = source.PublicUserSetting.ColorPrint.IsPrint
                    .Limit = source.PublicUserSetting.ColorPrint.Limit
                End With
                .ColorSend.IsSend = source.PublicUserSetting.ColorSend.IsSend
                'Start_Add_180302(UCDやがて不要になる機能のV50対応）_V54での機能追加分(PSAはV50対応せず)
                'コピー、スキャン、プリント・送信のON/OFF指定hあV54から指定可能となりました。
                'なおV53ではサーバー認証設定の各項目がこの役割を担っていました。
                With .FunctionLimit
                    '--------------------2015/12/26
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
                    'End_Add_180302
                End With
            End With
        End With

        ' The returned object is the same one now held in dest, so the ByRef argument and the
        ' result always agree.
        Return dest

    End Function

    ''' <summary>
    ''' V54のリストをV74に格納する
    ''' </summary>
    ''' <param name="source">元Class(V54)</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertList( _
                          ByVal source As DataObjectV54.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) _
                          As DataObjectV74.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

        '----------------2015/06/18 リスト項目を一括でセットする----Start-----
        Return New DataObjectV74.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo With {
            .Index = source.Index,
            .Entry = source.Entry,
            .ActiveDirectoryDomain = source.ActiveDirectoryDomain
        }
        '----------------2015/06/18 リスト項目を一括でセットする----End-----

    End Function
#End Region

End Class
End Namespace
