' Converts a V53 user authentication setting into V421 form in one pass. It fills the
' destination's common mode, authentication mode with its server setting, track mode, and public
' user setting. Most values are copied as they are, but several are derived: combined
' authentication types are reduced to one type, per-function on/off flags are recomputed from
' string fields, a user-selectable track type is resolved through IsNeedTrack, and the public
' user's print and send permissions are rebuilt from those same strings. ConvertList converts one
' Active Directory domain entry for the server setting's domain list.
Option Strict On
Option Explicit On

Imports DRADEVIO.bt.psa.v4.DataObjectV421.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV421.Device.Common

Namespace V53toV421.UserAuth


    Public Class CAuthSetting


        ''' <summary>
        ''' Convert AuthSetting 
        ''' </summary>
        ''' <param name="source">AuthSetting Convert from</param>
        ''' <param name="dest">AuthSetting Convert to</param>
        ''' <returns>CAuthSetting</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CAuthSetting, _
                                           ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV421.Device.UserAuth.CAuthSetting, _
                                           ByVal IsNeedTrack As Boolean) As DRADEVIO.bt.psa.v4.DataObjectV421.Device.UserAuth.CAuthSetting

            Dim Index As Integer = 0
            ' As in the other converters, an existing destination is filled in place and a missing
            ' one is created; the same object is returned.
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV421.Device.UserAuth.CAuthSetting
            End If

            With dest

                ' Common Mode
                With .CommonMode
                    ' The common mode values need no mapping and are copied unchanged.
                    .LimitAction = source.CommonMode.LimitAction
                    .IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn
                    .IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn
                End With

                ' Auth Mode
                With .AuthMode
                    ' The combined types are not carried over as they are. "DeviceAndServer" takes
                    ' whatever the source's DefaultAuthType holds, "DeviceAndExtServer" becomes
                    ' plain "Device", and any other type passes through unchanged.
                    If source.AuthMode.AuthType = "DeviceAndServer" Then
                        .AuthType = source.AuthMode.DefaultAuthType
                    ElseIf source.AuthMode.AuthType = "DeviceAndExtServer" Then
                        .AuthType = "Device"
                    Else
                        .AuthType = source.AuthMode.AuthType
                    End If
                    ' Apart from the type itself, the auth mode flags and the server type and
                    ' domain settings are copied unchanged.
                    .IsListOn = source.AuthMode.IsListOn
                    .AssignedAuthUser = source.AuthMode.AssignedAuthUser
                    .IsPublicUser = source.AuthMode.IsPublicUser
                    .IsBoxAdmin = source.AuthMode.IsBoxAdmin

                    ' Server Setting
                    With .ServerSetting
                        .ServerType = source.AuthMode.ServerSetting.ServerType
                        .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
                        .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
                        .NdsTree = source.AuthMode.ServerSetting.NdsTree
                        .NdsContext = source.AuthMode.ServerSetting.NdsContext
                        .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword
                        .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain


                        ' AD_DOMAIN_NAME
                        .ActiveDirectoryDomainInfoList = New CActiveDirectoryDomainInfoList
                        ' The domain list is always rebuilt from scratch, with one converted entry
                        ' per source entry in order, so entries from an earlier list on dest are
                        ' dropped. The source list must not be Nothing, since its Count is read.
                        For Index = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                            .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(Index)))
                        Next

                        ' Function Limit
                        With .FunctionLimit
                            ' These boolean copies are provisional for print, scan, print-send,
                            ' copy and fax-send, because the block below overwrites all five. Only
                            ' the box, scan-to-USB and manual address values survive as copied.
                            .IsEnablePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint
                            .IsEnableScan = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan
                            .IsEnablePrintSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend
                            .IsEnableCopy = source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy
                            .IsEnableFaxSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend
                            .IsEnableBox = source.AuthMode.ServerSetting.FunctionLimit.IsEnableBox
                            .IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb
                            .IsEnableAddressManualInput = source.AuthMode.ServerSetting.FunctionLimit.IsEnableAddressManualInput

                            ' This inner With targets the source, so the destination has to be
                            ' written through its full dest path. Each string field maps "Off" to
                            ' False and any other value, such as "All" or "BlackOnly", to True.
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
                ' Track Mode
                With .TrackMode
                    ' The track type is copied first. Only when it is "UserSelect" is it resolved:
                    ' to "OnWithUserAuthentication" if IsNeedTrack is True, or to "None"
                    ' otherwise. Every other track type passes through unchanged.
                    .TrackType = source.TrackMode.TrackType
                    If .TrackType = "UserSelect" Then
                        If IsNeedTrack = True Then
                            .TrackType = "OnWithUserAuthentication"
                        Else
                            .TrackType = "None"
                        End If
                    End If
                End With

                ' Public User Setting
                With .PublicUserSetting
                    ' Identity, password, track and icon fields of the public user are copied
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

                    ' Total Print
                    With .TotalPrint
                        .Limit = source.PublicUserSetting.TotalPrint.Limit
                        .IsLimitOn = source.PublicUserSetting.TotalPrint.IsLimitOn
                    End With

                    ' Bw Print
                    With .BwPrint
                        ' The IsPrint values copied here for black-and-white and colour, and the
                        ' IsSend value below, are replaced by derived values at the end of this
                        ' method. Limits and limit flags keep their copied values.
                        .IsLimitOn = source.PublicUserSetting.BwPrint.IsLimitOn
                        .IsPrint = source.PublicUserSetting.BwPrint.IsPrint
                        .Limit = source.PublicUserSetting.BwPrint.Limit
                    End With

                    ' Color Print
                    With .ColorPrint
                        .IsLimitOn = source.PublicUserSetting.ColorPrint.IsLimitOn
                        .IsPrint = source.PublicUserSetting.ColorPrint.IsPrint
                        .Limit = source.PublicUserSetting.ColorPrint.Limit
                    End With

                    ' Color Send
                    With .ColorSend
                        .IsSend = source.PublicUserSetting.ColorSend.IsSend
                    End With

                    ' Function Limit
                    With .FunctionLimit
                        ' As in the server setting, five of these eight copied flags are
                        ' overwritten from the string fields below.
                        .IsEnablePrint = source.PublicUserSetting.FunctionLimit.IsEnablePrint
                        .IsEnableScan = source.PublicUserSetting.FunctionLimit.IsEnableScan
                        .IsEnablePrintSend = source.PublicUserSetting.FunctionLimit.IsEnablePrintSend
                        .IsEnableCopy = source.PublicUserSetting.FunctionLimit.IsEnableCopy
                        .IsEnableFaxSend = source.PublicUserSetting.FunctionLimit.IsEnableFaxSend
                        .IsEnableBox = source.PublicUserSetting.FunctionLimit.IsEnableBox
                        .IsEnableAddressManualInput = source.PublicUserSetting.FunctionLimit.IsEnableAddressManualInput
                        .IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb

                        ' Same pattern as in the server setting: the inner With refers to the
                        ' source, "Off" turns a function off, and any other value turns it on.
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

                            ' Print permission is derived from print, print-send and copy
                            ' together, and "All" is tested before "BlackOnly". For example, with
                            ' EnablePrint2 "BlackOnly" and EnableCopy2 "All", both colour and
                            ' black-and-white printing are allowed. When "BlackOnly" appears and
                            ' "All" does not, colour is denied and black-and-white is allowed;
                            ' when neither appears, both are denied.
                            If (.EnablePrint2 = "All") OrElse (.EnablePrintSend2 = "All") OrElse (.EnableCopy2 = "All") Then
                                dest.PublicUserSetting.ColorPrint.IsPrint = True
                                dest.PublicUserSetting.BwPrint.IsPrint = True
                            ElseIf (.EnablePrint2 = "BlackOnly") OrElse (.EnablePrintSend2 = "BlackOnly") OrElse (.EnableCopy2 = "BlackOnly") Then
                                dest.PublicUserSetting.ColorPrint.IsPrint = False
                                dest.PublicUserSetting.BwPrint.IsPrint = True
                            Else
                                dest.PublicUserSetting.ColorPrint.IsPrint = False
                                dest.PublicUserSetting.BwPrint.IsPrint = False
                            End If

                            ' Colour send is denied only when both scan and fax send are "Off"; if
                            ' either holds any other value, it is allowed.
                            If (.EnableScan2 = "Off") AndAlso (.EnableFaxSend2 = "Off") Then
                                dest.PublicUserSetting.ColorSend.IsSend = False
                            Else
                                dest.PublicUserSetting.ColorSend.IsSend = True
                            End If
                        End With
                    End With

                End With

            End With

            ' This is the same object written back through dest, so a caller may use either the
            ' return value or the ByRef argument.
            Return dest
        End Function


        ''' <summary>
        ''' Convert ActiveDirectoryDomainInfo
        ''' </summary>
        ''' <param name="source">ActiveDirectoryDomainInfo Convert from</param>
        ''' <returns>CActiveDirectoryDomainInfo</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) _
            As DRADEVIO.bt.psa.v4.DataObjectV421.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

            ' Builds a new V421 entry and copies its index, entry and domain name; the source
            ' entry is read directly, so it must not be Nothing.
            Dim pActiveDirectoryDomainInfo As New CActiveDirectoryDomainInfo
            With pActiveDirectoryDomainInfo
                .Index = source.Index
                .Entry = source.Entry
                .ActiveDirectoryDomain = source.ActiveDirectoryDomain
            End With
            Return pActiveDirectoryDomainInfo

        End Function

    End Class
End Namespace
