' Converts the V4.2.1 user-authentication settings into the V5.2.1 model. ConvertItem copies the
' common mode, the user-authentication mode with its server settings and domain list, the track
' mode and the public-user settings. It also derives the string-valued function-limit fields whose
' names end in 2, which the source lacks, from the source's boolean limits and
' color/black-and-white permissions. ConvertList converts a single Active Directory domain entry,
' and ConvertItem calls it once per entry.
Imports dst = DRADEVIO.bt.psa.v4.DataObjectV521.Device.UserAuth
Imports src = DRADEVIO.bt.psa.v4.DataObjectV421.Device.UserAuth

Namespace V421toV521.UserAuth


    Public Class CAuthSetting

        ''' <summary>
        ''' 認証事柄設定情報(変換) 
        ''' </summary>
        ''' <param name="source">認証事柄設定情報(変換元)(V4.2.1)</param>
        ''' <param name="dest">認証事柄設定情報(変換先)(V5.2.1)</param>
        ''' <returns>認証事柄設定情報(変換先)(V5.2.1)</returns>
        Public Shared Function ConvertItem(ByVal source As src.CAuthSetting, _
                                           ByRef dest As dst.CAuthSetting) As dst.CAuthSetting


            ' DataDatatoV521 passes Nothing here, so a new settings object is created. Otherwise
            ' the given object's nested parts are overwritten in place.
            If dest Is Nothing Then dest = New dst.CAuthSetting

            ' The counter is used only by the domain-list loop below.
            Dim i As Integer = 0

            '設定のコピー
            With dest

                '「共通設定」のコピー
                With .CommonMode
                    .LimitAction = source.CommonMode.LimitAction
                    .IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn
                    .IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn
                End With
                '「ユーザー認証」のコピー
                With .AuthMode
                    .AuthType = source.AuthMode.AuthType
                    .IsListOn = source.AuthMode.IsListOn
                    .AssignedAuthUser = source.AuthMode.AssignedAuthUser
                    .IsPublicUser = source.AuthMode.IsPublicUser
                    .IsBoxAdmin = source.AuthMode.IsBoxAdmin

                    With .ServerSetting

                        .ServerType = source.AuthMode.ServerSetting.ServerType
                        .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain

                        .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
                        .NdsTree = source.AuthMode.ServerSetting.NdsTree
                        .NdsContext = source.AuthMode.ServerSetting.NdsContext
                        .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword
                        .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain

                        ' The domain list is always replaced by a new list. Entries are appended
                        ' in source order, each converted by ConvertList. An empty source list
                        ' leaves the new list empty.
                        .ActiveDirectoryDomainInfoList = New dst.Parameter.CActiveDirectoryDomainInfoList
                        For i = 0 To (source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1)
                            .ActiveDirectoryDomainInfoList.Add(CAuthSetting.ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(i)))
                        Next

                        '以下新規機能制限設定で追加
                        '機能制限設定をコピー
                        With .FunctionLimit
                            .IsEnablePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint
                            .IsEnableScan = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan
                            .IsEnablePrintSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend
                            .IsEnableCopy = source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy
                            .IsEnableFaxSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend
                            .IsEnableBox = source.AuthMode.ServerSetting.FunctionLimit.IsEnableBox
                            .IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb
                            .IsEnableAddressManualInput = source.AuthMode.ServerSetting.FunctionLimit.IsEnableAddressManualInput
                            ' For the server setting, each derived string is "All" when the
                            ' matching boolean is True and "Off" otherwise. "BlackOnly" never
                            ' occurs here, unlike the public-user part. For example, IsEnableCopy
                            ' True gives EnableCopy2 "All". Box, scan-to-USB and manual address
                            ' input have no derived string.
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

                '「トラックデータ管理」のコピー
                With .TrackMode
                    ' Only the track type is copied for the track mode.
                    .TrackType = source.TrackMode.TrackType
                End With

                '「パブリックユーザーの設定」のコピー
                With .PublicUserSetting
                    ' These public-user fields, password included, are copied as they are, with no
                    ' conversion.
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

                    ' The limit values and limit switches for total, black-and-white and color
                    ' print are copied unchanged. They also feed the print, print-send and copy
                    ' derivations below.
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

                    With .FunctionLimit
                        .IsEnablePrint = source.PublicUserSetting.FunctionLimit.IsEnablePrint
                        .IsEnableScan = source.PublicUserSetting.FunctionLimit.IsEnableScan
                        .IsEnablePrintSend = source.PublicUserSetting.FunctionLimit.IsEnablePrintSend
                        .IsEnableCopy = source.PublicUserSetting.FunctionLimit.IsEnableCopy
                        .IsEnableFaxSend = source.PublicUserSetting.FunctionLimit.IsEnableFaxSend
                        .IsEnableBox = source.PublicUserSetting.FunctionLimit.IsEnableBox
                        .IsEnableAddressManualInput = source.PublicUserSetting.FunctionLimit.IsEnableAddressManualInput
                        .IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb
                        '26MLをカラーで設定 、プリント機能をオンに設定可能だとする
                        'その後　プリントボタンのオン・オフ
                        '26ML プリントボタン オン　　現在　１の使用(カラー使用　カラー制限オン　白黒使用　白黒制限オフ)
                        'プリントボタン　オフに設定　現在　３の使用(カラー　白黒制限値を含む設定値を保持し続ける)
                        'とする　この後　プリントボタンを　オンに設定　・・・現在３の使用　→　カラー使用　→　カラー制限オフ　白黒使用　->白黒制限オフとなる仕様
                        'V5.2でプリントのみに制限　オンをとした時はすべて适用にして、すべてから白黒のみに制限とした時に上記のように
                        '白黒制限においてつじつまが合わない状況が起こる。

                        '上記に基き、制限オンのときはオン　白黒のみカラー制限オフを発生
                        If (source.PublicUserSetting.FunctionLimit.IsEnablePrint) Then
                            ' When print is enabled, permitted color printing gives "All".
                            ' Otherwise permitted black-and-white printing gives "BlackOnly". If
                            ' neither is permitted, EnablePrint2 is not assigned and keeps the
                            ' destination's existing value. For example, IsEnablePrint True with
                            ' ColorPrint.IsPrint False and BwPrint.IsPrint True gives "BlackOnly".
                            If (source.PublicUserSetting.ColorPrint.IsPrint) Then
                                .EnablePrint2 = "All"
                            Else
                                If (source.PublicUserSetting.BwPrint.IsPrint) Then
                                    .EnablePrint2 = "BlackOnly"
                                End If
                            End If
                        Else
                            ' A disabled function gives "Off" whatever the color and
                            ' black-and-white flags say. The same holds for the four functions
                            ' below.
                            .EnablePrint2 = "Off"

                        End If
                        ' Print-send follows the print rule. It is keyed on the print color and
                        ' black-and-white flags, not on ColorSend.
                        If (source.PublicUserSetting.FunctionLimit.IsEnablePrintSend) Then
                            If (source.PublicUserSetting.ColorPrint.IsPrint) Then
                                .EnablePrintSend2 = "All"
                            Else
                                If (source.PublicUserSetting.BwPrint.IsPrint) Then
                                    .EnablePrintSend2 = "BlackOnly"
                                End If
                            End If
                        Else
                            .EnablePrintSend2 = "Off"

                        End If
                        ' Scan is keyed on ColorSend.IsSend only, with no black-and-white check.
                        ' An enabled scan is therefore always at least "BlackOnly". For example,
                        ' IsEnableScan True with IsSend False gives "BlackOnly".
                        If (source.PublicUserSetting.FunctionLimit.IsEnableScan) Then
                            If (source.PublicUserSetting.ColorSend.IsSend) Then
                                .EnableScan2 = "All"
                            Else
                                .EnableScan2 = "BlackOnly"
                            End If
                        Else
                            .EnableScan2 = "Off"

                        End If

                        ' Copy uses the same color-then-black-and-white print rule as print. If
                        ' neither print flag is set, EnableCopy2 is likewise left unassigned.
                        If (source.PublicUserSetting.FunctionLimit.IsEnableCopy) Then
                            If (source.PublicUserSetting.ColorPrint.IsPrint) Then
                                .EnableCopy2 = "All"
                            Else
                                If (source.PublicUserSetting.BwPrint.IsPrint) Then
                                    .EnableCopy2 = "BlackOnly"
                                End If
                            End If
                        Else
                            .EnableCopy2 = "Off"

                        End If
                        ' Fax send follows the scan rule, using ColorSend.IsSend.
                        If (source.PublicUserSetting.FunctionLimit.IsEnableFaxSend) Then
                            If (source.PublicUserSetting.ColorSend.IsSend) Then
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
        ''' Returns a new domain entry with the index, entry and domain name copied unchanged. Each
        ''' call creates its own object, so list entries are never shared.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As src.Parameter.CActiveDirectoryDomainInfo) As dst.Parameter.CActiveDirectoryDomainInfo
            Dim dest As New DRADEVIO.bt.psa.v4.DataObjectV521.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

            With dest
                .Index = source.Index
                .Entry = source.Entry
                .ActiveDirectoryDomain = source.ActiveDirectoryDomain
            End With
            Return dest
        End Function

    End Class

End Namespace
