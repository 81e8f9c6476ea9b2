' Converts V50 user-authentication settings into V613. ConvertItem copies the common mode, the
' auth mode with its server setting and function limits, the track mode and the public user
' settings field by field into dest, creating dest when it is Nothing. Each Active Directory
' domain entry is copied through ConvertList. The server function limit copies its string-valued
' EnablePrint2, EnableCopy2 and similar values straight from the source. The public user's
' function limit instead derives those values from the V50 enable flags combined with the
' colour/black print and colour send permissions. Every nested source object read here must be
' non-null.
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.UserAuth.Parameter

Namespace V50toV613.UserAuth
    Public Class CAuthSetting
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.CAuthSetting _
                                           , ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV613.Device.UserAuth.CAuthSetting _
                                           ) As DRADEVIO.bt.psa.v4.DataObjectV613.Device.UserAuth.CAuthSetting

            '----------------------------------------------------------------------------------
            ' 初期化
            '----------------------------------------------------------------------------------
            Dim i As Integer = 0
            ' A new setting is created only when the caller passed Nothing; because dest is ByRef,
            ' the caller's variable then holds it.
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV613.Device.UserAuth.CAuthSetting
            End If

            ' The nested objects of dest (CommonMode, AuthMode, ServerSetting, FunctionLimit,
            ' TrackMode, PublicUserSetting and their parts) are written into, never created, so
            ' they must already exist.
            With dest
                With .CommonMode
                    .LimitAction = source.CommonMode.LimitAction
                    .IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn
                    .IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn
                End With
                With .AuthMode
                    .AuthType = source.AuthMode.AuthType          '認証方式
                    .IsListOn = source.AuthMode.IsListOn          '一覧表示
                    .AssignedAuthUser = source.AuthMode.AssignedAuthUser  '指定認証ユーザ
                    .IsPublicUser = source.AuthMode.IsPublicUser     'パブリックユーザ
                    .IsBoxAdmin = source.AuthMode.IsBoxAdmin        'Boxを管理者のみ
                    '認証サーバ設定
                    With .ServerSetting
                        .ServerType = source.AuthMode.ServerSetting.ServerType
                        .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
                        .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
                        .NdsTree = source.AuthMode.ServerSetting.NdsTree
                        .NdsContext = source.AuthMode.ServerSetting.NdsContext
                        .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword    '認証時にパスワード使用
                        .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain  'Activeドメイン情報
                        ' A new list replaces the old one on each call, so converting into an
                        ' existing dest drops its earlier domain entries rather than adding
                        ' duplicates.
                        .ActiveDirectoryDomainInfoList = New CActiveDirectoryDomainInfoList
                        ' The source domain list must be non-null; an empty list runs zero times
                        ' and leaves the new list empty.
                        For i = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                            ' Each source entry becomes a new V613 object, added in source order.
                            .ActiveDirectoryDomainInfoList.Add(CAuthSetting.ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(i)))
                        Next
                        '制限機能
                        With .FunctionLimit
                            .IsEnablePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint
                            .IsEnableScan = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan
                            .IsEnablePrintSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend
                            .IsEnableCopy = source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy
                            .IsEnableFaxSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend
                            .IsEnableBox = source.AuthMode.ServerSetting.FunctionLimit.IsEnableBox
                            .IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb
                            .EnableAddressManualInput = source.AuthMode.ServerSetting.FunctionLimit.EnableAddressManualInput

                            '3.3以降
                            .IsEnableAuthDevice = source.AuthMode.ServerSetting.FunctionLimit.IsEnableAuthDevice
                            .IsEnableMobilePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnableMobilePrint
                            .IsEnableUsbRead = source.AuthMode.ServerSetting.FunctionLimit.IsEnableUsbRead
                            .IsEnableWebBrowser = source.AuthMode.ServerSetting.FunctionLimit.IsEnableWebBrowser
                            ' On the server side the string-valued values are copied verbatim; the
                            ' public user's versions are derived further down.
                            .EnableCopy2 = source.AuthMode.ServerSetting.FunctionLimit.EnableCopy2
                            .EnableScan2 = source.AuthMode.ServerSetting.FunctionLimit.EnableScan2
                            .EnablePrintSend2 = source.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend2
                            .EnableFaxSend2 = source.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend2
                            .EnablePrint2 = source.AuthMode.ServerSetting.FunctionLimit.EnablePrint2
                            .EnableFileUpload = source.AuthMode.ServerSetting.FunctionLimit.EnableFileUpload
                            .EnableFileDownload = source.AuthMode.ServerSetting.FunctionLimit.EnableFileDownload
                        End With
                    End With
                End With
                With .TrackMode
                    .TrackType = source.TrackMode.TrackType       '外部カード種別
                End With

                'パブリックユーザ設定
                With .PublicUserSetting
                    .AuthNo = source.PublicUserSetting.AuthNo             '認証番号
                    .UserType = source.PublicUserSetting.UserType           'ユーザー種別
                    .Address = source.PublicUserSetting.Address           'e-Mailアドレス
                    .UserName = source.PublicUserSetting.UserName          'ユーザー名
                    .OverWritePassword = source.PublicUserSetting.OverWritePassword '上書きパスワード
                    ' The password and overwrite password are copied exactly as stored in the
                    ' source.
                    .Password = source.PublicUserSetting.Password          'ユーザー認証パスワード
                    .TargetTrackType = source.PublicUserSetting.TargetTrackType '外部カード種別
                    .TrackID = source.PublicUserSetting.TrackID           '外部カードID
                    .TrackName = source.PublicUserSetting.TrackName         '外部カード名
                    .IconID = source.PublicUserSetting.IconID            'アイコン
                    ' Only the limit count and its on/off flag of the total print counter are
                    ' copied.
                    .TotalPrint.Limit = source.PublicUserSetting.TotalPrint.Limit     '回数
                    .TotalPrint.IsLimitOn = source.PublicUserSetting.TotalPrint.IsLimitOn '累計モード制限ON
                    With .BwPrint
                        .IsLimitOn = source.PublicUserSetting.BwPrint.IsLimitOn      '白黒枚数制限ON
                        .IsPrint = source.PublicUserSetting.BwPrint.IsPrint         '印刷設定
                        .Limit = source.PublicUserSetting.BwPrint.Limit          '枚数制限
                    End With
                    With .ColorPrint
                        .IsLimitOn = source.PublicUserSetting.ColorPrint.IsLimitOn      'カラー枚数制限ON
                        .IsPrint = source.PublicUserSetting.ColorPrint.IsPrint         '印刷設定
                        .Limit = source.PublicUserSetting.ColorPrint.Limit          '枚数制限
                    End With
                    ' ColorSend.IsSend is copied here and is also read again below to decide
                    ' EnableScan2 and EnableFaxSend2.
                    .ColorSend.IsSend = source.PublicUserSetting.ColorSend.IsSend       'フルカラー送信の制限
                    '制限機能
                    With .FunctionLimit
                        .IsEnablePrint = source.PublicUserSetting.FunctionLimit.IsEnablePrint
                        .IsEnableScan = source.PublicUserSetting.FunctionLimit.IsEnableScan
                        .IsEnablePrintSend = source.PublicUserSetting.FunctionLimit.IsEnablePrintSend
                        .IsEnableCopy = source.PublicUserSetting.FunctionLimit.IsEnableCopy
                        .IsEnableFaxSend = source.PublicUserSetting.FunctionLimit.IsEnableFaxSend
                        .IsEnableBox = source.PublicUserSetting.FunctionLimit.IsEnableBox
                        .EnableAddressManualInput = source.PublicUserSetting.FunctionLimit.EnableAddressManualInput
                        .IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb

                        '3.3以降
                        .IsEnableAuthDevice = source.PublicUserSetting.FunctionLimit.IsEnableAuthDevice
                        .IsEnableMobilePrint = source.PublicUserSetting.FunctionLimit.IsEnableMobilePrint
                        .IsEnableUsbRead = source.PublicUserSetting.FunctionLimit.IsEnableUsbRead
                        .IsEnableWebBrowser = source.PublicUserSetting.FunctionLimit.IsEnableWebBrowser
                        ' The public user's file upload and download flags are read from members
                        ' prefixed Is, while the server side uses EnableFileUpload and
                        ' EnableFileDownload.
                        .IsEnableFileUpload = source.PublicUserSetting.FunctionLimit.IsEnableFileUpload
                        .IsEnableFileDownload = source.PublicUserSetting.FunctionLimit.IsEnableFileDownload

                        ' Colour permission is checked first. For example, if IsEnablePrint is
                        ' True, ColorPrint.IsPrint is False and BwPrint.IsPrint is True, the
                        ' result is "BlackOnly". If printing is enabled but neither colour nor
                        ' black print is allowed, EnablePrint2 is not assigned and keeps its
                        ' previous value.
                        If source.PublicUserSetting.FunctionLimit.IsEnablePrint Then
                            If source.PublicUserSetting.ColorPrint.IsPrint Then
                                .EnablePrint2 = "All"
                            ElseIf source.PublicUserSetting.BwPrint.IsPrint Then
                                .EnablePrint2 = "BlackOnly"
                            End If
                        Else
                            .EnablePrint2 = "Off"
                        End If

                        ' Follows the same rule as printing, and it is based on the print
                        ' permissions rather than on ColorSend; when both print flags are False
                        ' the value is left unchanged.
                        If source.PublicUserSetting.FunctionLimit.IsEnablePrintSend Then
                            If source.PublicUserSetting.ColorPrint.IsPrint Then
                                .EnablePrintSend2 = "All"
                            ElseIf source.PublicUserSetting.BwPrint.IsPrint Then
                                .EnablePrintSend2 = "BlackOnly"
                            End If
                        Else
                            .EnablePrintSend2 = "Off"
                        End If

                        ' Decided by ColorSend alone, so every path assigns a value. If scan is
                        ' enabled, the result is "All" when colour send is allowed and "BlackOnly"
                        ' otherwise; if scan is disabled, it is "Off".
                        If source.PublicUserSetting.FunctionLimit.IsEnableScan Then
                            If source.PublicUserSetting.ColorSend.IsSend Then
                                .EnableScan2 = "All"
                            Else
                                .EnableScan2 = "BlackOnly"
                            End If
                        Else
                            .EnableScan2 = "Off"
                        End If

                        ' Copy follows the print rule: colour print gives "All", black-only print
                        ' gives "BlackOnly", and neither leaves EnableCopy2 unchanged.
                        If source.PublicUserSetting.FunctionLimit.IsEnableCopy Then
                            If source.PublicUserSetting.ColorPrint.IsPrint Then
                                .EnableCopy2 = "All"
                            ElseIf source.PublicUserSetting.BwPrint.IsPrint Then
                                .EnableCopy2 = "BlackOnly"
                            End If
                        Else
                            .EnableCopy2 = "Off"
                        End If

                        ' Fax send follows the scan rule and uses ColorSend, so an enabled fax
                        ' always gets "All" or "BlackOnly".
                        If source.PublicUserSetting.FunctionLimit.IsEnableFaxSend Then
                            If source.PublicUserSetting.ColorSend.IsSend Then
                                .EnableFaxSend2 = "All"
                            Else
                                .EnableFaxSend2 = "BlackOnly"
                            End If
                        Else
                            .EnableFaxSend2 = "Off"
                        End If

                    End With
                End With
            End With

            Return dest
        End Function

        ''' <summary>
        ''' Builds a new V613 entry from one V50 Active Directory domain entry, copying Index, Entry
        ''' and ActiveDirectoryDomain; source must be non-null.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) _
                                           As CActiveDirectoryDomainInfo

            Dim dest As New CActiveDirectoryDomainInfo
            dest.Index = source.Index
            dest.Entry = source.Entry
            dest.ActiveDirectoryDomain = source.ActiveDirectoryDomain
            Return dest

        End Function

    End Class
End Namespace
