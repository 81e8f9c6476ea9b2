' Converts a DataObjectV612 authentication setting into a DataObjectV322 CAuthSetting in four
' blocks: common mode, auth mode with its server setting, track mode and public user setting. Most
' members are copied as they are, but some string values are reinterpreted. Combined auth types
' are collapsed to a single type, a "UserSelect" track type is resolved with the caller's
' IsNeedTrack flag, and the string-valued "...2" function limits override booleans copied earlier
' in the same block. Because those overrides follow the plain copies, the order of steps inside
' each FunctionLimit block decides which value survives. ConvertList converts one Active Directory
' domain entry and is used to rebuild the server setting's domain list.
Imports DRADEVIO.bt.psa.v4.DataObjectV322.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV322.Device.Common.CEnumDefine
Imports DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV612.Device.UserAuth


Namespace V612toV322.UserAuth
    Public Class CAuthSetting

        Public Overloads Shared Function ConvertItem( _
          ByVal source As DataObjectV612.Device.UserAuth.CAuthSetting, _
            ByRef dest As DataObjectV322.Device.UserAuth.CAuthSetting, _
            ByVal IsNeedTrack As Boolean _
            ) As DataObjectV322.Device.UserAuth.CAuthSetting
            ' IDX is used only as the index of the Active Directory domain list loop.
            Dim IDX As Integer = 0
            ' CConvertDevice calls this with Nothing, so a new CAuthSetting is created. A dest
            ' passed in keeps every member this method does not assign.
            If dest Is Nothing Then
                dest = New DataObjectV322.Device.UserAuth.CAuthSetting
            End If

            With dest

                ' CommonMode
                With .CommonMode
                    .LimitAction = source.CommonMode.LimitAction
                    .IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn
                    .IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn
                End With
                ' AuthMode
                With .AuthMode
                    ' "DeviceAndServer" takes whatever DefaultAuthType holds, "DeviceAndExtServer"
                    ' becomes "Device", and any other value passes through unchanged. For example,
                    ' AuthType "DeviceAndServer" with DefaultAuthType "Device" yields "Device".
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

                    ' ServerSetting
                    With .ServerSetting
                        .ServerType = source.AuthMode.ServerSetting.ServerType
                        .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
                        .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
                        .NdsTree = source.AuthMode.ServerSetting.NdsTree
                        .NdsContext = source.AuthMode.ServerSetting.NdsContext
                        .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword
                        .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
                        ' The domain list is always replaced by a new collection, filled in source
                        ' index order with one new entry per item. An empty source list gives an
                        ' empty collection, and the source list must not be Nothing because its
                        ' Count is read.
                        .ActiveDirectoryDomainInfoList = New DataObjectV322.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList
                        For IDX = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                            .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(IDX)))
                        Next
                        ' FunctionLimit
                        With .FunctionLimit
                            ' These plain copies come first. The flags for print, scan,
                            ' print-send, copy and fax send are then overwritten below from the
                            ' "...2" strings, so only IsEnableBox, IsEnableAddressManualInput and
                            ' IsEnableScanToUsb keep the copied values.
                            .IsEnablePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint
                            .IsEnableScan = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan
                            .IsEnablePrintSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend
                            .IsEnableCopy = source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy
                            .IsEnableFaxSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend
                            .IsEnableBox = source.AuthMode.ServerSetting.FunctionLimit.IsEnableBox
                            .IsEnableAddressManualInput = source.AuthMode.ServerSetting.FunctionLimit.IsEnableAddressManualInput
                            .IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb

                            ' This With rebinds the leading dot to the source FunctionLimit, so
                            ' the target has to be named by its full path through dest.
                            With source.AuthMode.ServerSetting.FunctionLimit
                                ' Only the exact string "Off" disables a function. Any other
                                ' value, such as "All" or "BlackOnly", enables it.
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

                ' TrackMode
                With .TrackMode

                    ' TrackType is copied first, and then the copied value is checked on dest.
                    ' Only "UserSelect" is rewritten: it becomes "OnWithUserAuthentication" when
                    ' IsNeedTrack is True and "None" otherwise. All other track types pass through
                    ' unchanged.
                    .TrackType = source.TrackMode.TrackType
                    If .TrackType = "UserSelect" Then
                        If IsNeedTrack = True Then
                            .TrackType = "OnWithUserAuthentication"
                        Else
                            .TrackType = "None"
                        End If
                    End If
                End With


                ' PublicUserSetting
                With .PublicUserSetting
                    ' The public user's identity, password and track fields are copied unchanged.
                    .AuthNo = source.PublicUserSetting.AuthNo
                    .UserType = source.PublicUserSetting.UserType
                    .Address = source.PublicUserSetting.Address
                    .UserName = source.PublicUserSetting.UserName
                    .OverWritePassword = source.PublicUserSetting.OverWritePassword
                    .Password = source.PublicUserSetting.Password
                    .TargetTrackType = source.PublicUserSetting.TargetTrackType
                    .TrackID = source.PublicUserSetting.TrackID
                    .TrackName = source.PublicUserSetting.TrackName

                    ' TotalPrint
                    With .TotalPrint
                        .Limit = source.PublicUserSetting.TotalPrint.Limit
                        .IsLimitOn = source.PublicUserSetting.TotalPrint.IsLimitOn
                    End With

                    ' BwPrint
                    With .BwPrint
                        ' The IsPrint values copied for BwPrint and ColorPrint are later replaced
                        ' by values derived from the print, print-send and copy limits. IsLimitOn
                        ' and Limit keep their copied values.
                        .IsLimitOn = source.PublicUserSetting.BwPrint.IsLimitOn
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
                        ' This copied value is replaced further down by one derived from the scan
                        ' and fax-send limits.
                        .IsSend = source.PublicUserSetting.ColorSend.IsSend
                    End With

                    ' FunctionLimit
                    With .FunctionLimit
                        ' As in the server setting, five of these flags are then overridden from
                        ' the "...2" strings, leaving IsEnableBox, IsEnableAddressManualInput and
                        ' IsEnableScanToUsb as copied.
                        .IsEnablePrint = source.PublicUserSetting.FunctionLimit.IsEnablePrint
                        .IsEnableScan = source.PublicUserSetting.FunctionLimit.IsEnableScan
                        .IsEnablePrintSend = source.PublicUserSetting.FunctionLimit.IsEnablePrintSend
                        .IsEnableCopy = source.PublicUserSetting.FunctionLimit.IsEnableCopy
                        .IsEnableFaxSend = source.PublicUserSetting.FunctionLimit.IsEnableFaxSend
                        .IsEnableBox = source.PublicUserSetting.FunctionLimit.IsEnableBox
                        .IsEnableAddressManualInput = source.PublicUserSetting.FunctionLimit.IsEnableAddressManualInput
                        .IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb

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


                            ' "All" in any of the print, print-send or copy limits is checked
                            ' first and enables both color and black-and-white printing. Only if
                            ' none is "All" does a "BlackOnly" allow black-and-white printing
                            ' alone. For example, Print2 "BlackOnly" with Copy2 "All" gives both
                            ' True; Print2 "BlackOnly" with the other two "Off" gives color False
                            ' and black-and-white True; and three "Off" values give both False.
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
                            ' Color sending is turned off only when scan and fax send are both
                            ' exactly "Off". For example, scan "Off" with fax send "BlackOnly"
                            ' still leaves IsSend True. This derivation applies only to the public
                            ' user; the server-setting block above makes no such derivation.
                            If .EnableScan2 = "Off" AndAlso .EnableFaxSend2 = "Off" Then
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

        ''' <summary>
        ''' Each call builds a new entry, copying Index, Entry and ActiveDirectoryDomain unchanged,
        ''' so the target list shares no objects with the source.
        ''' </summary>
        Public Overloads Shared Function ConvertList(ByVal source As DataObjectV612.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectV322.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            Dim result As New DataObjectV322.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            With result
                .Index = source.Index
                .Entry = source.Entry
                .ActiveDirectoryDomain = source.ActiveDirectoryDomain
            End With
            Return result
        End Function

    End Class

End Namespace
