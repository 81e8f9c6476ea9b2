' Converts the user authentication settings from the V422 data objects to V61 by copying the
' common, authentication, track and public-user sections field by field. Besides the straight
' copies, it derives the V61 string function limits ("All", "BlackOnly", "Off") from the V422
' boolean enables. For the external server it uses only the enable flag; for the public user it
' also consults the colour and black-and-white permissions. ConvertItem converts the whole setting
' and calls ConvertList once per Active Directory domain entry.
Imports v4V422Obj = DRADEVIO.bt.psa.v4.DataObjectV422
Imports v4V61Obj = DRADEVIO.bt.psa.v4.DataObjectV61

Namespace V422toV61.UserAuth

    Public Class CAuthSetting

        ''' <summary>
        ''' As with the other converters, dest is filled in place when given and created when
        ''' Nothing, and the new object is written back to the caller's variable. Every nested
        ''' section of source is read without a Nothing check, so all of them must be set.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As v4V422Obj.Device.UserAuth.CAuthSetting, ByRef dest As v4V61Obj.Device.UserAuth.CAuthSetting) As v4V61Obj.Device.UserAuth.CAuthSetting

            ' Loop counter for the domain list below, the only loop in this method.
            Dim i As Integer = 0

            If dest Is Nothing Then dest = New v4V61Obj.Device.UserAuth.CAuthSetting

            With dest
                '共通設定
                With .CommonMode
                    .LimitAction = source.CommonMode.LimitAction
                    .IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn
                    .IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn
                End With

                '簡易
                With .AuthMode
                    ' AuthType and the other authentication-mode values are copied as they are,
                    ' with no mapping between the two versions.
                    .AuthType = source.AuthMode.AuthType
                    .IsListOn = source.AuthMode.IsListOn
                    .AssignedAuthUser = source.AuthMode.AssignedAuthUser
                    .IsPublicUser = source.AuthMode.IsPublicUser
                    .IsBoxAdmin = source.AuthMode.IsBoxAdmin

                    '外部サーバー認証
                    With .ServerSetting
                        .ServerType = source.AuthMode.ServerSetting.ServerType
                        .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
                        .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
                        .NdsTree = source.AuthMode.ServerSetting.NdsTree
                        .NdsContext = source.AuthMode.ServerSetting.NdsContext
                        .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword
                        .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
                        ' The domain list is always replaced by a new one, so entries a reused
                        ' dest already held are dropped rather than merged.
                        .ActiveDirectoryDomainInfoList = New v4V61Obj.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList
                        ' Entries are converted in source index order; an empty source list leaves
                        ' the new list empty.
                        For i = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                            .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(i)))
                        Next i

                        With .FunctionLimit
                            ' The boolean enables are copied and also turned into the string
                            ' limits below, so the V61 object carries both forms.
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

                            '機能制限
                            'Copy機能
                            If source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = True Then
                                ' For the external server each limit has only two states: True
                                ' gives "All" and False gives "Off". "BlackOnly" is never produced
                                ' here, since only the enable flag is checked.
                                .EnableCopy2 = "All"
                            Else
                                .EnableCopy2 = "Off"
                            End If

                            'Scan機能
                            If source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = True Then
                                .EnableScan2 = "All"
                            Else
                                .EnableScan2 = "Off"
                            End If

                            'プリントセンド
                            If source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = True Then
                                .EnablePrintSend2 = "All"
                            Else
                                .EnablePrintSend2 = "Off"
                            End If

                            'PC-Fax送信
                            If source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = True Then
                                .EnableFaxSend2 = "All"
                            Else
                                .EnableFaxSend2 = "Off"
                            End If

                            'プリント機能
                            If source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = True Then
                                .EnablePrint2 = "All"
                            Else
                                .EnablePrint2 = "Off"
                            End If

                        End With

                    End With

                End With

                'トラック設定
                With .TrackMode
                    ' Only the track type is carried over from the track mode.
                    .TrackType = source.TrackMode.TrackType
                End With

                'PublicUser用設定
                With .PublicUserSetting
                    ' The public-user identity fields, including the password, are copied
                    ' unchanged.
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

                    'Total Print
                    With .TotalPrint
                        ' The print limits are copied as stored, together with their on/off
                        ' switches.
                        .Limit = source.PublicUserSetting.TotalPrint.Limit
                        .IsLimitOn = source.PublicUserSetting.TotalPrint.IsLimitOn
                    End With

                    '黒部
                    With .BwPrint
                        .IsLimitOn = source.PublicUserSetting.BwPrint.IsLimitOn
                        .IsPrint = source.PublicUserSetting.BwPrint.IsPrint
                        .Limit = source.PublicUserSetting.BwPrint.Limit
                    End With

                    'カラー部
                    With .ColorPrint
                        .IsLimitOn = source.PublicUserSetting.ColorPrint.IsLimitOn
                        .IsPrint = source.PublicUserSetting.ColorPrint.IsPrint
                        .Limit = source.PublicUserSetting.ColorPrint.Limit
                    End With

                    'カラースキャン部
                    With .ColorSend
                        .IsSend = source.PublicUserSetting.ColorSend.IsSend
                    End With

                    With .FunctionLimit

                        ' As in the server section, the booleans are copied first and then
                        ' re-expressed below as strings.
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

                        '機能制限
                        'プリント機能
                        If source.PublicUserSetting.FunctionLimit.IsEnablePrint = True Then
                            'ユーザータイプも考慮してから、値を設定する
                            If source.PublicUserSetting.ColorPrint.IsPrint Then
                                ' When printing is enabled, colour permission wins:
                                ' ColorPrint.IsPrint True gives "All" whatever BwPrint says, and
                                ' only ColorPrint False with BwPrint True gives "BlackOnly".
                                ' Example: IsEnablePrint True, ColorPrint.IsPrint False and
                                ' BwPrint.IsPrint True yield "BlackOnly".
                                .EnablePrint2 = "All"
                            ElseIf source.PublicUserSetting.BwPrint.IsPrint Then
                                ' If printing is enabled but neither colour nor black-and-white
                                ' printing is allowed, no branch assigns EnablePrint2, so it keeps
                                ' whatever dest already held; for a new dest, that is whatever its
                                ' constructor set.
                                .EnablePrint2 = "BlackOnly"
                            End If
                        Else
                            .EnablePrint2 = "Off"
                        End If

                        'プリントセンド
                        If source.PublicUserSetting.FunctionLimit.IsEnablePrintSend = True Then
                            'ユーザータイプも考慮してから、値を設定する
                            If source.PublicUserSetting.ColorPrint.IsPrint Then
                                ' Print send follows the same three-way rule as printing and is
                                ' driven by the print permissions, not by any send permission.
                                .EnablePrintSend2 = "All"
                            ElseIf source.PublicUserSetting.BwPrint.IsPrint Then
                                ' If print send is enabled but neither print permission is set,
                                ' EnablePrintSend2 is left unchanged.
                                .EnablePrintSend2 = "BlackOnly"
                            End If
                        Else
                            .EnablePrintSend2 = "Off"
                        End If

                        'Scan機能
                        If source.PublicUserSetting.FunctionLimit.IsEnableScan = True Then
                            'ユーザータイプも考慮してから、値を設定する
                            If source.PublicUserSetting.ColorSend.IsSend Then
                                ' Scan has no unassigned case: when enabled, ColorSend.IsSend True
                                ' picks "All" and False picks "BlackOnly", so turning off colour
                                ' send still allows monochrome scanning.
                                .EnableScan2 = "All"
                            Else
                                .EnableScan2 = "BlackOnly"
                            End If
                        Else
                            .EnableScan2 = "Off"
                        End If

                        'Copy
                        If source.PublicUserSetting.FunctionLimit.IsEnableCopy = True Then
                            'ユーザータイプも考慮してから、値を設定する
                            If source.PublicUserSetting.ColorPrint.IsPrint Then
                                ' Copy uses the print permissions, as printing does; for example,
                                ' ColorPrint.IsPrint True gives "All" whatever BwPrint says.
                                .EnableCopy2 = "All"
                            ElseIf source.PublicUserSetting.BwPrint.IsPrint Then
                                ' If copy is enabled but neither print permission is set,
                                ' EnableCopy2 is left unchanged.
                                .EnableCopy2 = "BlackOnly"
                            End If
                        Else
                            .EnableCopy2 = "Off"
                        End If

                        'FAX送信
                        If source.PublicUserSetting.FunctionLimit.IsEnableFaxSend = True Then
                            'ユーザータイプも考慮してから、値を設定する
                            If source.PublicUserSetting.ColorSend.IsSend Then
                                ' Like scan, fax send is decided by ColorSend.IsSend and always
                                ' gets a value when enabled.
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

            ' The returned object is the same one now held in the caller's dest variable.
            Return dest

        End Function

        ''' <summary>
        ''' ActiveDirectory ドメイン情報を変換する
        ''' </summary>
        ''' <param name="source">変換元 ActiveDirectory ドメイン情報</param>
        ''' <returns>変換後 ActiveDirectory ドメイン情報</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertList(ByVal source As v4V422Obj.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As v4V61Obj.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

            ' Always a new object holding the entry's Index, Entry and domain name; source must
            ' not be Nothing.
            Dim dest As New v4V61Obj.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            With dest
                .Index = source.Index
                .Entry = source.Entry
                .ActiveDirectoryDomain = source.ActiveDirectoryDomain
            End With
            Return dest
        End Function


    End Class
End Namespace
