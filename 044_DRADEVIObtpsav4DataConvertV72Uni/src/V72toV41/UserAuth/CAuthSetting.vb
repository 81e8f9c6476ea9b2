' Converts a V72 authentication setting into a V41 one by copying the common mode, authentication
' mode, track mode and public user settings field by field into a destination the caller supplies
' or one created here. Where a V72 value has no V41 form, the code substitutes one: combined
' device-and-server auth types collapse to a single type, the manual address option "FaxOnly"
' becomes "Off", and "UserSelect" tracking is resolved by the IsNeedTrack flag. The V72 string
' settings whose names end in 2 are applied after the plain boolean copies, so they decide the
' final print, print-send, copy, scan and fax permissions and the public user's colour and send
' flags. ConvertList turns each Active Directory domain entry into its V41 form for the server
' setting list.
Imports System

Namespace V72toV41.UserAuth
''' <summary>
''' A class provide conversion 'CAuthSetting' from V72 to V41.
''' </summary>
''' <remarks>
''' </remarks>
Public Class CAuthSetting

    ''' <summary>
    ''' Conversion 'CAuthSetting' from V72 to V41.
    ''' </summary>
    ''' <param name="dest">The destination object. If null, dest will be initial as a new object, 
    ''' otherwise it will be used directly without create a instance.</param>
    ''' <param name="source">The source object. Cannot be null.</param>
    ''' <param name="IsNeedTrack">Indicates whether user tracking is needed.</param>
    ''' <remarks>Cannot throw any exception.</remarks>
    Public Shared Function ConvertItem(ByVal source As DataObjectV72.Device.UserAuth.CAuthSetting _
                                        , ByRef dest As DataObjectV41.Device.UserAuth.CAuthSetting, ByVal IsNeedTrack As Boolean) As DataObjectV41.Device.UserAuth.CAuthSetting
        ' Loop counter used only by the Active Directory domain loop below.
        Dim i As Integer = 0
        ' Because dest is ByRef, creating it here also hands the new object back to the caller's
        ' variable. An existing dest is filled in place, and its nested objects such as CommonMode
        ' and AuthMode are written through without being created, so they must already exist.
        If dest Is Nothing Then
            dest = New DataObjectV41.Device.UserAuth.CAuthSetting()
        End If

        With dest
            With .CommonMode
                .LimitAction = source.CommonMode.LimitAction
                .IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn
                .IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn
            End With

            With .AuthMode
                ' V41 gets no combined auth type: "DeviceAndServer" takes the source's
                ' DefaultAuthType instead, "DeviceAndExtServer" becomes "Device", and any other
                ' value is copied unchanged.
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

                ' Server settings are copied one to one, apart from the domain list and the
                ' function limit handled below.
                With .ServerSetting
                    .ServerType = source.AuthMode.ServerSetting.ServerType
                    .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
                    .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
                    .NdsTree = source.AuthMode.ServerSetting.NdsTree
                    .NdsContext = source.AuthMode.ServerSetting.NdsContext
                    .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword
                    .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
                    ' The list is always replaced with a fresh one, so entries already held by a
                    ' reused dest are dropped rather than merged.
                    .ActiveDirectoryDomainInfoList = New DataObjectV41.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList()
                    ' Copies each source domain entry in order through ConvertList; for an empty
                    ' source list the range 0 To -1 runs no iterations and the new list stays
                    ' empty.
                    For i = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1 Step 1
                        .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(i)))
                    Next
                    With .FunctionLimit
                        .IsEnablePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint
                        .IsEnableScan = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan
                        .IsEnablePrintSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend
                        .IsEnableCopy = source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy
                        .IsEnableFaxSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend
                        .IsEnableBox = source.AuthMode.ServerSetting.FunctionLimit.IsEnableBox
                        .IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb
                        'Change for Fax --
                        If source.AuthMode.ServerSetting.FunctionLimit.EnableAddressManualInput = "FaxOnly" Then
                            ' A V72 value of "FaxOnly" is written as "Off"; every other value is
                            ' copied as is.
                            .EnableAddressManualInput = "Off"
                        Else
                            .EnableAddressManualInput = source.AuthMode.ServerSetting.FunctionLimit.EnableAddressManualInput
                        End If
                        .IsEnableAuthDevice = source.AuthMode.ServerSetting.FunctionLimit.IsEnableAuthDevice
                        ' Add mobile print
                        .IsEnableMobilePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnableMobilePrint
                        ' Add USB read
                        .IsEnableUsbRead = source.AuthMode.ServerSetting.FunctionLimit.IsEnableUsbRead
                        ' Add web browser
                        .IsEnableWebBrowser = source.AuthMode.ServerSetting.FunctionLimit.IsEnableWebBrowser
                        ' The With target switches to the source here, which is why each write
                        ' spells out the full dest path. These assignments run after the boolean
                        ' copies above and overwrite IsEnablePrint, IsEnablePrintSend,
                        ' IsEnableCopy, IsEnableScan and IsEnableFaxSend, so the V72 string
                        ' settings win.
                        With source.AuthMode.ServerSetting.FunctionLimit
                            ' Only the exact string "Off" yields False; any other value, such as
                            ' "BlackOnly" or "All", yields True.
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

            ' The track type is copied first and then checked on dest, so only the value
            ' "UserSelect" is rewritten.
            With .TrackMode
                .TrackType = source.TrackMode.TrackType
                If .TrackType = "UserSelect" Then
                    ' IsNeedTrack resolves the user-selected mode: True gives
                    ' "OnWithUserAuthentication" and False gives "None". The device converter
                    ' passes its app option BulkFunctionConvertUserSelect here.
                    If (IsNeedTrack) Then
                        .TrackType = "OnWithUserAuthentication"
                    Else
                        .TrackType = "None"
                    End If
                End If
            End With

            ' Public user identity, password and track fields are copied directly. The print and
            ' send flags copied just below are later recomputed from the V72 string settings.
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

                ' As with the server setting, the boolean permissions copied here are provisional;
                ' the string settings checked further down replace five of them.
                With .FunctionLimit
                    .IsEnablePrint = source.PublicUserSetting.FunctionLimit.IsEnablePrint
                    .IsEnableScan = source.PublicUserSetting.FunctionLimit.IsEnableScan
                    .IsEnablePrintSend = source.PublicUserSetting.FunctionLimit.IsEnablePrintSend
                    .IsEnableCopy = source.PublicUserSetting.FunctionLimit.IsEnableCopy
                    .IsEnableFaxSend = source.PublicUserSetting.FunctionLimit.IsEnableFaxSend
                    .IsEnableBox = source.PublicUserSetting.FunctionLimit.IsEnableBox
                    'Change for Fax --
                    If source.PublicUserSetting.FunctionLimit.EnableAddressManualInput = "FaxOnly" Then
                        ' This is the same "FaxOnly" to "Off" mapping as for the server setting's
                        ' function limit.
                        .EnableAddressManualInput = "Off"
                    Else
                        .EnableAddressManualInput = source.PublicUserSetting.FunctionLimit.EnableAddressManualInput
                    End If
                    .IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb
                    ' Add auth device
                    .IsEnableAuthDevice = source.PublicUserSetting.FunctionLimit.IsEnableAuthDevice
                    ' Add mobile print
                    .IsEnableMobilePrint = source.PublicUserSetting.FunctionLimit.IsEnableMobilePrint
                    ' Add USB read
                    .IsEnableUsbRead = source.PublicUserSetting.FunctionLimit.IsEnableUsbRead
                    ' Add web browser
                    .IsEnableWebBrowser = source.PublicUserSetting.FunctionLimit.IsEnableWebBrowser

                    ' Explicit dest paths are needed because the With target is now the source
                    ' function limit, and the same "Off" test as above decides each of the five
                    ' permissions.
                    With source.PublicUserSetting.FunctionLimit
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
                        ' Colour and black-and-white print permission come from the print,
                        ' print-send and copy strings together, with "All" taking priority over
                        ' "BlackOnly". For example, print "BlackOnly", print-send "Off" and copy
                        ' "All" match this branch and enable both.
                        If ((.EnablePrint2 = "All") OrElse (.EnablePrintSend2 = "All") OrElse (.EnableCopy2 = "All")) Then
                            dest.PublicUserSetting.ColorPrint.IsPrint = True
                            dest.PublicUserSetting.BwPrint.IsPrint = True
                        ElseIf ((.EnablePrint2 = "BlackOnly") OrElse (.EnablePrintSend2 = "BlackOnly") OrElse (.EnableCopy2 = "BlackOnly")) Then
                            ' "BlackOnly" in any of the three, with no "All", allows only
                            ' black-and-white printing.
                            dest.PublicUserSetting.ColorPrint.IsPrint = False
                            dest.PublicUserSetting.BwPrint.IsPrint = True
                        Else
                            ' Any other combination, such as all three "Off", disables both colour
                            ' and black-and-white printing.
                            dest.PublicUserSetting.ColorPrint.IsPrint = False
                            dest.PublicUserSetting.BwPrint.IsPrint = False
                        End If

                        ' Colour send is turned off only when both scan and fax send are "Off";
                        ' scan "Off" with fax send "All" still leaves it on.
                        If (((.EnableScan2 = "Off") AndAlso (.EnableFaxSend2 = "Off"))) Then
                            dest.PublicUserSetting.ColorSend.IsSend = False
                        Else
                            dest.PublicUserSetting.ColorSend.IsSend = True
                        End If
                    End With
                End With
            End With
        End With

        ' Returns the same object now held by the caller's dest variable.
        Return dest
    End Function

    ''' <summary>
    ''' Conversion 'CActiveDirectoryDomainInfo' from V72 to V41.
    ''' </summary>
    ''' <param name="source">The source object. Cannot be null.</param>
    ''' <remarks>Cannot throw any exception.</remarks>
    Public Shared Function ConvertList(ByVal source As DataObjectV72.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectV41.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
        ' Converts one domain entry into a new V41 object on every call, copying its index, entry
        ' and domain values; the loop in ConvertItem calls it once per list element.
        Dim objActiveDirectoryDomainInfo As New DataObjectV41.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo()
        With objActiveDirectoryDomainInfo
            .Index = source.Index
            .Entry = source.Entry
            .ActiveDirectoryDomain = source.ActiveDirectoryDomain
        End With
        Return objActiveDirectoryDomainInfo
    End Function

End Class
End Namespace
