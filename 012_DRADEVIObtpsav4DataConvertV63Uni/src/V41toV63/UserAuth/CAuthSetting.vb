' Converts V41 user authentication settings into the V63 model. ConvertItem walks the setting tree
' in order, copying values unchanged: common mode, auth mode with its server setting and function
' limits, track mode, then the public user. ConvertList turns one Active Directory domain entry
' into its V63 form for the domain list. V63 has string-valued permission fields ending in 2,
' which ConvertItem derives from V41 booleans. Server limits map to "All" or "Off", while public
' user limits can also yield "BlackOnly" from the color and monochrome settings.
Imports DRADEVIO.bt.psa.v4.DataObjectV63.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth

Namespace V41toV63.UserAuth

    Public Class CAuthSetting

        ''' <summary>
        ''' CAuthSetting（Device..User.CAuthSetting）V41 to V63
        ''' </summary>
        ''' <param name="source">
        ''' CAuthSetting Source参照型
        ''' </param>
        ''' <param name="dest">CAuthSetting Destination参照型</param>
        ''' <returns>CAuthSetting Destination参照型</returns>
        Public Overloads Shared Function ConvertItem(ByVal source As DataObjectV41.Device.UserAuth.CAuthSetting, _
                                                     ByRef dest As DataObjectV63.Device.UserAuth.CAuthSetting _
                                                     ) As DataObjectV63.Device.UserAuth.CAuthSetting
            ' Loop index for copying the Active Directory domain list.
            Dim serCount As Integer = 0
            ' dest is ByRef, so a setting created here also reaches the caller's variable. The
            ' device converter passes Nothing and uses the return value.
            If dest Is Nothing Then
                dest = New DataObjectV63.Device.UserAuth.CAuthSetting()
            End If

            ' Every nested part of source is read without a null check: CommonMode, AuthMode,
            ' ServerSetting, FunctionLimit, TrackMode, and PublicUserSetting with its print and
            ' send parts. The matching dest parts are written through With rather than created.
            ' All of them must therefore be non-null.
            With dest
                With .CommonMode
                    .LimitAction = source.CommonMode.LimitAction
                    .IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn
                    .IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn

                End With

                ' Auth type, list, assigned-user, public-user and box-admin values are copied as
                ' they are before the server setting is handled.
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
                        ' A new list is assigned before the loop, so entries from a reused dest
                        ' are dropped instead of duplicated. The V41 list is read directly and
                        ' must not be Nothing.
                        .ActiveDirectoryDomainInfoList = New DataObjectV63.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList

                        ' Each entry is converted by ConvertList and appended in source order, so
                        ' index n in V41 stays index n in V63.
                        For serCount = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                            .ActiveDirectoryDomainInfoList.Add( _
                            UserAuth.CAuthSetting.ConvertList( _
                            source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(serCount)))
                        Next
                        'M-FI印刷設定と利用者制限の連動
                        With .FunctionLimit
                            'V36
                            .IsEnablePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint
                            .IsEnableScan = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan
                            .IsEnablePrintSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend
                            .IsEnableCopy = source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy
                            .IsEnableFaxSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend
                            .IsEnableBox = source.AuthMode.ServerSetting.FunctionLimit.IsEnableBox
                            .IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb
                            .IsEnableAddressManualInput = source.AuthMode.ServerSetting.FunctionLimit.IsEnableAddressManualInput

                            '★追加 Function Limit V41
                            .IsEnableAuthDevice = source.AuthMode.ServerSetting.FunctionLimit.IsEnableAuthDevice
                            .IsEnableMobilePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnableMobilePrint
                            .IsEnableUsbRead = source.AuthMode.ServerSetting.FunctionLimit.IsEnableUsbRead
                            .IsEnableWebBrowser = source.AuthMode.ServerSetting.FunctionLimit.IsEnableWebBrowser
                            'V41 
                            If (source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = True) Then
                                .EnableCopy2 = "All"
                            Else
                                .EnableCopy2 = "Off"
                            End If

                            If (source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = True) Then
                                .EnableScan2 = "All"
                            Else
                                .EnableScan2 = "Off"
                            End If

                            If (source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = True) Then
                                .EnablePrintSend2 = "All"
                            Else
                                .EnablePrintSend2 = "Off"
                            End If

                            If (source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = True) Then
                                .EnableFaxSend2 = "All"
                            Else
                                .EnableFaxSend2 = "Off"
                            End If

                            If (source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = True) Then
                                .EnablePrint2 = "All"
                            Else
                                .EnablePrint2 = "Off"
                            End If

                        End With

                    End With
                End With

                ' Only the track type is carried over from track mode.
                With .TrackMode
                    .TrackType = source.TrackMode.TrackType

                End With

                ' The public user's identity, password and track assignment are copied unchanged.
                ' Password goes over as the V41 value, with OverWritePassword kept beside it.
                With .PublicUserSetting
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

                    ' The boolean limits are copied first, so the V63 public user holds both the
                    ' V41-style flags and the string fields derived from them below.
                    With .FunctionLimit
                        .IsEnablePrint = source.PublicUserSetting.FunctionLimit.IsEnablePrint
                        .IsEnableScan = source.PublicUserSetting.FunctionLimit.IsEnableScan
                        .IsEnablePrintSend = source.PublicUserSetting.FunctionLimit.IsEnablePrintSend
                        .IsEnableCopy = source.PublicUserSetting.FunctionLimit.IsEnableCopy
                        .IsEnableFaxSend = source.PublicUserSetting.FunctionLimit.IsEnableFaxSend
                        .IsEnableBox = source.PublicUserSetting.FunctionLimit.IsEnableBox
                        .IsEnableAddressManualInput = source.PublicUserSetting.FunctionLimit.IsEnableAddressManualInput
                        .IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb
                        '★追加 Function Limit V41
                        .IsEnableAuthDevice = source.PublicUserSetting.FunctionLimit.IsEnableAuthDevice
                        .IsEnableMobilePrint = source.PublicUserSetting.FunctionLimit.IsEnableMobilePrint
                        .IsEnableUsbRead = source.PublicUserSetting.FunctionLimit.IsEnableUsbRead
                        .IsEnableWebBrowser = source.PublicUserSetting.FunctionLimit.IsEnableWebBrowser
                        ' Print, print-send and copy use a three-way choice. The field is "Off"
                        ' when the function is disabled; otherwise it is "All" if color printing
                        ' is allowed, or "BlackOnly" if monochrome printing is. For example,
                        ' IsEnablePrint True, ColorPrint.IsPrint False and BwPrint.IsPrint True
                        ' give "BlackOnly". If the function is enabled but neither print flag is
                        ' True, EnablePrint2 keeps whatever value dest already had.
                        If (source.PublicUserSetting.FunctionLimit.IsEnablePrint = True) Then
                            If (source.PublicUserSetting.ColorPrint.IsPrint = True) Then
                                .EnablePrint2 = "All"
                            ElseIf (source.PublicUserSetting.BwPrint.IsPrint = True) Then
                                .EnablePrint2 = "BlackOnly"
                            End If
                        Else
                            .EnablePrint2 = "Off"
                        End If

                        ' Same rule as print, using the same ColorPrint and BwPrint flags; with
                        ' both flags off, the field is left as it was.
                        If (source.PublicUserSetting.FunctionLimit.IsEnablePrintSend = True) Then
                            If (source.PublicUserSetting.ColorPrint.IsPrint = True) Then
                                .EnablePrintSend2 = "All"
                            ElseIf (source.PublicUserSetting.BwPrint.IsPrint = True) Then
                                .EnablePrintSend2 = "BlackOnly"
                            End If
                        Else
                            .EnablePrintSend2 = "Off"
                        End If

                        ' Scan looks only at ColorSend.IsSend and has no monochrome check, so an
                        ' enabled function always gets "All" or "BlackOnly". For example,
                        ' IsEnableScan True with IsSend False gives "BlackOnly".
                        If (source.PublicUserSetting.FunctionLimit.IsEnableScan = True) Then
                            If (source.PublicUserSetting.ColorSend.IsSend = True) Then
                                .EnableScan2 = "All"
                            Else
                                .EnableScan2 = "BlackOnly"
                            End If
                        Else
                            .EnableScan2 = "Off"
                        End If

                        ' Copy follows the print rule and uses the print flags rather than the
                        ' send flags.
                        If (source.PublicUserSetting.FunctionLimit.IsEnableCopy = True) Then
                            If (source.PublicUserSetting.ColorPrint.IsPrint = True) Then
                                .EnableCopy2 = "All"
                            ElseIf (source.PublicUserSetting.BwPrint.IsPrint = True) Then
                                .EnableCopy2 = "BlackOnly"
                            End If
                        Else
                            .EnableCopy2 = "Off"
                        End If

                        ' Fax send follows the scan rule, so an enabled fax send is never left
                        ' unset.
                        If (source.PublicUserSetting.FunctionLimit.IsEnableFaxSend = True) Then
                            If (source.PublicUserSetting.ColorSend.IsSend = True) Then
                                .EnableFaxSend2 = "All"
                            Else
                                .EnableFaxSend2 = "BlackOnly"
                            End If
                        Else
                            .EnableFaxSend2 = "Off"
                        End If

                    End With

                    ' The flags tested above are read from source, not dest, so copying the
                    ' counters and print flags after deriving the strings does not change the
                    ' result.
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

            ' Returns the same object that dest now holds.
            Return dest
        End Function

        ''' <summary>CActiveDirectoryDomainInfo（Device.UserAuth.Parameter.CActiveDirectoryDomainInfo）V41 to V63</summary>
        ''' <param name="source">CActiveDirectoryDomainInfo 列挙,インスタンスメソッド</param>
        ''' <returns>CActiveDirectoryDomainInfo列挙</returns>
        Public Overloads Shared Function ConvertList(ByVal source As DataObjectV41.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectV63.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            ' Takes a single domain entry and returns a new V63 entry with its index, entry and
            ' domain copied. ConvertItem calls it once per list element, and source must be
            ' non-null.
            Dim objActiveDirectoryDomainInfo As New DataObjectV63.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo()
            With objActiveDirectoryDomainInfo
                .Index = source.Index
                .Entry = source.Entry
                .ActiveDirectoryDomain = source.ActiveDirectoryDomain
            End With
            Return objActiveDirectoryDomainInfo
        End Function

    End Class


End Namespace
