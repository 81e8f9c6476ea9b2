' Converts the V72 user authentication setting into a new or supplied V34 one. ConvertItem walks
' through the common mode, the auth mode with its server setting and function limits, the track
' mode and the public user setting, copying most fields directly but rewriting a few. Two combined
' auth types are mapped to single ones, and string-valued V72 function limits override the copied
' Boolean ones. The public user's print and colour-send permissions are also derived from those
' strings. ConvertList converts one Active Directory domain entry and is called once for each
' entry of the server setting's domain list, while IsNeedTrack decides how a user-selected track
' type is resolved.
Namespace V72toV34.UserAuth
Public Class CAuthSetting

    Public Shared Function ConvertItem(ByVal source As DataObjectV72.Device.UserAuth.CAuthSetting, ByRef dest As DataObjectV34.Device.UserAuth.CAuthSetting, ByVal IsNeedTrack As Boolean) As DataObjectV34.Device.UserAuth.CAuthSetting

        ' Loop counter for the domain list below; it starts at zero and is used by that loop only.
        Dim index As Integer = 0

        ' Because dest is ByRef, a newly created object also reaches the caller's variable.
        If IsNothing(dest) Then dest = New DataObjectV34.Device.UserAuth.CAuthSetting

        With dest

            ' CommonMode ----------------------------------
            With .CommonMode
                .LimitAction = source.CommonMode.LimitAction
                .IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn
                .IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn

            End With

            ' AuthMode ----------------------------------
            With .AuthMode

                ' DeviceAndServer takes the source's DefaultAuthType, and DeviceAndExtServer
                ' becomes Device. Any other value is copied unchanged.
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

                ' ServerSetting ----------------------------------
                With .ServerSetting
                    .ServerType = source.AuthMode.ServerSetting.ServerType
                    .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
                    .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
                    .NdsTree = source.AuthMode.ServerSetting.NdsTree
                    .NdsContext = source.AuthMode.ServerSetting.NdsContext
                    .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword
                    .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
                    ' A new list replaces whatever dest held, so converting into the same dest
                    ' again does not duplicate domains.
                    .ActiveDirectoryDomainInfoList = New DataObjectV34.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList

                    ' Entries are converted in source order, and the source list must not be
                    ' Nothing.
                    While index < source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count
                        .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Item(index)))
                        index = index + 1
                    End While

                    ' FunctionLimit ----------------------------------
                    With .FunctionLimit
                        ' These Boolean copies are only starting values. Five of them are
                        ' overwritten just below from the string fields, so only Box, ScanToUsb
                        ' and AddressManualInput keep the copied values.
                        .IsEnablePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint
                        .IsEnableScan = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan
                        .IsEnablePrintSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend
                        .IsEnableCopy = source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy
                        .IsEnableFaxSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend
                        .IsEnableBox = source.AuthMode.ServerSetting.FunctionLimit.IsEnableBox
                        .IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb
                        .IsEnableAddressManualInput = source.AuthMode.ServerSetting.FunctionLimit.IsEnableAddressManualInput

                        ' Inside this block the With target is the source, so the destination has
                        ' to be named in full.
                        With source.AuthMode.ServerSetting.FunctionLimit

                            ' Only the exact string Off disables a function; any other value, such
                            ' as All, BlackOnly, an empty string or Nothing, enables it. For
                            ' example, EnablePrint2 = BlackOnly gives IsEnablePrint = True.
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

            ' TrackMode ----------------------------------
            With .TrackMode
                .TrackType = source.TrackMode.TrackType

                ' The value just copied is tested on dest. UserSelect becomes
                ' OnWithUserAuthentication when IsNeedTrack is True and None otherwise, and every
                ' other track type passes through unchanged.
                If .TrackType = "UserSelect" Then
                    If IsNeedTrack = True Then
                        .TrackType = "OnWithUserAuthentication"
                    Else
                        .TrackType = "None"
                    End If
                End If

            End With

            ' PublicUserSetting ----------------------------------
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

                ' TotalPrint
                With .TotalPrint
                    .Limit = source.PublicUserSetting.TotalPrint.Limit
                    .IsLimitOn = source.PublicUserSetting.TotalPrint.IsLimitOn

                End With

                ' BwPrint
                With .BwPrint
                    .IsLimitOn = source.PublicUserSetting.BwPrint.IsLimitOn
                    ' This IsPrint copy, and the ColorPrint one below, are replaced further down
                    ' by values derived from the public user's string function limits, so the
                    ' copied values never survive.
                    .IsPrint = source.PublicUserSetting.BwPrint.IsPrint
                    .Limit = source.PublicUserSetting.BwPrint.Limit

                End With

                ' ColorPrint
                With .ColorPrint
                    .IsLimitOn = source.PublicUserSetting.ColorPrint.IsLimitOn
                    .IsPrint = source.PublicUserSetting.ColorPrint.IsPrint
                    .Limit = source.PublicUserSetting.ColorPrint.Limit

                End With

                ' ColorSend
                With .ColorSend
                    ' Likewise replaced below by a value derived from the scan and fax-send
                    ' strings.
                    .IsSend = source.PublicUserSetting.ColorSend.IsSend

                End With

                ' FunctionLimit
                With .FunctionLimit

                    .IsEnablePrint = source.PublicUserSetting.FunctionLimit.IsEnablePrint
                    .IsEnableScan = source.PublicUserSetting.FunctionLimit.IsEnableScan
                    .IsEnablePrintSend = source.PublicUserSetting.FunctionLimit.IsEnablePrintSend
                    .IsEnableCopy = source.PublicUserSetting.FunctionLimit.IsEnableCopy
                    .IsEnableFaxSend = source.PublicUserSetting.FunctionLimit.IsEnableFaxSend
                    .IsEnableBox = source.PublicUserSetting.FunctionLimit.IsEnableBox
                    .IsEnableAddressManualInput = source.PublicUserSetting.FunctionLimit.IsEnableAddressManualInput
                    .IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb

                    With source.PublicUserSetting.FunctionLimit

                        ' The same Off rule as for the server-side limits above, applied here to
                        ' the public user.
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

                        ' Print permission follows the most generous of the three print-type
                        ' strings. Any All enables both colour and black printing; failing that,
                        ' any BlackOnly enables black only; otherwise neither is enabled. For
                        ' example, EnablePrint2 = BlackOnly, EnablePrintSend2 = Off and
                        ' EnableCopy2 = All gives both True, because All is tested first.
                        If .EnablePrint2 = "All" OrElse .EnablePrintSend2 = "All" OrElse .EnableCopy2 = "All" Then
                            dest.PublicUserSetting.ColorPrint.IsPrint = True
                            dest.PublicUserSetting.BwPrint.IsPrint = True
                        ElseIf .EnablePrint2 = "BlackOnly" OrElse .EnablePrintSend2 = "BlackOnly" OrElse .EnableCopy2 = "BlackOnly" Then
                            dest.PublicUserSetting.ColorPrint.IsPrint = False
                            dest.PublicUserSetting.BwPrint.IsPrint = True
                        Else
                            dest.PublicUserSetting.ColorPrint.IsPrint = False
                            dest.PublicUserSetting.BwPrint.IsPrint = False
                        End If

                        ' Colour sending is turned off only when scan and fax send are both Off.
                        ' Scan2 = Off with FaxSend2 = BlackOnly still gives IsSend = True.
                        If .EnableScan2 = "Off" AndAlso .EnableFaxSend2 = "Off" Then
                            dest.PublicUserSetting.ColorSend.IsSend = False
                        Else
                            dest.PublicUserSetting.ColorSend.IsSend = True
                        End If

                    End With

                End With
            End With

        End With

        ' Returns the same object that dest holds.
        Return dest

    End Function

    ''' <summary>
    ''' Builds a new V34 domain entry from one V72 entry, copying its Index, Entry and
    ''' ActiveDirectoryDomain values unchanged. The source entry must not be Nothing.
    ''' </summary>
    Public Shared Function ConvertList(ByVal source As DataObjectV72.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectV34.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

        Dim _ActiveDirectoryDomainInfo = New DataObjectV34.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

        _ActiveDirectoryDomainInfo.Index = source.Index
        _ActiveDirectoryDomainInfo.Entry = source.Entry
        _ActiveDirectoryDomainInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain

        Return _ActiveDirectoryDomainInfo

    End Function


End Class
End Namespace
