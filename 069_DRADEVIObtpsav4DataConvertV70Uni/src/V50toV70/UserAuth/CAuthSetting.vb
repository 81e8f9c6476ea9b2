' Converts V50 user authentication settings into V70 ones. ConvertItem walks the common, auth,
' track and public user sections and copies each value into the matching nested object of dest,
' using ConvertList to rebuild each Active Directory domain entry. Most values pass through
' unchanged. The exception is the public user's function limits, where the V70 print, print-send,
' copy, scan and fax settings ending in 2 are worked out from the V50 enable flags and colour
' flags. The nested objects of dest are filled in place and never created here, so dest must
' already own them.
Imports DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV70.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV70.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV70.Device.Common

Namespace V50toV70.UserAuth
Public Class CAuthSetting
    ''' <summary>
    ''' 変換処理
    ''' </summary>
    ''' <param name="source">変換元オブジェクト</param>
    ''' <param name="dest">変換先オブジェクト</param>
    ''' <returns>dest</returns>
    Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.CAuthSetting, _
                                       ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV70.Device.UserAuth.CAuthSetting) _
                                       As DRADEVIO.bt.psa.v4.DataObjectV70.Device.UserAuth.CAuthSetting

        Dim count As Integer = 0

        ' A Nothing dest is replaced with a new V70 CAuthSetting. Because dest is ByRef, the
        ' caller's variable is updated as well.
        If (dest Is Nothing) Then
            dest = New DRADEVIO.bt.psa.v4.DataObjectV70.Device.UserAuth.CAuthSetting
        End If

        With dest
            'Common mode 
            With .CommonMode
                ' Each section below writes through With into a child object of dest, so an
                ' existing child is updated rather than swapped. The matching child on source must
                ' also exist.
                .LimitAction = source.CommonMode.LimitAction
                .IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn
                .IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn
            End With
            'Auth mode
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
                    ' The domain list is replaced with a new one rather than added to, so any
                    ' entries already on dest are dropped. Each source entry becomes a new V70
                    ' entry in the same position; for example, source entries 0 and 1 become list
                    ' entries 0 and 1.
                    .ActiveDirectoryDomainInfoList = New DRADEVIO.bt.psa.v4.DataObjectV70.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList
                    For count = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1 Step 1
                        .ActiveDirectoryDomainInfoList.Add(CAuthSetting.ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(count)))
                    Next
                    With .FunctionLimit
                        ' The server-side limits, including the settings ending in 2 and the file
                        ' upload and download settings, are copied as they are. Nothing is worked
                        ' out here, unlike the public user limits further down.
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
            'Track mode
            .TrackMode.TrackType = source.TrackMode.TrackType
            'Public user setting
            With .PublicUserSetting
                ' The public user's identity, password and track fields are copied unchanged, and
                ' the limit objects below are filled in place.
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

                'Public user setting Total print
                With .TotalPrint
                    .Limit = source.PublicUserSetting.TotalPrint.Limit
                    .IsLimitOn = source.PublicUserSetting.TotalPrint.IsLimitOn
                End With
                'Public user setting BW print
                With .BwPrint
                    .IsLimitOn = source.PublicUserSetting.BwPrint.IsLimitOn
                    .IsPrint = source.PublicUserSetting.BwPrint.IsPrint
                    .Limit = source.PublicUserSetting.BwPrint.Limit
                End With
                'Public user setting Color print
                With .ColorPrint
                    .IsLimitOn = source.PublicUserSetting.ColorPrint.IsLimitOn
                    .IsPrint = source.PublicUserSetting.ColorPrint.IsPrint
                    .Limit = source.PublicUserSetting.ColorPrint.Limit
                End With
                'Public user setting Color send
                With .ColorSend
                    .IsSend = source.PublicUserSetting.ColorSend.IsSend
                End With
                'Public user setting Function limit
                With .FunctionLimit
                    ' The plain enable flags are copied first. The settings ending in 2 below are
                    ' then worked out from source values only, never from the dest values just
                    ' written, so the order of these two steps does not change the result.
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
                    .IsEnableFileUpload = source.PublicUserSetting.FunctionLimit.IsEnableFileUpload
                    .IsEnableFileDownload = source.PublicUserSetting.FunctionLimit.IsEnableFileDownload

                    ' For print, disabled gives "Off". Enabled gives "All" when colour printing is
                    ' allowed, or else "BlackOnly" when black-and-white printing is allowed. If
                    ' print is enabled but neither print flag is set, EnablePrint2 is not assigned
                    ' and keeps its current value on dest. Example: IsEnablePrint True,
                    ' ColorPrint.IsPrint False and BwPrint.IsPrint True give "BlackOnly".
                    If (source.PublicUserSetting.FunctionLimit.IsEnablePrint = True) Then
                        If (source.PublicUserSetting.ColorPrint.IsPrint = True) Then
                            .EnablePrint2 = "All"
                        ElseIf (source.PublicUserSetting.BwPrint.IsPrint = True) Then
                            .EnablePrint2 = "BlackOnly"
                        End If
                    Else
                        .EnablePrint2 = "Off"
                    End If

                    ' Print-send follows the same rule as print. It is keyed on IsEnablePrintSend
                    ' but still reads the colour and black-and-white print flags, so with neither
                    ' flag set EnablePrintSend2 is left unchanged.
                    If (source.PublicUserSetting.FunctionLimit.IsEnablePrintSend = True) Then
                        If (source.PublicUserSetting.ColorPrint.IsPrint = True) Then
                            .EnablePrintSend2 = "All"
                        ElseIf (source.PublicUserSetting.BwPrint.IsPrint = True) Then
                            .EnablePrintSend2 = "BlackOnly"
                        End If
                    Else
                        .EnablePrintSend2 = "Off"
                    End If

                    ' Scan reads the colour send flag instead and always assigns a value. Enabled
                    ' with ColorSend.IsSend True gives "All", enabled with it False gives
                    ' "BlackOnly", and disabled gives "Off".
                    If (source.PublicUserSetting.FunctionLimit.IsEnableScan = True) Then
                        If (source.PublicUserSetting.ColorSend.IsSend = True) Then
                            .EnableScan2 = "All"
                        Else
                            .EnableScan2 = "BlackOnly"
                        End If
                    Else
                        .EnableScan2 = "Off"
                    End If

                    ' Copy uses the print rule again, so an enabled copy with neither print flag
                    ' set leaves EnableCopy2 unchanged.
                    If (source.PublicUserSetting.FunctionLimit.IsEnableCopy = True) Then
                        If (source.PublicUserSetting.ColorPrint.IsPrint = True) Then
                            .EnableCopy2 = "All"
                        ElseIf (source.PublicUserSetting.BwPrint.IsPrint = True) Then
                            .EnableCopy2 = "BlackOnly"
                        End If
                    Else
                        .EnableCopy2 = "Off"
                    End If

                    ' Fax send mirrors scan: it depends on ColorSend.IsSend and is always
                    ' assigned, for example "BlackOnly" when fax is enabled but colour send is
                    ' off.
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
            End With

        End With

        Return dest

    End Function


    ''' <summary>
    ''' Converts a single V50 domain entry into a new V70 one by copying Index, Entry and the domain
    ''' name. ConvertItem calls it once for each element of the source list.
    ''' </summary>
    Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) _
        As DRADEVIO.bt.psa.v4.DataObjectV70.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

        Return New DRADEVIO.bt.psa.v4.DataObjectV70.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo With {.Index = source.Index, _
                                                                                                              .Entry = source.Entry, _
                                                                                                              .ActiveDirectoryDomain = source.ActiveDirectoryDomain _
                                                                                                              }
    End Function


End Class
End Namespace
