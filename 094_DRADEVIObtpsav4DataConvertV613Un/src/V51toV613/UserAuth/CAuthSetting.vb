' Converts V51 user-authentication settings into V613 settings. ConvertItem copies the common,
' authentication-mode, server, track and public-user sections value by value, calling ConvertList
' once for each Active Directory domain entry. It then derives the V613 string limits, such as
' EnableCopy2 and EnableScan2, from the V51 boolean flags. Server limits only ever become "All" or
' "Off", while public-user limits can also become "BlackOnly" by combining each function flag with
' the colour and black-and-white permissions. Every derived value is read from source and written
' to dest, so the order of the sections does not change the result.
Namespace V51toV613.UserAuth
Public Class CAuthSetting

    ''' <summary>
    ''' dest is ByRef: when it is Nothing, a new setting is created, handed back to the caller and
    ''' returned. source and every nested section it reads, including the domain list, must be
    ''' non-null. The nested sections of dest are written into, not created.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As DataObjectV51.Device.UserAuth.CAuthSetting, ByRef dest As DataObjectV613.Device.UserAuth.CAuthSetting) As DataObjectV613.Device.UserAuth.CAuthSetting
        Dim i As Integer = 0
        If dest Is Nothing Then
            dest = New DataObjectV613.Device.UserAuth.CAuthSetting
        End If
        With dest
            With .CommonMode
                .LimitAction = source.CommonMode.LimitAction
                .IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn
                .IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn
            End With
            ' AuthMode values copy straight across, and ServerSetting is nested inside AuthMode,
            ' so its fields are reached through it.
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
                    ' The domain list is always replaced by a new one, so entries already in dest
                    ' are dropped. The loop then adds one converted entry per source entry,
                    ' keeping the index order.
                    .ActiveDirectoryDomainInfoList = New DataObjectV613.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList
                    For i = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                        .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(i)))
                    Next
                    ' These are the server-side limits. The booleans are copied as they are, and
                    ' then each of copy, scan, print-send, fax-send and print gets a string limit
                    ' that is "All" when its flag is true and "Off" otherwise. With no colour data
                    ' in this section, "BlackOnly" never appears here.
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
                        'Conver function limit for monochrom device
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
            ' TrackMode and PublicUserSetting belong to dest itself, not to AuthMode, because the
            ' AuthMode block has already closed.
            With .TrackMode
                .TrackType = source.TrackMode.TrackType
            End With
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
                ' Print limits are copied without change. The colour and black-and-white IsPrint
                ' flags copied here also feed the derived public-user limits below.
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
                ' Public-user limits: the booleans are copied first, and the string limits after
                ' them are derived from these flags together with the colour and black-and-white
                ' permissions.
                With .FunctionLimit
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
                    'Conver function limit for monochrom device
                    If (source.PublicUserSetting.FunctionLimit.IsEnablePrint) Then
                        If (source.PublicUserSetting.ColorPrint.IsPrint) Then
                            .EnablePrint2 = "All"
                        ElseIf (source.PublicUserSetting.BwPrint.IsPrint) Then
                            .EnablePrint2 = "BlackOnly"
                        End If
                    Else
                        .EnablePrint2 = "Off"
                    End If
                    If (source.PublicUserSetting.FunctionLimit.IsEnablePrintSend) Then
                        If (source.PublicUserSetting.ColorPrint.IsPrint) Then
                            .EnablePrintSend2 = "All"
                        ElseIf (source.PublicUserSetting.BwPrint.IsPrint) Then
                            .EnablePrintSend2 = "BlackOnly"
                        End If
                    Else
                        .EnablePrintSend2 = "Off"
                    End If
                    ' Scan and fax send use ColorSend.IsSend instead and have no unassigned case.
                    ' If the function is on with colour sending, the limit is "All"; on without
                    ' colour sending gives "BlackOnly"; off gives "Off".
                    If (source.PublicUserSetting.FunctionLimit.IsEnableScan) Then
                        If (source.PublicUserSetting.ColorSend.IsSend) Then
                            .EnableScan2 = "All"
                        Else
                            .EnableScan2 = "BlackOnly"
                        End If
                    Else
                        .EnableScan2 = "Off"
                    End If
                    If (source.PublicUserSetting.FunctionLimit.IsEnableCopy) Then
                        If (source.PublicUserSetting.ColorPrint.IsPrint) Then
                            .EnableCopy2 = "All"
                        ElseIf (source.PublicUserSetting.BwPrint.IsPrint) Then
                            .EnableCopy2 = "BlackOnly"
                        End If
                    Else
                        .EnableCopy2 = "Off"
                    End If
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
    ''' Converts a single entry rather than a list: it builds a new V613 domain entry that copies
    ''' the index, entry and domain of one V51 entry. source must not be Nothing.
    ''' </summary>
    Public Shared Function ConvertList(ByVal source As DataObjectV51.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectV613.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
        Return New DataObjectV613.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo With _
        {.Index = source.Index, .Entry = source.Entry, .ActiveDirectoryDomain = source.ActiveDirectoryDomain}
    End Function

End Class
End Namespace
