' Converts the V515s user-authentication settings into the V70 settings object. ConvertItem copies
' the common mode, the authentication mode with its server settings and Active Directory domain
' list, the card type and the public-user settings. It calls ConvertList once per domain entry to
' build the new list. Besides copying each boolean function flag, it derives the V70 string fields
' ending in 2 from those flags, using only "All", "BlackOnly" and "Off". Server-side limits map
' each flag to All or Off alone, while public-user limits also weigh the color and black-and-white
' print or send permissions.
Imports DRADEVIO.bt.psa.v4

Namespace V515stoV70.UserAuth
    Public Class CAuthSetting

        ''' <summary>
        ''' DataObjectV515s.Device.UserAuth.CAuthSetting クラスの相互変換を行います。
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <param name="dest">変換先(相互変換の時のみ指定)</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DataObjectV515s.Device.UserAuth.CAuthSetting, ByRef dest As DataObjectV70.Device.UserAuth.CAuthSetting) As DataObjectV70.Device.UserAuth.CAuthSetting

            ' Index for the domain-list loop below.
            Dim i As Integer = 0

            ' Because dest is ByRef, creating it here also hands the new object back to the
            ' caller's variable; an existing dest is overwritten in place.
            If dest Is Nothing Then
                dest = New DataObjectV70.Device.UserAuth.CAuthSetting
            End If

            With dest

                ' Common mode and auth mode values are written onto the nested objects dest
                ' already holds rather than replacing those objects.
                With .CommonMode
                    .LimitAction = source.CommonMode.LimitAction
                    .IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn
                    .IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn
                End With

                ' 認証モード
                With .AuthMode
                    .AuthType = source.AuthMode.AuthType
                    .IsListOn = source.AuthMode.IsListOn
                    .AssignedAuthUser = source.AuthMode.AssignedAuthUser
                    .IsPublicUser = source.AuthMode.IsPublicUser
                    .IsBoxAdmin = source.AuthMode.IsBoxAdmin
                    ' サーバー設定
                    With .ServerSetting
                        .ServerType = source.AuthMode.ServerSetting.ServerType
                        .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
                        .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
                        .NdsTree = source.AuthMode.ServerSetting.NdsTree
                        .NdsContext = source.AuthMode.ServerSetting.NdsContext
                        .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword
                        .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
                        ' ドメインリスト
                        .ActiveDirectoryDomainInfoList = New DataObjectV70.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList
                        For i = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                            .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(i)))
                        Next
                        ' 未登録時の機能制限設定
                        With .FunctionLimit
                            .IsEnablePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint
                            .IsEnableScan = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan
                            .IsEnablePrintSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend
                            .IsEnableCopy = source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy
                            .IsEnableFaxSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend
                            .IsEnableBox = source.AuthMode.ServerSetting.FunctionLimit.IsEnableBox
                            .IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb
                            .IsEnableAddressManualInput = source.AuthMode.ServerSetting.FunctionLimit.IsEnableAddressManualInput
                            .IsEnableAuthDevice = source.AuthMode.ServerSetting.FunctionLimit.IsEnableAuthDevice
                            .IsEnableMobilePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnableMobilePrint
                            .IsEnableUsbRead = source.AuthMode.ServerSetting.FunctionLimit.IsEnableUsbRead
                            .IsEnableWebBrowser = source.AuthMode.ServerSetting.FunctionLimit.IsEnableWebBrowser
                            ' For the unregistered-user limits the string fields only ever get All
                            ' or Off: a true flag gives All, a false one Off. Example:
                            ' IsEnableCopy True and IsEnableScan False give EnableCopy2 All and
                            ' EnableScan2 Off. The boolean fields above are set as well, so both
                            ' forms are kept.
                            If (source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy) Then
                                .EnableCopy2 = "All"
                            Else
                                .EnableCopy2 = "Off"
                            End If
                            If (source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan) Then
                                .EnableScan2 = "All"
                            Else
                                .EnableScan2 = "Off"
                            End If
                            If (source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend) Then
                                .EnablePrintSend2 = "All"
                            Else
                                .EnablePrintSend2 = "Off"
                            End If
                            If (source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend) Then
                                .EnableFaxSend2 = "All"
                            Else
                                .EnableFaxSend2 = "Off"
                            End If
                            If (source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint) Then
                                .EnablePrint2 = "All"
                            Else
                                .EnablePrint2 = "Off"
                            End If
                        End With
                    End With

                End With

                '個別カード情報 ※未実装

                'カード情報設定
                .TrackMode.TrackType = source.TrackMode.TrackType


                '暗証番号設定
                With .PublicUserSetting
                    ' Public-user identity, password, icon and the total, black-and-white and
                    ' color print limits are copied unchanged.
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
                    .TotalPrint.Limit = source.PublicUserSetting.TotalPrint.Limit
                    .TotalPrint.IsLimitOn = source.PublicUserSetting.TotalPrint.IsLimitOn
                    .BwPrint.IsLimitOn = source.PublicUserSetting.BwPrint.IsLimitOn
                    .BwPrint.IsPrint = source.PublicUserSetting.BwPrint.IsPrint
                    .BwPrint.Limit = source.PublicUserSetting.BwPrint.Limit
                    .ColorPrint.IsLimitOn = source.PublicUserSetting.ColorPrint.IsLimitOn
                    .ColorPrint.IsPrint = source.PublicUserSetting.ColorPrint.IsPrint
                    .ColorPrint.Limit = source.PublicUserSetting.ColorPrint.Limit
                    .ColorSend.IsSend = source.PublicUserSetting.ColorSend.IsSend
                    ' 機能制限
                    With .FunctionLimit
                        .IsEnablePrint = source.PublicUserSetting.FunctionLimit.IsEnablePrint
                        .IsEnableScan = source.PublicUserSetting.FunctionLimit.IsEnableScan
                        .IsEnablePrintSend = source.PublicUserSetting.FunctionLimit.IsEnablePrintSend
                        .IsEnableCopy = source.PublicUserSetting.FunctionLimit.IsEnableCopy
                        .IsEnableFaxSend = source.PublicUserSetting.FunctionLimit.IsEnableFaxSend
                        .IsEnableBox = source.PublicUserSetting.FunctionLimit.IsEnableBox
                        .IsEnableAddressManualInput = source.PublicUserSetting.FunctionLimit.IsEnableAddressManualInput
                        .IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb
                        .IsEnableAuthDevice = source.PublicUserSetting.FunctionLimit.IsEnableAuthDevice
                        .IsEnableMobilePrint = source.PublicUserSetting.FunctionLimit.IsEnableMobilePrint
                        .IsEnableUsbRead = source.PublicUserSetting.FunctionLimit.IsEnableUsbRead
                        .IsEnableWebBrowser = source.PublicUserSetting.FunctionLimit.IsEnableWebBrowser
                        ' Print permission works as follows. A false IsEnablePrint gives Off. If
                        ' it is true, allowed color printing gives All; otherwise allowed
                        ' black-and-white printing gives BlackOnly. If print is enabled but
                        ' neither ColorPrint.IsPrint nor BwPrint.IsPrint is true, no branch
                        ' assigns, so EnablePrint2 keeps the value dest already had. Example:
                        ' enabled, color False and black-and-white True give BlackOnly.
                        If (source.PublicUserSetting.FunctionLimit.IsEnablePrint) Then
                            If (source.PublicUserSetting.ColorPrint.IsPrint) Then
                                .EnablePrint2 = "All"
                            ElseIf (source.PublicUserSetting.BwPrint.IsPrint) Then
                                .EnablePrint2 = "BlackOnly"
                            End If
                        Else
                            .EnablePrint2 = "Off"
                        End If
                        ' Print-send follows the same rule as printing, also keyed on the color
                        ' and black-and-white print flags, and has the same case in which nothing
                        ' is assigned.
                        If (source.PublicUserSetting.FunctionLimit.IsEnablePrintSend) Then
                            If (source.PublicUserSetting.ColorPrint.IsPrint) Then
                                .EnablePrintSend2 = "All"
                            ElseIf (source.PublicUserSetting.BwPrint.IsPrint) Then
                                .EnablePrintSend2 = "BlackOnly"
                            End If
                        Else
                            .EnablePrintSend2 = "Off"
                        End If
                        ' Scan keys on ColorSend.IsSend instead. Enabled with color sending gives
                        ' All and enabled without it gives BlackOnly, so an enabled scan always
                        ' receives a value.
                        If (source.PublicUserSetting.FunctionLimit.IsEnableScan) Then
                            If (source.PublicUserSetting.ColorSend.IsSend) Then
                                .EnableScan2 = "All"
                            Else
                                .EnableScan2 = "BlackOnly"
                            End If
                        Else
                            .EnableScan2 = "Off"
                        End If
                        ' Copy reuses the print rule: color printing gives All, black-and-white
                        ' printing gives BlackOnly, and neither leaves EnableCopy2 unchanged.
                        If (source.PublicUserSetting.FunctionLimit.IsEnableCopy) Then
                            If (source.PublicUserSetting.ColorPrint.IsPrint) Then
                                .EnableCopy2 = "All"
                            ElseIf (source.PublicUserSetting.BwPrint.IsPrint) Then
                                .EnableCopy2 = "BlackOnly"
                            End If
                        Else
                            .EnableCopy2 = "Off"
                        End If
                        ' Fax send uses the scan rule, keyed on ColorSend.IsSend; disabled gives
                        ' Off.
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
        ''' CActiveDirectoryDomainInfo クラスを変換します
        ''' </summary>
        ''' <param name="source"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertList(ByVal source As DataObjectV515s.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectV70.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

            ' Each call returns a new V70 entry holding the source's index, entry value and domain
            ' name, so the list built in ConvertItem shares no entry objects with the source.
            Dim results As New DataObjectV70.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

            With results
                .Index = source.Index
                .Entry = source.Entry
                .ActiveDirectoryDomain = source.ActiveDirectoryDomain
            End With

            Return results

        End Function

    End Class
End Namespace
