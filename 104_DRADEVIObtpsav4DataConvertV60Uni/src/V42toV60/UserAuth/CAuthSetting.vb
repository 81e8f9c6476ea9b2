' Converts V42 user-authentication settings into the V60 form. ConvertItem walks the common mode,
' the authentication mode with its external server settings, the track mode and the public user
' setting, copying most fields directly and calling ConvertList once per Active Directory domain
' entry. Where V60 holds string permission levels (the fields ending in 2), they are derived from
' V42 boolean flags: server-level limits become only "All" or "Off", while public user levels can
' also be "BlackOnly", depending on the colour and black-and-white print or send flags. A Nothing
' dest is created, handed back through the ByRef parameter and also returned.
Imports DRADEVIO.bt.psa.v4.DataConvertV60
Imports DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV60.Device.UserAuth.Parameter

Namespace V42toV60.UserAuth
    Public Class CAuthSetting
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.CAuthSetting, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV60.Device.UserAuth.CAuthSetting) As DRADEVIO.bt.psa.v4.DataObjectV60.Device.UserAuth.CAuthSetting


            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV60.Device.UserAuth.CAuthSetting()
            End If

            With dest
                ' Nested objects such as CommonMode, AuthMode, ServerSetting, FunctionLimit and
                ' PublicUserSetting are written into, not replaced, so dest must already hold them
                ' and source must have each matching part set; when dest is reused, any member not
                ' assigned here keeps its previous value.
                With .CommonMode
                    .LimitAction = source.CommonMode.LimitAction 'With 動作
                    .IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn '認証なし使用制限-ダイレクトプリント
                    .IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn  '認証なし使用制限-プルスキャン
                End With
                With .AuthMode
                    ' AuthType, the list and user flags and the assigned authentication user are
                    ' copied without mapping; only ServerType below gets a value translation.
                    .AuthType = source.AuthMode.AuthType
                    .IsListOn = source.AuthMode.IsListOn
                    .AssignedAuthUser = source.AuthMode.AssignedAuthUser '指定認証ユーザ
                    .IsPublicUser = source.AuthMode.IsPublicUser
                    .IsBoxAdmin = source.AuthMode.IsBoxAdmin

                    With .ServerSetting
                        ' The V42 server type "NdsOverTcpIp" is renamed to "Nds"; any other value
                        ' passes through unchanged.
                        If source.AuthMode.ServerSetting.ServerType = "NdsOverTcpIp" Then
                            .ServerType = "Nds"
                        Else
                            .ServerType = source.AuthMode.ServerSetting.ServerType '外部サーバ種別
                        End If
                        .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain 'アクティブディレクトリドメイン名
                        .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
                        .NdsTree = source.AuthMode.ServerSetting.NdsTree
                        .NdsContext = source.AuthMode.ServerSetting.NdsContext
                        .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword
                        .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain '既定のドメイン
                        ' The domain list is always replaced by a new one and refilled in source
                        ' index order, with each entry converted by ConvertList, so an empty
                        ' source list gives an empty list that is not Nothing, and the list
                        ' previously in dest is dropped.
                        .ActiveDirectoryDomainInfoList = New DRADEVIO.bt.psa.v4.DataObjectV60.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList()
                        Dim icnt As Integer = 0
                        For icnt = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                            .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(icnt)))
                        Next
                        With .FunctionLimit
                            .IsEnablePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint
                            .IsEnableScan = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan
                            .IsEnablePrintSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend
                            .IsEnableCopy = source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy
                            .IsEnableFaxSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend
                            .IsEnableBox = source.AuthMode.ServerSetting.FunctionLimit.IsEnableBox
                            .IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb
                            .EnableAddressManualInput = source.AuthMode.ServerSetting.FunctionLimit.EnableAddressManualInput
                            ' These remaining server-level flags are copied as booleans only; no
                            ' string level is derived for them.
                            .IsEnableAuthDevice = source.AuthMode.ServerSetting.FunctionLimit.IsEnableAuthDevice
                            .IsEnableMobilePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnableMobilePrint
                            .IsEnableUsbRead = source.AuthMode.ServerSetting.FunctionLimit.IsEnableUsbRead
                            .IsEnableWebBrowser = source.AuthMode.ServerSetting.FunctionLimit.IsEnableWebBrowser
                            ' Server-level limits carry no colour information, so each string
                            ' level comes from its boolean alone: True gives "All" and False gives
                            ' "Off", and "BlackOnly" never arises here. For example, IsEnableScan
                            ' = False sets EnableScan2 to "Off".
                            If source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = True Then
                                .EnableCopy2 = "All"
                            Else
                                .EnableCopy2 = "Off"
                            End If

                            If source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = True Then
                                .EnableScan2 = "All"
                            Else
                                .EnableScan2 = "Off"
                            End If

                            If source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = True Then
                                .EnablePrintSend2 = "All"
                            Else
                                .EnablePrintSend2 = "Off"
                            End If

                            If source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = True Then
                                .EnableFaxSend2 = "All"
                            Else
                                .EnableFaxSend2 = "Off"
                            End If

                            If source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = True Then
                                .EnablePrint2 = "All"
                            Else
                                .EnablePrint2 = "Off"
                            End If
                        End With
                    End With
                End With
                With .TrackMode
                    .TrackType = source.TrackMode.TrackType '上限カウンタを使った機能制御
                End With

                With .PublicUserSetting
                    .AuthNo = source.PublicUserSetting.AuthNo
                    .UserType = source.PublicUserSetting.UserType '種別
                    .Address = source.PublicUserSetting.Address 'SMTP認証でアプリケーション設定のアドレス
                    .UserName = source.PublicUserSetting.UserName
                    .OverWritePassword = source.PublicUserSetting.OverWritePassword
                    .Password = source.PublicUserSetting.Password
                    .TargetTrackType = source.PublicUserSetting.TargetTrackType
                    .TrackID = source.PublicUserSetting.TrackID 'トラック
                    .TrackName = source.PublicUserSetting.TrackName
                    .IconID = source.PublicUserSetting.IconID
                    ' Limits and their on/off flags are copied unchanged; the IsPrint and IsSend
                    ' values copied in these blocks are the same source flags that decide the
                    ' public user's string levels below.
                    With .TotalPrint
                        .Limit = source.PublicUserSetting.TotalPrint.Limit                              'トータルプリント
                        .IsLimitOn = source.PublicUserSetting.TotalPrint.IsLimitOn
                    End With
                    With .BwPrint
                        .IsLimitOn = source.PublicUserSetting.BwPrint.IsLimitOn                       '白黒プリントカウンタ(カラー刷り時)
                        .IsPrint = source.PublicUserSetting.BwPrint.IsPrint
                        .Limit = source.PublicUserSetting.BwPrint.Limit
                    End With
                    With .ColorPrint
                        .IsLimitOn = source.PublicUserSetting.ColorPrint.IsLimitOn                       'カラープリントカウンタ(カラー刷り時)
                        .IsPrint = source.PublicUserSetting.ColorPrint.IsPrint
                        .Limit = source.PublicUserSetting.ColorPrint.Limit
                    End With
                    With .ColorSend
                        .IsSend = source.PublicUserSetting.ColorSend.IsSend                       '読込みカウンタ(カラー読込時)
                    End With
                    With .FunctionLimit
                        .IsEnablePrint = source.PublicUserSetting.FunctionLimit.IsEnablePrint                            'プリントカウンタ1
                        .IsEnableScan = source.PublicUserSetting.FunctionLimit.IsEnableScan                            '送信カウンタ1
                        .IsEnablePrintSend = source.PublicUserSetting.FunctionLimit.IsEnablePrintSend                            '送受信カウンタ1
                        .IsEnableCopy = source.PublicUserSetting.FunctionLimit.IsEnableCopy                            'コピーカウンタ
                        .IsEnableFaxSend = source.PublicUserSetting.FunctionLimit.IsEnableFaxSend                            'FAX送信カウンタ
                        .IsEnableBox = source.PublicUserSetting.FunctionLimit.IsEnableBox                            'Boxカウンタ
                        .EnableAddressManualInput = source.PublicUserSetting.FunctionLimit.EnableAddressManualInput                 'アドレス直接入力
                        .IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb                            'USBメモリへのスキャン
                        .IsEnableAuthDevice = source.PublicUserSetting.FunctionLimit.IsEnableAuthDevice                            '認証デバイス操作
                        .IsEnableMobilePrint = source.PublicUserSetting.FunctionLimit.IsEnableMobilePrint                            'モバイルプリント
                        .IsEnableUsbRead = source.PublicUserSetting.FunctionLimit.IsEnableUsbRead                            'USBメモリのファイルを読み込む
                        .IsEnableWebBrowser = source.PublicUserSetting.FunctionLimit.IsEnableWebBrowser                            'Webブラウザー

                        ' The print level combines the function flag with the colour and
                        ' black-and-white print flags. Disabled gives "Off". Enabled with
                        ' ColorPrint.IsPrint gives "All", whatever BwPrint says. Enabled with only
                        ' BwPrint.IsPrint gives "BlackOnly". When print is enabled but neither
                        ' print flag is True, EnablePrint2 is not assigned and keeps whatever dest
                        ' held: the new object's default or an earlier value.
                        If source.PublicUserSetting.FunctionLimit.IsEnablePrint = True Then
                            If source.PublicUserSetting.ColorPrint.IsPrint = True Then
                                .EnablePrint2 = "All" '全て許可(カラー/白黒プリント)
                            Else
                                If source.PublicUserSetting.BwPrint.IsPrint = True Then
                                    .EnablePrint2 = "BlackOnly" '白黒のみ許可(白黒プリント)
                                End If
                            End If
                        Else
                            .EnablePrint2 = "Off" '許可しない
                        End If

                        ' Print-send decides on the print colour flags (ColorPrint and BwPrint),
                        ' not on ColorSend, so it has the same three outcomes and the same
                        ' unassigned case as EnablePrint2.
                        If source.PublicUserSetting.FunctionLimit.IsEnablePrintSend = True Then
                            If source.PublicUserSetting.ColorPrint.IsPrint = True Then
                                .EnablePrintSend2 = "All" '全て許可(カラー/白黒プリント)
                            Else
                                If source.PublicUserSetting.BwPrint.IsPrint = True Then
                                    .EnablePrintSend2 = "BlackOnly" '白黒のみ許可(白黒プリント)
                                End If
                            End If
                        Else
                            .EnablePrintSend2 = "Off" '許可しない
                        End If

                        ' Scan looks only at ColorSend.IsSend, with no black-and-white flag, so an
                        ' enabled scan is always "All" or "BlackOnly" and is never left
                        ' unassigned. For example, IsEnableScan = True with ColorSend.IsSend =
                        ' False gives "BlackOnly".
                        If source.PublicUserSetting.FunctionLimit.IsEnableScan = True Then
                            If source.PublicUserSetting.ColorSend.IsSend = True Then
                                .EnableScan2 = "All" '全て許可(カラー/白黒 読込)
                            Else
                                .EnableScan2 = "BlackOnly" '白黒のみ許可
                            End If
                        Else
                            .EnableScan2 = "Off" '許可しない
                        End If

                        ' Copy follows the print rule. IsEnableCopy = True, ColorPrint.IsPrint =
                        ' False and BwPrint.IsPrint = True gives "BlackOnly"; with both print
                        ' flags False, EnableCopy2 is left unassigned.
                        If source.PublicUserSetting.FunctionLimit.IsEnableCopy = True Then
                            If source.PublicUserSetting.ColorPrint.IsPrint = True Then
                                .EnableCopy2 = "All" '全て許可(カラー/白黒プリント)
                            Else
                                If source.PublicUserSetting.BwPrint.IsPrint = True Then
                                    .EnableCopy2 = "BlackOnly" '白黒のみ許可(白黒プリント)
                                End If
                            End If
                        Else
                            .EnableCopy2 = "Off" '許可しない
                        End If

                        ' Fax send follows the scan rule and decides on ColorSend.IsSend, so it is
                        ' "All" or "BlackOnly" whenever enabled.
                        If source.PublicUserSetting.FunctionLimit.IsEnableFaxSend = True Then
                            If source.PublicUserSetting.ColorSend.IsSend = True Then
                                .EnableFaxSend2 = "All" '全て許可(カラー/白黒プリント)
                            Else
                                .EnableFaxSend2 = "BlackOnly" '白黒のみ許可
                            End If
                        Else
                            .EnableFaxSend2 = "Off" '許可しない
                        End If

                    End With
                End With
            End With
            Return dest
        End Function
        ''' <summary>
        ''' Builds a new V60 domain entry from one V42 entry, copying Index, Entry and the domain
        ''' name, so the result is a separate object from the source entry.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DRADEVIO.bt.psa.v4.DataObjectV60.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

            Dim _Item As New DRADEVIO.bt.psa.v4.DataObjectV60.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo()

            With _Item
                .Index = source.Index
                .Entry = source.Entry
                .ActiveDirectoryDomain = source.ActiveDirectoryDomain
            End With
            Return _Item
        End Function
    End Class
End Namespace
