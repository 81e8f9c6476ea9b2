' Converts V4.1 user-authentication settings into V6.13 form. ConvertItem walks the nested
' structure in the order of the numbered sections in its comments: common mode, then auth mode
' with its external-server settings and function limits, card-track mode, and public-user
' settings. It copies values member by member into a caller-supplied or new destination and uses
' ConvertList for each Active Directory domain entry. Beyond direct copies, it derives the V6.13
' string settings (EnablePrint2, EnableScan2 and the like) from V4.1 boolean flags. For server
' limits each becomes "All" or "Off"; for the public user, colour and black-and-white permissions
' also allow "BlackOnly".
Option Strict On

Namespace V41toV613.UserAuth

    Public Class CAuthSetting

        ''' <summary>
        ''' dest is ByRef: when Nothing, a new CAuthSetting is created and the caller's variable is
        ''' set to it; otherwise the existing object's nested parts are overwritten in place. The
        ''' source and every nested part are read without null checks.
        ''' </summary>
        Public Shared Function ConvertItem( _
              ByVal source As DataObjectV41.Device.UserAuth.CAuthSetting _
            , ByRef dest As DataObjectV613.Device.UserAuth.CAuthSetting) _
                As DataObjectV613.Device.UserAuth.CAuthSetting


            Dim n As Int32 = 0

            If dest Is Nothing Then
                dest = New DataObjectV613.Device.UserAuth.CAuthSetting
            End If


            With dest

                ' 1.共通設定情報
                With .CommonMode
                    .LimitAction = source.CommonMode.LimitAction
                    .IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn
                    .IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn
                End With


                ' 2.セキュリティ設定情報
                With .AuthMode
                    .AuthType = source.AuthMode.AuthType
                    .IsListOn = source.AuthMode.IsListOn
                    .AssignedAuthUser = source.AuthMode.AssignedAuthUser
                    .IsPublicUser = source.AuthMode.IsPublicUser
                    .IsBoxAdmin = source.AuthMode.IsBoxAdmin

                    ' 2-9.サーバー設定(外部認証サーバー設定)
                    With .ServerSetting
                        .ServerType = source.AuthMode.ServerSetting.ServerType
                        .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
                        .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
                        .NdsTree = source.AuthMode.ServerSetting.NdsTree
                        .NdsContext = source.AuthMode.ServerSetting.NdsContext

                        .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword

                        .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain

                        ' The domain list is always replaced by a new one, so entries already in
                        ' an existing dest are dropped. Each source entry is converted separately
                        ' by ConvertList and added in source order, and an empty source gives an
                        ' empty list.
                        .ActiveDirectoryDomainInfoList = New DataObjectV613.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList
                        For n = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                            .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(n)))
                        Next

                        ' 2-9-12.機能制限情報(外部サーバー認証機能制限情報)
                        With .FunctionLimit
                            ' The boolean limits are copied as they are; the string settings
                            ' further down are derived from these same source flags.
                            .IsEnablePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint
                            .IsEnableScan = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan
                            .IsEnablePrintSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend
                            .IsEnableCopy = source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy
                            .IsEnableFaxSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend
                            .IsEnableBox = source.AuthMode.ServerSetting.FunctionLimit.IsEnableBox
                            .IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb
                            .IsEnableAddressManualInput = source.AuthMode.ServerSetting.FunctionLimit.IsEnableAddressManualInput
                            .IsEnableAuthDevice = source.AuthMode.ServerSetting.FunctionLimit.IsEnableAuthDevice

                            ' 2-7-13.機能制限情報
                            .IsEnableMobilePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnableMobilePrint
                            .IsEnableUsbRead = source.AuthMode.ServerSetting.FunctionLimit.IsEnableUsbRead

                            ' 2-9-14.機能制限情報
                            .IsEnableWebBrowser = source.AuthMode.ServerSetting.FunctionLimit.IsEnableWebBrowser

                            '---2013/05/15 ADD START-------------------------------------------
                            ' MFP(UnityLib4.1以降)
                            '複写の制限方式(合計上限枚数方式、白黒上限枚数方式、禁止)

                            '複写の有効/無効
                            If True = source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy Then
                                ' Server limits carry no colour detail, so copy maps to just two
                                ' values; for example IsEnableCopy = True gives EnableCopy2 =
                                ' "All", and False gives "Off".
                                .EnableCopy2 = "All"
                            Else
                                .EnableCopy2 = "Off"
                            End If


                            'スキャンの制限方式(合計上限枚数方式、白黒上限枚数方式、フルカラー上限枚数方式)
                            'スキャンの有効/無効
                            If True = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan Then
                                ' Scan uses the same two-value rule as copy.
                                .EnableScan2 = "All"
                            Else
                                .EnableScan2 = "Off"
                            End If


                            ' Print send follows the same two-value rule as copy and scan.
                            If True = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend Then
                                .EnablePrintSend2 = "All"
                            Else
                                .EnablePrintSend2 = "Off"
                            End If
                            '---2013/05/15 ADD END---------------------------------------------

                            '---2017/03/28 ADD START--------------------------------------------
                            ' Connect Printing(UnityLib6.11)
                            '有効/無効

                            'FAX送信の有効/無効
                            If True = source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend Then
                                ' FAX send and print also map only to "All" or "Off"; the server
                                ' branch never produces "BlackOnly".
                                .EnableFaxSend2 = "All"
                            Else
                                .EnableFaxSend2 = "Off"
                            End If

                            '印刷の有効/無効
                            If True = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint Then
                                .EnablePrint2 = "All"
                            Else
                                .EnablePrint2 = "Off"
                            End If

                            '---2017/03/28 ADD END----------------------------------------------
                        End With
                    End With
                End With

                ' 3.カードトラック設定
                With .TrackMode
                    ' Only the track type is copied for the card-track section.
                    .TrackType = source.TrackMode.TrackType
                End With

                ' 4.公開ユーザー情報
                With .PublicUserSetting
                    ' Public-user identity fields, including the password and its overwrite flag,
                    ' are copied unchanged.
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

                    ' 4-10.機能制限情報
                    With .FunctionLimit
                        ' The boolean limits are copied first; the string settings below are
                        ' derived from the source's booleans and its BwPrint, ColorPrint and
                        ' ColorSend parts.
                        .IsEnablePrint = source.PublicUserSetting.FunctionLimit.IsEnablePrint
                        .IsEnableScan = source.PublicUserSetting.FunctionLimit.IsEnableScan
                        .IsEnablePrintSend = source.PublicUserSetting.FunctionLimit.IsEnablePrintSend

                        .IsEnableCopy = source.PublicUserSetting.FunctionLimit.IsEnableCopy
                        .IsEnableFaxSend = source.PublicUserSetting.FunctionLimit.IsEnableFaxSend
                        .IsEnableBox = source.PublicUserSetting.FunctionLimit.IsEnableBox
                        .IsEnableAddressManualInput = source.PublicUserSetting.FunctionLimit.IsEnableAddressManualInput

                        .IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb

                        .IsEnableAuthDevice = source.PublicUserSetting.FunctionLimit.IsEnableAuthDevice

                        ' 4-9-14.機能制限情報
                        .IsEnableMobilePrint = source.PublicUserSetting.FunctionLimit.IsEnableMobilePrint
                        .IsEnableUsbRead = source.PublicUserSetting.FunctionLimit.IsEnableUsbRead

                        ' 4-9-15.機能制限情報
                        .IsEnableWebBrowser = source.PublicUserSetting.FunctionLimit.IsEnableWebBrowser

                        '---2013/05/15 ADD START-------------------------------------------
                        ' MFP(UnityLib4.1以降)
                        If True = source.PublicUserSetting.FunctionLimit.IsEnablePrint Then
                            ' When print is enabled, the colour permission wins:
                            ' ColorPrint.IsPrint gives "All", else BwPrint.IsPrint gives
                            ' "BlackOnly". If neither IsPrint flag is set, no branch assigns and
                            ' EnablePrint2 keeps the value dest already had. Example:
                            ' IsEnablePrint True, ColorPrint.IsPrint False, BwPrint.IsPrint True
                            ' gives "BlackOnly".
                            If True = source.PublicUserSetting.ColorPrint.IsPrint Then
                                .EnablePrint2 = "All"
                            ElseIf True = source.PublicUserSetting.BwPrint.IsPrint Then
                                .EnablePrint2 = "BlackOnly"
                            End If
                        Else
                            .EnablePrint2 = "Off"
                        End If

                        ' Print send uses the same three-way rule as print and is driven by the
                        ' same ColorPrint and BwPrint flags.
                        If True = source.PublicUserSetting.FunctionLimit.IsEnablePrintSend Then
                            If True = source.PublicUserSetting.ColorPrint.IsPrint Then
                                .EnablePrintSend2 = "All"
                            ElseIf True = source.PublicUserSetting.BwPrint.IsPrint Then
                                .EnablePrintSend2 = "BlackOnly"
                            End If
                        Else
                            .EnablePrintSend2 = "Off"
                        End If

                        'スキャンの制限方式(BW,FullColor有効/無効、フルカラー上限枚数方式、フルカラー上限枚数方式)
                        'スキャンの有効/無効
                        If True = source.PublicUserSetting.FunctionLimit.IsEnableScan Then
                            ' Scan is decided by ColorSend.IsSend alone: enabled with colour send
                            ' gives "All", enabled without it gives "BlackOnly", so EnableScan2 is
                            ' always assigned.
                            If True = source.PublicUserSetting.ColorSend.IsSend Then
                                .EnableScan2 = "All"
                            Else
                                .EnableScan2 = "BlackOnly"
                            End If
                        Else
                            .EnableScan2 = "Off"
                        End If

                        '複写の有効/無効
                        If True = source.PublicUserSetting.FunctionLimit.IsEnableCopy Then
                            ' Copy reuses the print colour flags rather than ColorSend; for
                            ' example, IsEnableCopy True with ColorPrint.IsPrint True gives "All",
                            ' and with only BwPrint.IsPrint True it gives "BlackOnly".
                            If True = source.PublicUserSetting.ColorPrint.IsPrint Then
                                .EnableCopy2 = "All"
                            ElseIf True = source.PublicUserSetting.BwPrint.IsPrint Then
                                .EnableCopy2 = "BlackOnly"
                            End If
                        Else
                            .EnableCopy2 = "Off"
                        End If

                        '---2017/03/28 ADD START--------------------------------------------
                        ' Connect Printing(UnityLib6.11)
                        '有効/無効

                        'FAX送信の有効/無効
                        If True = source.PublicUserSetting.FunctionLimit.IsEnableFaxSend Then
                            ' FAX send mirrors scan: when enabled, ColorSend.IsSend chooses
                            ' between "All" and "BlackOnly".
                            If True = source.PublicUserSetting.ColorSend.IsSend Then
                                .EnableFaxSend2 = "All"
                            Else
                                .EnableFaxSend2 = "BlackOnly"
                            End If
                        Else
                            .EnableFaxSend2 = "Off"
                        End If

                        '---2017/03/28 ADD END----------------------------------------------


                    End With

                    ' The counters and colour flags are copied after the derivation above. Because
                    ' that derivation reads only the source, moving these blocks earlier would not
                    ' change the derived strings.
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

                    With .ColorSend
                        .IsSend = source.PublicUserSetting.ColorSend.IsSend
                    End With

                End With


            End With

            Return dest

        End Function

        ''' <summary>
        ''' Builds a new V6.13 domain entry with index, entry and domain name copied unchanged;
        ''' ConvertItem calls it once per item of the source domain list.
        ''' </summary>
        Public Shared Function ConvertList( _
              ByVal source As DataObjectV41.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo _
            ) As DataObjectV613.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

            Dim dest As DataObjectV613.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            dest = New DataObjectV613.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            dest.Index = source.Index
            dest.Entry = source.Entry
            dest.ActiveDirectoryDomain = source.ActiveDirectoryDomain

            Return dest

        End Function

    End Class

End Namespace
