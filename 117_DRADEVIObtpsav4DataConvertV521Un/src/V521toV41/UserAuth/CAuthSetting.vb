' Converts user authentication settings from the V521 model to the V41 model. ConvertItem copies
' the common mode, the authentication mode with its server settings, the tracking mode and the
' public user settings. Along the way it rewrites values that the V41 side handles differently:
' combined authentication types are narrowed, a "FaxOnly" manual address input becomes "Off", and
' the V521 string-valued function limits are folded back into the V41 boolean switches and the
' colour print and send flags. ConvertList converts one Active Directory domain entry and is
' called once per entry while the domain list is rebuilt. The caller supplies IsNeedTrack to
' resolve a user-selected tracking mode.
Namespace V521toV41.UserAuth

Public Class CAuthSetting

#Region "変換処理"

    ''' --------------------------------------------------
    ''' <summary>
    ''' CAuthSetting型 → 変換型
    ''' </summary>
    ''' <param name="source">変換元</param>
    ''' <param name="dest">変換先</param>
    ''' --------------------------------------------------
    Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV521.Device.UserAuth.CAuthSetting, _
                                       ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth.CAuthSetting, _
                                       ByVal IsNeedTrack As Boolean) As DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth.CAuthSetting
        ' Loop counter for rebuilding the Active Directory domain list below.
        Dim i As Integer = 0
        '変換先がNothingならインスタンス生成
        If dest Is Nothing Then
            ' dest is ByRef, so an instance created here for a Nothing argument is also seen by
            ' the caller; otherwise the existing object is updated in place and members not
            ' written below keep their values.
            dest = New DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth.CAuthSetting
        End If
        ' source and its nested CommonMode, AuthMode, ServerSetting, FunctionLimit, TrackMode and
        ' PublicUserSetting objects are read without Nothing checks, so each must be present.
        With dest

            '追加
            'CommonMode
            With .CommonMode
                .LimitAction = source.CommonMode.LimitAction
                .IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn
                .IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn
            End With

            'AuthMode
            With .AuthMode
                ' Combined modes are narrowed to a single type: "DeviceAndServer" takes the
                ' source's DefaultAuthType, "DeviceAndExtServer" always becomes "Device", and any
                ' other value is copied unchanged. For example, AuthType "DeviceAndServer" with
                ' DefaultAuthType "Device" yields "Device".
                If source.AuthMode.AuthType = "DeviceAndServer" Then
                    .AuthType = source.AuthMode.DefaultAuthType
                ElseIf source.AuthMode.AuthType = "DeviceAndExtServer" Then
                    .AuthType = "Device"
                Else
                    .AuthType = source.AuthMode.AuthType
                End If
                .IsListOn = source.AuthMode.IsListOn
                .AssignedAuthUser = source.AuthMode.AssignedAuthUser
                .IsPublicUser = source.AuthMode.IsPublicUser
                .IsBoxAdmin = source.AuthMode.IsBoxAdmin
                'ServerSetting
                With .ServerSetting
                    ' ServerSetting is written into the sub-object dest already holds; of its
                    ' members, only the domain list is swapped for a new object.
                    .ServerType = source.AuthMode.ServerSetting.ServerType
                    .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
                    .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
                    .NdsTree = source.AuthMode.ServerSetting.NdsTree
                    .NdsContext = source.AuthMode.ServerSetting.NdsContext
                    .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword
                    .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
                    ' The list is replaced, not appended to, so entries already in dest are
                    ' dropped and the result holds one converted entry per source entry, in the
                    ' same order.
                    .ActiveDirectoryDomainInfoList = New DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList
                    For i = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                        .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(i)))
                    Next
                    'FunctionLimit
                    With .FunctionLimit
                        .IsEnablePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint
                        .IsEnableScan = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan
                        .IsEnablePrintSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend
                        .IsEnableCopy = source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy
                        .IsEnableFaxSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend
                        .IsEnableBox = source.AuthMode.ServerSetting.FunctionLimit.IsEnableBox
                        .IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb
                        ' Only "FaxOnly" is rewritten, to "Off"; every other value passes through
                        ' unchanged.
                        If source.AuthMode.ServerSetting.FunctionLimit.EnableAddressManualInput = "FaxOnly" Then
                            .EnableAddressManualInput = "Off"
                        Else
                            .EnableAddressManualInput = source.AuthMode.ServerSetting.FunctionLimit.EnableAddressManualInput
                        End If
                        .IsEnableAuthDevice = source.AuthMode.ServerSetting.FunctionLimit.IsEnableAuthDevice
                        .IsEnableMobilePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnableMobilePrint
                        .IsEnableUsbRead = source.AuthMode.ServerSetting.FunctionLimit.IsEnableUsbRead
                        .IsEnableWebBrowser = source.AuthMode.ServerSetting.FunctionLimit.IsEnableWebBrowser
                        ' The Enable*2 strings take precedence over the boolean copies made just
                        ' above for print, print send, copy, scan and fax send, which is why these
                        ' assignments come after them. Any value other than "Off", such as
                        ' "BlackOnly" or "All", yields True. Because the With target is now
                        ' source, dest is named in full. Box, USB, authentication device, mobile
                        ' print and web browser keep their copied booleans.
                        With source.AuthMode.ServerSetting.FunctionLimit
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
            End With

            '変更処理（追加+変更）
            'TrackMode
            With .TrackMode
                ' The source TrackType is copied first, and then only the value "UserSelect" is
                ' resolved: IsNeedTrack True gives "OnWithUserAuthentication" and False gives
                ' "None". Any other value passes through.
                .TrackType = source.TrackMode.TrackType
                'TrackType が UserSelect で帰ってきた時の処理
                If .TrackType = "UserSelect" Then
                    If IsNeedTrack Then
                        .TrackType = "OnWithUserAuthentication"
                    Else
                        .TrackType = "None"
                    End If
                End If
            End With

            '更新
            'PublicUserSetting
            With .PublicUserSetting
                ' Fields are copied as is, including Password and OverWritePassword; some of the
                ' print and send flags copied below are overwritten at the end of this block.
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
                'TotalPrint
                With .TotalPrint
                    .Limit = source.PublicUserSetting.TotalPrint.Limit
                    .IsLimitOn = source.PublicUserSetting.TotalPrint.IsLimitOn
                End With
                'BWPrint
                With .BwPrint
                    .IsLimitOn = source.PublicUserSetting.BwPrint.IsLimitOn
                    ' The IsPrint value copied here, and the one for ColorPrint, is replaced later
                    ' by a value derived from the Enable*2 strings.
                    .IsPrint = source.PublicUserSetting.BwPrint.IsPrint
                    .Limit = source.PublicUserSetting.BwPrint.Limit
                End With
                'ColorPrint
                With .ColorPrint
                    .IsLimitOn = source.PublicUserSetting.ColorPrint.IsLimitOn
                    .IsPrint = source.PublicUserSetting.ColorPrint.IsPrint
                    .Limit = source.PublicUserSetting.ColorPrint.Limit
                End With
                'ColorSend
                With .ColorSend
                    ' Also overwritten below from EnableScan2 and EnableFaxSend2.
                    .IsSend = source.PublicUserSetting.ColorSend.IsSend
                End With
                'FunctionLimit
                With .FunctionLimit
                    .IsEnablePrint = source.PublicUserSetting.FunctionLimit.IsEnablePrint
                    .IsEnableScan = source.PublicUserSetting.FunctionLimit.IsEnableScan
                    .IsEnablePrintSend = source.PublicUserSetting.FunctionLimit.IsEnablePrintSend
                    .IsEnableCopy = source.PublicUserSetting.FunctionLimit.IsEnableCopy
                    .IsEnableFaxSend = source.PublicUserSetting.FunctionLimit.IsEnableFaxSend
                    .IsEnableBox = source.PublicUserSetting.FunctionLimit.IsEnableBox
                    ' Same "FaxOnly" to "Off" rewrite as for the server FunctionLimit.
                    If source.PublicUserSetting.FunctionLimit.EnableAddressManualInput = "FaxOnly" Then
                        .EnableAddressManualInput = "Off"
                    Else
                        .EnableAddressManualInput = source.PublicUserSetting.FunctionLimit.EnableAddressManualInput
                    End If
                    .IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb
                    .IsEnableAuthDevice = source.PublicUserSetting.FunctionLimit.IsEnableAuthDevice
                    .IsEnableMobilePrint = source.PublicUserSetting.FunctionLimit.IsEnableMobilePrint
                    .IsEnableUsbRead = source.PublicUserSetting.FunctionLimit.IsEnableUsbRead
                    .IsEnableWebBrowser = source.PublicUserSetting.FunctionLimit.IsEnableWebBrowser
                    With source.PublicUserSetting.FunctionLimit
                        ' As for the server limits, each Enable*2 string overrides the boolean
                        ' copied above, and only "Off" gives False.
                        If .EnablePrint2 = "Off" Then
                            dest.PublicUserSetting.FunctionLimit.IsEnablePrint = False
                        Else
                            dest.PublicUserSetting.FunctionLimit.IsEnablePrint = True
                        End If
                        If .EnablePrintSend2 = "Off" Then
                            dest.PublicUserSetting.FunctionLimit.IsEnablePrintSend = False
                        Else
                            dest.PublicUserSetting.FunctionLimit.IsEnablePrintSend = True
                        End If
                        If .EnableCopy2 = "Off" Then
                            dest.PublicUserSetting.FunctionLimit.IsEnableCopy = False
                        Else
                            dest.PublicUserSetting.FunctionLimit.IsEnableCopy = True
                        End If
                        If .EnableScan2 = "Off" Then
                            dest.PublicUserSetting.FunctionLimit.IsEnableScan = False
                        Else
                            dest.PublicUserSetting.FunctionLimit.IsEnableScan = True
                        End If
                        If .EnableFaxSend2 = "Off" Then
                            dest.PublicUserSetting.FunctionLimit.IsEnableFaxSend = False
                        Else
                            dest.PublicUserSetting.FunctionLimit.IsEnableFaxSend = True
                        End If
                        'カラーコピー、白黒コピーの設定
                        If .EnablePrint2 = "All" _
                        OrElse .EnablePrintSend2 = "All" _
                        OrElse .EnableCopy2 = "All" Then
                            ' An "All" on print, print send or copy grants both colour and
                            ' black-and-white printing. It is tested before "BlackOnly", so it
                            ' wins: EnablePrint2 "BlackOnly" with EnableCopy2 "All" gives both
                            ' True.
                            dest.PublicUserSetting.ColorPrint.IsPrint = True
                            dest.PublicUserSetting.BwPrint.IsPrint = True
                        ElseIf .EnablePrint2 = "BlackOnly" _
                        OrElse .EnablePrintSend2 = "BlackOnly" _
                        OrElse .EnableCopy2 = "BlackOnly" Then
                            ' A "BlackOnly" on any of the three, with no "All", allows
                            ' black-and-white only. For example, EnablePrint2 "Off" with
                            ' EnablePrintSend2 "BlackOnly" gives ColorPrint False and BwPrint
                            ' True.
                            dest.PublicUserSetting.ColorPrint.IsPrint = False
                            dest.PublicUserSetting.BwPrint.IsPrint = True
                        Else
                            ' Reached when none of the three strings is "All" or "BlackOnly", for
                            ' instance when all are "Off"; both print flags become False.
                            dest.PublicUserSetting.ColorPrint.IsPrint = False
                            dest.PublicUserSetting.BwPrint.IsPrint = False
                        End If
                        ' IsSend ends False only when scan and fax send are each "Off" or "BlackOnly".
                        ' Scan "Off" with fax send "All" still gives True.
                        If (.EnableScan2 = "Off" OrElse .EnableScan2 = "BlackOnly") AndAlso (.EnableFaxSend2 = "Off" OrElse .EnableFaxSend2 = "BlackOnly") Then
                            dest.PublicUserSetting.ColorSend.IsSend = False
                        Else
                            dest.PublicUserSetting.ColorSend.IsSend = True
                        End If
                    End With
                End With
            End With

        End With
        Return dest
    End Function

    ''' --------------------------------------------------
    ''' <summary>
    ''' CActiveDirectoryDomainInfo型 → 変換型
    ''' </summary>
    ''' <param name="source">変換元</param>
    ''' --------------------------------------------------
    Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV521.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
        ' A new V41 entry is built on each call, copying only Index, Entry and
        ' ActiveDirectoryDomain; source must not be Nothing, since its members are read directly.
        Dim destItem As New DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

        With destItem
            .Index = source.Index
            .Entry = source.Entry
            .ActiveDirectoryDomain = source.ActiveDirectoryDomain
        End With

        Return destItem
    End Function

#End Region

End Class
End Namespace
