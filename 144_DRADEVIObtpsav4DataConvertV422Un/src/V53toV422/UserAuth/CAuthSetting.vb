' Converts the V53 user-authentication settings into the V422 object. ConvertItem copies the
' common mode, the authentication mode with its server settings and domain list, the track mode
' and the public-user setting. It then rewrites several booleans from the V53 string settings, so
' in those places the strings take precedence over the booleans copied earlier. ConvertList
' converts a single Active Directory domain entry and is called by ConvertItem once for each list
' element. The IsNeedTrack argument changes only a "UserSelect" track type.
Imports commondate = DRADEVIO.bt.psa.v4.DataObjectV53
Imports newdate = DRADEVIO.bt.psa.v4.DataObjectV422
Imports BSDV53 = DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth
Imports BSDV422 = DRADEVIO.bt.psa.v4.DataObjectV422.Device.UserAuth


Namespace V53toV422.UserAuth
    Public Class CAuthSetting

        'New Change for Func.002 2011/2/22 start
        Public Shared Function ConvertItem(ByVal source As BSDV53.CAuthSetting, ByRef dest As BSDV422.CAuthSetting, ByVal IsNeedTrack As Boolean) As BSDV422.CAuthSetting

            ' Fills dest in place, or a new object that is written back through the ByRef
            ' parameter when dest is Nothing, and returns that same reference. The source and
            ' every nested member read below must be non-null, because none of them is checked.
            ' The steps run in order, and later ones overwrite fields set by earlier ones, so
            ' moving a block can change the result.
            If dest Is Nothing Then
                dest = New BSDV422.CAuthSetting()
            End If

            With dest
                'add 2011-06-20
                With .CommonMode
                    .LimitAction = source.CommonMode.LimitAction
                    .IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn
                    .IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn
                End With


                With .AuthMode
                    ' Two combined modes are reduced to a single value. "DeviceAndServer" takes
                    ' the source's DefaultAuthType, "DeviceAndExtServer" becomes "Device", and any
                    ' other type is copied unchanged. For example, a source of
                    ' "DeviceAndExtServer" gives "Device" whatever DefaultAuthType holds.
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

                    With .ServerSetting

                        .ServerType = source.AuthMode.ServerSetting.ServerType
                        .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
                        .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
                        .NdsTree = source.AuthMode.ServerSetting.NdsTree
                        .NdsContext = source.AuthMode.ServerSetting.NdsContext
                        .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword
                        .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
                        ' The domain list is always replaced by a new list, which drops any
                        ' entries dest already had. It is filled with one converted entry per
                        ' source entry, in index order. With a source Count of 0 the loop bounds
                        ' are 0 to -1, and nothing is added.
                        .ActiveDirectoryDomainInfoList = New BSDV422.Parameter.CActiveDirectoryDomainInfoList()
                        For i As Integer = 0 To CInt(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1)
                            .ActiveDirectoryDomainInfoList.Add(UnityToUnity.V53toV422.UserAuth.CAuthSetting.ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(i)))
                        Next
                        ' These boolean copies run first. Five of them (print, print-send, copy,
                        ' scan and fax-send) are then overwritten from the V53 string settings
                        ' below, so changing those five copies here has no effect on the result.
                        With .FunctionLimit
                            .IsEnablePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint
                            .IsEnableScan = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan
                            .IsEnablePrintSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend
                            .IsEnableCopy = source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy
                            .IsEnableFaxSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend
                            .IsEnableBox = source.AuthMode.ServerSetting.FunctionLimit.IsEnableBox

                            'add 2011-06-20

                            .IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb
                            .EnableAddressManualInput = source.AuthMode.ServerSetting.FunctionLimit.EnableAddressManualInput
                            .IsEnableAuthDevice = source.AuthMode.ServerSetting.FunctionLimit.IsEnableAuthDevice
                            .IsEnableMobilePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnableMobilePrint
                            .IsEnableUsbRead = source.AuthMode.ServerSetting.FunctionLimit.IsEnableUsbRead
                            .IsEnableWebBrowser = source.AuthMode.ServerSetting.FunctionLimit.IsEnableWebBrowser
                        End With
                        ' The With target is now the source, so unqualified members read the V53
                        ' strings and each write names dest in full. A string equal to "Off" gives
                        ' False and any other value gives True; for example, an EnablePrint2 of
                        ' "BlackOnly" still gives IsEnablePrint True.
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
                With .TrackMode
                    .TrackType = source.TrackMode.TrackType
                    ' The check reads the value just copied into dest. "UserSelect" becomes
                    ' "OnWithUserAuthentication" when IsNeedTrack is True and "None" otherwise,
                    ' and any other track type passes through unchanged.
                    If .TrackType = "UserSelect" Then
                        If IsNeedTrack = True Then
                            .TrackType = "OnWithUserAuthentication"
                        Else
                            .TrackType = "None" 'bug 22038:
                        End If
                    End If
                End With
                ' The identity, password, track, icon and limit fields of the public user are
                ' copied unchanged. The two IsPrint values, ColorSend.IsSend and five of the
                ' function flags copied in this block are later replaced by the string-driven
                ' rules further down.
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
                    End With
                    ' Follows the same rule as the server function limits: "Off" gives False and
                    ' any other string gives True, overwriting the five booleans copied just
                    ' above.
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

                        ' Print colour rights come from the print, print-send and copy strings and
                        ' overwrite the IsPrint values copied earlier. "All" is tested first
                        ' across all three, then "BlackOnly". "All" sets both colour and B/W to
                        ' True, "BlackOnly" B/W only; otherwise both are False. Example: print
                        ' "Off", print-send "Off", copy "BlackOnly" gives B/W only.
                        If .EnablePrint2 = "All" OrElse .EnablePrintSend2 = "All" OrElse .EnableCopy2 = "All" Then
                            dest.PublicUserSetting.ColorPrint.IsPrint = True
                            dest.PublicUserSetting.BwPrint.IsPrint = True


                        ElseIf .EnablePrint2 = "BlackOnly" OrElse .EnablePrintSend2 = "BlackOnly" OrElse .EnableCopy2 = "BlackOnly" Then
                            dest.PublicUserSetting.ColorPrint.IsPrint = False
                            dest.PublicUserSetting.BwPrint.IsPrint = True


                        Else
                            ' This branch is reached when none of the three strings is "All" or
                            ' "BlackOnly", for example when all three are "Off". Both print rights
                            ' then end as False, even if the copied IsPrint values were True.
                            dest.PublicUserSetting.ColorPrint.IsPrint = False
                            dest.PublicUserSetting.BwPrint.IsPrint = False
                        End If


                        ' Colour sending is denied only when scan and fax-send are both "Off", and
                        ' allowed if either has any other value. For example, scan "Off" with
                        ' fax-send not "Off" gives IsSend True.
                        If .EnableScan2 = "Off" AndAlso .EnableFaxSend2 = "Off" Then
                            dest.PublicUserSetting.ColorSend.IsSend = False

                        Else
                            dest.PublicUserSetting.ColorSend.IsSend = True

                        End If
                    End With

                End With
            End With
            Return dest

        End Function
        'New Change for Func.002 2011/2/22 end

        Public Shared Function ConvertList(ByVal source As BSDV53.Parameter.CActiveDirectoryDomainInfo) As BSDV422.Parameter.CActiveDirectoryDomainInfo
            ' Builds a new V422 entry with the source's Index, Entry and domain name, so the list
            ' built in ConvertItem holds new entries rather than the source entries themselves.
            Dim iVar As New BSDV422.Parameter.CActiveDirectoryDomainInfo()

            With iVar
                .Index = source.Index
                .Entry = source.Entry
                .ActiveDirectoryDomain = source.ActiveDirectoryDomain
            End With

            Return iVar
        End Function


    End Class
End Namespace
