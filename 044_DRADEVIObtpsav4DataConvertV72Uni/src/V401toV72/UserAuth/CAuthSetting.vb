' Converts a V401 user-authentication setting into its V72 form, copying the common mode,
' authentication mode with its server settings, track mode and public user setting field by field.
' ConvertItem fills a caller-supplied or new destination and delegates each Active Directory
' domain entry to ConvertList. Beyond plain copies, it derives the V72 string function limits
' ("All", "BlackOnly", "Off") from the V401 boolean flags. Server-side limits map only to All or
' Off, while public-user limits also consult the colour print and colour send permissions.
Option Explicit On

Imports DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.Parameter
Imports O401 = DRADEVIO.bt.psa.v4.DataObjectV401
Imports O72 = DRADEVIO.bt.psa.v4.DataObjectV72

Namespace V401toV72.UserAuth
Public Class CAuthSetting

    ''' <summary>
    ''' The source and every nested source object it reads must be non-Nothing, as none are checked.
    ''' The destination's nested objects (CommonMode, AuthMode, ServerSetting, FunctionLimit,
    ''' TrackMode, PublicUserSetting and its counters) are written into, not created, so they must
    ''' already exist on dest; only the domain list is replaced.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As O401.Device.UserAuth.CAuthSetting, ByRef dest As O72.Device.UserAuth.CAuthSetting) As O72.Device.UserAuth.CAuthSetting
        Dim index As Integer = 0

        ' dest is ByRef, so a caller passing a variable gets the new object back in it as well as
        ' through the return value.
        If dest Is Nothing Then dest = New O72.Device.UserAuth.CAuthSetting

        With dest

            With .CommonMode
                .LimitAction = source.CommonMode.LimitAction
                .IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn
                .IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn
            End With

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

                    ' The list is replaced with a new one rather than appended to, so running
                    ' ConvertItem again on the same dest does not duplicate entries; an empty
                    ' source list leaves it empty.
                    .ActiveDirectoryDomainInfoList = New CActiveDirectoryDomainInfoList()
                    ' The loop runs Count times, zero for an empty list, and adds entries in
                    ' source order.
                    For index = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                        .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(index)))
                    Next

                    With .FunctionLimit

                        .IsEnablePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint
                        .IsEnableScan = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan
                        .IsEnablePrintSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend
                        .IsEnableCopy = source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy
                        .IsEnableFaxSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend
                        .IsEnableBox = source.AuthMode.ServerSetting.FunctionLimit.IsEnableBox
                        .IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb
                        .IsEnableAddressManualInput = source.AuthMode.ServerSetting.FunctionLimit.IsEnableAddressManualInput

                        ' The server-side string limits mirror the booleans just copied: true
                        ' becomes "All" and false becomes "Off". "BlackOnly" is never produced
                        ' here, since no colour flag is consulted.
                        If source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy Then
                            .EnableCopy2 = "All"
                        Else
                            .EnableCopy2 = "Off"
                        End If

                        If source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan Then
                            .EnableScan2 = "All"
                        Else
                            .EnableScan2 = "Off"
                        End If

                        If source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend Then
                            .EnablePrintSend2 = "All"
                        Else
                            .EnablePrintSend2 = "Off"
                        End If

                        If source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend Then
                            .EnableFaxSend2 = "All"
                        Else
                            .EnableFaxSend2 = "Off"
                        End If

                        If source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint Then
                            .EnablePrint2 = "All"
                        Else
                            .EnablePrint2 = "Off"
                        End If
                    End With
                End With

            End With

            ' Devive.Authenticaiton.AuthSetting.TrackMode
            '   Setting.Unity.xsd: Tack type in WSCSF -> long, ccsf0 -> int 
            '   All Access from SDK is 'ccsf0' type, BUT we need retain "AccessAction" that use 'cwscsf0 - long' type in Setting.Unity
            With .TrackMode
                .TrackType = source.TrackMode.TrackType
            End With


            ' AIS Setting  (Listid =00)
            '  for Admin APP   WSAUSF, WSAURF, WSAURF2 (Listid=00)
            With .PublicUserSetting
                ' The public user's identity, credential and track fields are copied unchanged.
                ' The derived string limits below read ColorPrint, BwPrint and ColorSend from the
                ' source, not from dest.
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

                ' TrackMode --> Setting.Unity (WSAUSF) not set. , WSAUSF/WSAURF/WSAURF2 - use PublicUserSetting.TrackMode
                ' Application have to set (used) TrackMode(@/0 UserName, /2 TrackId).

                With .FunctionLimit
                    .IsEnablePrint = source.PublicUserSetting.FunctionLimit.IsEnablePrint
                    .IsEnableScan = source.PublicUserSetting.FunctionLimit.IsEnableScan
                    .IsEnablePrintSend = source.PublicUserSetting.FunctionLimit.IsEnablePrintSend
                    .IsEnableCopy = source.PublicUserSetting.FunctionLimit.IsEnableCopy
                    .IsEnableFaxSend = source.PublicUserSetting.FunctionLimit.IsEnableFaxSend
                    .IsEnableBox = source.PublicUserSetting.FunctionLimit.IsEnableBox
                    .IsEnableAddressManualInput = source.PublicUserSetting.FunctionLimit.IsEnableAddressManualInput
                    .IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb

                    ' EnablePrint2 checks the colour print permission first. With IsEnablePrint
                    ' true, ColorPrint.IsPrint true gives "All" even when BwPrint.IsPrint is
                    ' false, and ColorPrint false with BwPrint true gives "BlackOnly". If both are
                    ' false, the property is not assigned and keeps the value dest already held.
                    If source.PublicUserSetting.FunctionLimit.IsEnablePrint Then
                        If source.PublicUserSetting.ColorPrint.IsPrint Then
                            .EnablePrint2 = "All"       ' Ignore Limits. use .ColorPrint.IsLimitOn(Limit) features.
                        ElseIf source.PublicUserSetting.BwPrint.IsPrint Then
                            .EnablePrint2 = "BlackOnly"
                        End If
                    Else
                        .EnablePrint2 = "Off"
                    End If

                    ' Excel Row 12: Function Limit Control of Limit> Print/scan/COPY for Uniform Print...
                    If source.PublicUserSetting.FunctionLimit.IsEnablePrintSend Then
                        ' Print-send follows the same colour-first rule as print, driven by the
                        ' print permissions rather than any send flag. It likewise leaves
                        ' EnablePrintSend2 untouched when neither ColorPrint nor BwPrint allows
                        ' printing.
                        If source.PublicUserSetting.ColorPrint.IsPrint Then
                            '' All
                            .EnablePrintSend2 = "All"
                        ElseIf source.PublicUserSetting.BwPrint.IsPrint Then
                            .EnablePrintSend2 = "BlackOnly"
                        End If
                    Else
                        .EnablePrintSend2 = "Off"
                    End If

                    ' Scan has only two enabled outcomes, with the colour send permission choosing
                    ' between "All" and "BlackOnly". So every enabled scan gets a value, unlike
                    ' print and copy.
                    If source.PublicUserSetting.FunctionLimit.IsEnableScan Then
                        If source.PublicUserSetting.ColorSend.IsSend Then
                            '' All
                            .EnableScan2 = "All"
                        Else
                            '' Black Only
                            .EnableScan2 = "BlackOnly"
                        End If
                    Else
                        ''  Off
                        .EnableScan2 = "Off"
                    End If

                    ' Copy is gated by the print permissions, not the send ones. For example,
                    ' IsEnableCopy true, ColorPrint.IsPrint false and BwPrint.IsPrint true give
                    ' "BlackOnly"; with both print flags false, EnableCopy2 keeps its previous
                    ' value.
                    If source.PublicUserSetting.FunctionLimit.IsEnableCopy Then
                        If source.PublicUserSetting.ColorPrint.IsPrint Then
                            '' All
                            .EnableCopy2 = "All"
                        ElseIf source.PublicUserSetting.BwPrint.IsPrint Then
                            '' Black Only
                            .EnableCopy2 = "BlackOnly"
                        End If
                    Else
                        .EnableCopy2 = "Off"
                    End If

                    ' Fax send mirrors scan, choosing by ColorSend.IsSend, so it always receives
                    ' one of the three strings.
                    If source.PublicUserSetting.FunctionLimit.IsEnableFaxSend Then
                        If source.PublicUserSetting.ColorSend.IsSend Then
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


        ' Returns the same object now held in dest.
        Return dest
    End Function

    ''' <summary>
    ''' Builds a new V72 domain entry from Index, Entry and ActiveDirectoryDomain. It is called once
    ''' per source list element, in order, so the destination list keeps the source order.
    ''' </summary>
    Public Shared Function ConvertList(ByVal source As O401.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As O72.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
        Return New O72.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo() With {.Index = source.Index, .Entry = source.Entry, .ActiveDirectoryDomain = source.ActiveDirectoryDomain}
    End Function


End Class
End Namespace
