' Converts user authentication settings from V53 to V51 objects, mostly by copying fields, with a
' few value rewrites. ConvertItem fills a given or new V51 setting in this order: common mode,
' authentication mode with its server settings, tracking mode, then public user settings.
' ConvertList converts one Active Directory domain entry for the server-setting loop. The public
' user section first copies the V53 booleans. It then overwrites several of them, along with the
' print and send permissions, from the V53 string-valued limits, so that later block decides the
' final values.
Imports V51 = DRADEVIO.bt.psa.v4.DataObjectV51
Imports V53 = DRADEVIO.bt.psa.v4.DataObjectV53

Namespace V53toV51.UserAuth
Public Class CAuthSetting

    ''' <summary>
    ''' IsNeedTrack matters only when the source track type is "UserSelect". A Nothing dest is
    ''' replaced by a new object, which the caller sees through ByRef. Every nested source part is
    ''' dereferenced without checks, and each nested destination part is written in place, so none
    ''' may be Nothing.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As V53.Device.UserAuth.CAuthSetting, ByRef dest As V51.Device.UserAuth.CAuthSetting, ByVal IsNeedTrack As Boolean) As V51.Device.UserAuth.CAuthSetting
        Dim iIndex As Integer = 0
        If dest Is Nothing Then
            dest = New V51.Device.UserAuth.CAuthSetting
        End If
        With dest
            With .CommonMode
                .LimitAction = source.CommonMode.LimitAction
                .IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn
                .IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn
            End With
            With .AuthMode
                ' The first and last branches both copy the type unchanged; the only rewrite is
                ' "DeviceAndExtServer" to "Device". For example, "DeviceAndServer" stays as it is,
                ' while "DeviceAndExtServer" arrives in V51 as "Device".
                If source.AuthMode.AuthType = "DeviceAndServer" Then
                    .AuthType = source.AuthMode.AuthType
                ElseIf source.AuthMode.AuthType = "DeviceAndExtServer" Then
                    .AuthType = "Device"
                Else
                    .AuthType = source.AuthMode.AuthType
                End If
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
                    ' The domain list is always rebuilt, so entries already in dest are dropped.
                    ' An empty source list yields an empty V51 list, and source order is kept.
                    .ActiveDirectoryDomainInfoList = New V51.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList
                    For iIndex = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                        .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(iIndex)))
                    Next
                    ' The server-side function limits are copied one to one, with no
                    ' string-to-boolean conversion, unlike the public user limits below.
                    With .FunctionLimit
                        '20123017 ADD START 
                        .EnablePrint = source.AuthMode.ServerSetting.FunctionLimit.EnablePrint
                        .EnableScan = source.AuthMode.ServerSetting.FunctionLimit.EnableScan
                        .EnablePrintSend = source.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend
                        .EnableCopy = source.AuthMode.ServerSetting.FunctionLimit.EnableCopy
                        .EnableFaxSend = source.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend
                        .IsEnableBox = source.AuthMode.ServerSetting.FunctionLimit.IsEnableBox
                        .IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb
                        .EnableAddressManualInput = source.AuthMode.ServerSetting.FunctionLimit.EnableAddressManualInput
                        .IsEnableAuthDevice = source.AuthMode.ServerSetting.FunctionLimit.IsEnableAuthDevice
                        .IsEnableMobilePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnableMobilePrint
                        .IsEnableUsbRead = source.AuthMode.ServerSetting.FunctionLimit.IsEnableUsbRead
                        .IsEnableWebBrowser = source.AuthMode.ServerSetting.FunctionLimit.IsEnableWebBrowser
                        '20123017 ADD END 
                    End With
                End With
            End With
            With .TrackMode
                .TrackType = source.TrackMode.TrackType
                ' The test reads the value just copied into dest, so only "UserSelect" is
                ' rewritten and every other track type passes through unchanged.
                If .TrackType = "UserSelect" Then
                    If IsNeedTrack Then
                        .TrackType = "OnWithUserAuthentication"
                    Else
                        .TrackType = "None"
                    End If
                End If
            End With
            With .PublicUserSetting
                .AuthNo = source.PublicUserSetting.AuthNo
                .UserType = source.PublicUserSetting.UserType
                .Address = source.PublicUserSetting.Address
                .UserName = source.PublicUserSetting.UserName
                .OverWritePassword = source.PublicUserSetting.OverWritePassword
                ' The public user password is carried over exactly as the source holds it.
                .Password = source.PublicUserSetting.Password
                .TargetTrackType = source.PublicUserSetting.TargetTrackType
                .TrackID = source.PublicUserSetting.TrackID
                .TrackName = source.PublicUserSetting.TrackName
                .IconID = source.PublicUserSetting.IconID
                ' The BwPrint, ColorPrint and ColorSend flags copied here are provisional. The
                ' function-limit block further down overwrites BwPrint.IsPrint, ColorPrint.IsPrint
                ' and ColorSend.IsSend, while the limits and IsLimitOn values survive.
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
                '20123017 ADD START 
                With .FunctionLimit
                    ' Of these boolean copies, Print, Scan, PrintSend, Copy and FaxSend are
                    ' overwritten just below from the string fields ending in 2. The other seven
                    ' keep the copied source values.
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
                    '20123017 ADD END 
                    With source.PublicUserSetting.FunctionLimit
                        '20145612 ADD START
                        If .EnablePrint2 = "Off" Then
                            ' The enclosing With targets the source limits, so writes go through
                            ' the full dest path. Only "Off" disables a function. "All",
                            ' "BlackOnly", any other text and Nothing all enable it, since VB
                            ' treats a Nothing string as empty in this comparison.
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
                        'Contain All
                        If .EnablePrint2 = "All" OrElse .EnablePrintSend2 = "All" OrElse .EnableCopy2 = "All" Then
                            ' Any of print, print-send or copy set to "All" permits both colour
                            ' and black printing, and "All" wins over "BlackOnly": with
                            ' EnablePrint2 "BlackOnly" and EnableCopy2 "All", both flags end True.
                            dest.PublicUserSetting.ColorPrint.IsPrint = True
                            dest.PublicUserSetting.BwPrint.IsPrint = True
                        ' With no "All" present, any "BlackOnly" among the three allows black
                        ' printing only.
                        ElseIf .EnablePrint2 = "BlackOnly" OrElse .EnablePrintSend2 = "BlackOnly" OrElse .EnableCopy2 = "BlackOnly" Then
                            dest.PublicUserSetting.ColorPrint.IsPrint = False
                            dest.PublicUserSetting.BwPrint.IsPrint = True
                        Else
                            ' This branch is reached when none of the three is "All" or
                            ' "BlackOnly", for instance when all are "Off", so printing is
                            ' disallowed in both modes.
                            dest.PublicUserSetting.ColorPrint.IsPrint = False
                            dest.PublicUserSetting.BwPrint.IsPrint = False
                        End If
                        ' Colour sending is allowed when scan or fax send is anything but "Off";
                        ' only both being "Off" gives False.
                        If .EnableScan2 <> "Off" OrElse .EnableFaxSend2 <> "Off" Then
                            dest.PublicUserSetting.ColorSend.IsSend = True
                        Else
                            dest.PublicUserSetting.ColorSend.IsSend = False
                        End If
                        '20145612 ADD END

                    End With

                End With
            End With
        End With
        Return dest
    End Function

    ''' <summary>
    ''' Creates a fresh V51 domain entry on each call, copying Index, Entry and the domain name
    ''' unchanged; the caller adds it to the rebuilt list.
    ''' </summary>
    Public Shared Function ConvertList(ByVal source As V53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As V51.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
        Dim info As New V51.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
        With info
            .Index = source.Index
            .Entry = source.Entry
            .ActiveDirectoryDomain = source.ActiveDirectoryDomain
        End With
        Return info
    End Function

End Class
End Namespace
