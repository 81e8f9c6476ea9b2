' Converts the V51 user authentication settings into the V63 model. ConvertItem walks the common
' mode, the authentication mode with its server settings, domain list and function limits, then
' the card mode and the public user login setting, copying most fields one to one. ConvertList
' converts a single Active Directory domain entry. V63 also carries string limits such as
' EnablePrint2, which ConvertItem derives from the V51 booleans. The server setting gets only All
' or Off. The public user setting can also get BlackOnly, chosen from its color and monochrome
' print or send flags.
Imports DRADEVIO.bt.psa.v4.DataObjectV63.Device.UserAuth.Parameter

Namespace V51toV63.UserAuth
    Public Class CAuthSetting

        ''' <summary>
        ''' シングルトンに認証設定データをコピーする
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns>認証設定データ</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DataObjectV51.Device.UserAuth.CAuthSetting, _
                                           ByRef dest As DataObjectV63.Device.UserAuth.CAuthSetting) As DataObjectV63.Device.UserAuth.CAuthSetting

            Dim i As Integer = 0

            ' CConvertDevice passes Nothing, so a new instance is made here; because dest is ByRef
            ' it is also handed back through the argument.
            If dest Is Nothing Then
                ' 新規にインスタンスを作成する
                dest = New DataObjectV63.Device.UserAuth.CAuthSetting

            End If

            With dest
                '共通設定
                With .CommonMode
                    ' The nested blocks (CommonMode, AuthMode, TrackMode, PublicUserSetting) are
                    ' written in place, so dest must already hold them.
                    .LimitAction = source.CommonMode.LimitAction
                    .IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn
                    .IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn
                End With

                '認証設定
                With .AuthMode
                    ' The auth type, list flag, assigned user and public user and box admin flags
                    ' are copied unchanged; the server type is the one rewritten string.
                    .AuthType = source.AuthMode.AuthType
                    .IsListOn = source.AuthMode.IsListOn
                    .AssignedAuthUser = source.AuthMode.AssignedAuthUser
                    .IsPublicUser = source.AuthMode.IsPublicUser
                    .IsBoxAdmin = source.AuthMode.IsBoxAdmin

                    With .ServerSetting
                        'Dest.ServerTypeはNdsOverTcpIpの値を取り得ない。
                        If source.AuthMode.ServerSetting.ServerType = "NdsOverTcpIp" Then
                            .ServerType = "Nds"
                        Else
                            ' Any server type other than NdsOverTcpIp, known or not, is copied
                            ' unchanged.
                            .ServerType = source.AuthMode.ServerSetting.ServerType
                        End If

                        .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
                        .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
                        .NdsTree = source.AuthMode.ServerSetting.NdsTree
                        .NdsContext = source.AuthMode.ServerSetting.NdsContext
                        .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword

                        'V51の新仕様項目
                        .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain

                        'Newクラス
                        .ActiveDirectoryDomainInfoList = New CActiveDirectoryDomainInfoList
                        ' The domain list is always rebuilt from scratch, dropping any entries
                        ' dest already had. Source entries are converted one by one by ConvertList
                        ' and keep their order. The source list must not be Nothing, since Count
                        ' is read directly.
                        For i = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1 Step 1
                            .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Item(i)))
                        Next


                        '機能制限
                        With .FunctionLimit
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

                            ' For the server setting each string limit is a two-way image of its
                            ' boolean, so BlackOnly never appears here. True gives All and False
                            ' gives Off; for example, IsEnableCopy True yields EnableCopy2 All.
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

                'カード設定
                With .TrackMode
                    ' Only the card type is carried over for the card mode.
                    .TrackType = source.TrackMode.TrackType

                End With

                'ログイン設定
                With .PublicUserSetting
                    ' Login fields, including the auth number, user type, address, card
                    ' identifiers and icon, are copied as they are.
                    .AuthNo = source.PublicUserSetting.AuthNo
                    .UserType = source.PublicUserSetting.UserType
                    .Address = source.PublicUserSetting.Address
                    .UserName = source.PublicUserSetting.UserName
                    ' The overwrite flag and the public user password are copied unchanged, with
                    ' no re-encoding here.
                    .OverWritePassword = source.PublicUserSetting.OverWritePassword
                    .Password = source.PublicUserSetting.Password

                    .TargetTrackType = source.PublicUserSetting.TargetTrackType
                    .TrackID = source.PublicUserSetting.TrackID
                    .TrackName = source.PublicUserSetting.TrackName
                    .IconID = source.PublicUserSetting.IconID

                    'トータルプリント制限
                    With .TotalPrint
                        ' The print limits and switches keep their V51 values; the same IsPrint
                        ' and IsSend flags are read again below to derive the string limits.
                        .Limit = source.PublicUserSetting.TotalPrint.Limit
                        .IsLimitOn = source.PublicUserSetting.TotalPrint.IsLimitOn
                    End With

                    'モノクロ
                    With .BwPrint
                        .IsLimitOn = source.PublicUserSetting.BwPrint.IsLimitOn
                        .IsPrint = source.PublicUserSetting.BwPrint.IsPrint
                        .Limit = source.PublicUserSetting.BwPrint.Limit
                    End With

                    'カラー
                    With .ColorPrint
                        .IsLimitOn = source.PublicUserSetting.ColorPrint.IsLimitOn
                        .IsPrint = source.PublicUserSetting.ColorPrint.IsPrint
                        .Limit = source.PublicUserSetting.ColorPrint.Limit
                    End With

                    With .ColorSend
                        .IsSend = source.PublicUserSetting.ColorSend.IsSend
                    End With

                    With .FunctionLimit
                        ' The booleans are still copied, so the V63 object holds both forms. Only
                        ' print, print-send, scan, copy and fax send get a string limit; box, USB,
                        ' web browser and the rest stay boolean only.
                        .IsEnablePrint = source.PublicUserSetting.FunctionLimit.IsEnablePrint

                        .IsEnableScan = source.PublicUserSetting.FunctionLimit.IsEnableScan
                        .IsEnablePrintSend = source.PublicUserSetting.FunctionLimit.IsEnablePrintSend
                        .IsEnableCopy = source.PublicUserSetting.FunctionLimit.IsEnableCopy
                        .IsEnableFaxSend = source.PublicUserSetting.FunctionLimit.IsEnableFaxSend
                        .IsEnableBox = source.PublicUserSetting.FunctionLimit.IsEnableBox
                        .EnableAddressManualInput = source.PublicUserSetting.FunctionLimit.EnableAddressManualInput
                        .IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb

                        .IsEnableAuthDevice = source.PublicUserSetting.FunctionLimit.IsEnableAuthDevice
                        .IsEnableMobilePrint = source.PublicUserSetting.FunctionLimit.IsEnableMobilePrint
                        .IsEnableUsbRead = source.PublicUserSetting.FunctionLimit.IsEnableUsbRead
                        .IsEnableWebBrowser = source.PublicUserSetting.FunctionLimit.IsEnableWebBrowser

                        ' Print, print-send and copy take a three-way value. Disabled gives Off.
                        ' Otherwise it is All if color printing is allowed, else BlackOnly if
                        ' monochrome printing is, else Off. Example: IsEnablePrint True,
                        ' ColorPrint.IsPrint False and BwPrint.IsPrint True give BlackOnly; color
                        ' wins when both print flags are True.
                        If source.PublicUserSetting.FunctionLimit.IsEnablePrint = True Then
                            If source.PublicUserSetting.ColorPrint.IsPrint = True Then
                                .EnablePrint2 = "All"
                            ElseIf source.PublicUserSetting.BwPrint.IsPrint = True Then
                                .EnablePrint2 = "BlackOnly"
                            Else
                                .EnablePrint2 = "Off"
                            End If
                        Else
                            .EnablePrint2 = "Off"
                        End If

                        If source.PublicUserSetting.FunctionLimit.IsEnablePrintSend = True Then
                            If source.PublicUserSetting.ColorPrint.IsPrint = True Then
                                .EnablePrintSend2 = "All"
                            ElseIf source.PublicUserSetting.BwPrint.IsPrint = True Then
                                .EnablePrintSend2 = "BlackOnly"
                            Else
                                .EnablePrintSend2 = "Off"
                            End If
                        Else
                            .EnablePrintSend2 = "Off"
                        End If

                        ' Scan and fax send follow ColorSend.IsSend rather than the print flags,
                        ' and once enabled they are never Off. IsEnableScan True with IsSend False
                        ' gives BlackOnly; with IsSend True it gives All.
                        If source.PublicUserSetting.FunctionLimit.IsEnableScan = True Then
                            If source.PublicUserSetting.ColorSend.IsSend = True Then
                                .EnableScan2 = "All"
                            Else
                                .EnableScan2 = "BlackOnly"
                            End If
                        Else
                            .EnableScan2 = "Off"
                        End If

                        ' Copy uses the same color and monochrome print flags as printing, not the
                        ' send flag.
                        If source.PublicUserSetting.FunctionLimit.IsEnableCopy = True Then
                            If source.PublicUserSetting.ColorPrint.IsPrint = True Then
                                .EnableCopy2 = "All"
                            ElseIf source.PublicUserSetting.BwPrint.IsPrint = True Then
                                .EnableCopy2 = "BlackOnly"
                            Else
                                .EnableCopy2 = "Off"
                            End If
                        Else
                            .EnableCopy2 = "Off"
                        End If
                        If source.PublicUserSetting.FunctionLimit.IsEnableFaxSend = True Then
                            If source.PublicUserSetting.ColorSend.IsSend = True Then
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

            ' Returning dest lets callers use either the return value or the ByRef argument.
            Return dest
        End Function

        ''' <summary>
        ''' Creates a new V63 entry and copies the index, entry and domain name from the source
        ''' entry.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As DataObjectV51.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectV63.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

            Dim WebAccessList As New DataObjectV63.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            With WebAccessList
                .Index = source.Index
                .Entry = source.Entry
                .ActiveDirectoryDomain = source.ActiveDirectoryDomain
            End With

            Return WebAccessList
        End Function

    End Class
End Namespace
