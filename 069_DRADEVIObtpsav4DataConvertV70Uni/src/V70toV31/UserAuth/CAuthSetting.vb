' Converts V70 user authentication settings to V31. ConvertItem walks the common mode, the
' authentication mode with its server settings, the tracking mode and the public user block. It
' copies fields that exist in both versions and folds V70-only values into V31 ones. Combined
' device-and-server authentication types are replaced by a single type, and a user-selectable
' track type is fixed using the caller's flag. Text-valued function limits are reduced to V31
' booleans and print and send permissions, while ConvertList copies one Active Directory domain
' entry.
Imports v4_69 = DRADEVIO.bt.psa.v4.DataObjectV70
Imports v3_31 = DRADEVIO.bt.psa.v3.DataObjectV31

Namespace V70toV31.UserAuth
Public Class CAuthSetting
    Public Shared Function ConvertItem(
                ByVal source As v4_69.Device.UserAuth.CAuthSetting,
                ByRef dest As v3_31.Device.UserAuth.CAuthSetting,
                ByVal IsNeedTrack As Boolean) _
        As v3_31.Device.UserAuth.CAuthSetting

        Dim i_ctr As Int32 = 0

        ' If the caller passes Nothing, a new setting is created and also returned through the
        ' ByRef dest. CConvertDevice always takes this path.
        If dest Is Nothing Then dest = New v3_31.Device.UserAuth.CAuthSetting

        With dest

            ' Common
            With .CommonMode
                .LimitAction = source.CommonMode.LimitAction
                .IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn
                .IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn
            End With

            ' AuthMode
            With .AuthMode

                ' V31 has no combined device-and-server types. DeviceAndServer becomes the
                ' source's DefaultAuthType, DeviceAndExtServer becomes Device, and every other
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

                ' Server type, domain names, NDS tree and context, and the password requirement
                ' are copied unchanged. Only the domain list and function limits below need
                ' rebuilding.
                With .ServerSetting

                    .ServerType = source.AuthMode.ServerSetting.ServerType
                    .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
                    .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
                    .NdsTree = source.AuthMode.ServerSetting.NdsTree
                    .NdsContext = source.AuthMode.ServerSetting.NdsContext
                    .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword
                    .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain

                    ' A new list replaces any domain list dest held, so converting repeatedly into
                    ' the same dest does not pile up entries. Each source entry becomes one V31
                    ' entry, in order.
                    .ActiveDirectoryDomainInfoList = New v3_31.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList()

                    For i_ctr = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                        .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(i_ctr)))
                    Next

                    With .FunctionLimit
                        .IsEnablePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint
                        .IsEnableScan = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan
                        .IsEnablePrintSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend
                        .IsEnableCopy = source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy
                        .IsEnableFaxSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend
                        .IsEnableBox = source.AuthMode.ServerSetting.FunctionLimit.IsEnableBox

                        ' The boolean flags copied just above are overridden for print,
                        ' print-send, copy, scan and fax-send by the V70 text settings. Any value
                        ' other than exactly Off turns the function on, so both BlackOnly and All
                        ' give True. Box is not overridden here and keeps the copied boolean.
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

            ' use Track
            With .TrackMode

                ' The track type is copied first and then checked on dest, so only an exact
                ' UserSelect is rewritten.
                .TrackType = source.TrackMode.TrackType

                ' UserSelect is not kept in V31. IsNeedTrack, which CConvertDevice takes from
                ' BulkFunctionConvertUserSelect, decides between OnWithUserAuthentication and
                ' None.
                If .TrackType = "UserSelect" Then

                    If IsNeedTrack Then
                        .TrackType = "OnWithUserAuthentication"
                    Else
                        .TrackType = "None"
                    End If

                End If

            End With

            ' PublicUserSetting
            With .PublicUserSetting

                ' The public user's identity, address, password and tracking fields pass through
                ' unchanged. Only the print and send permissions below are derived.
                .AuthNo = source.PublicUserSetting.AuthNo
                .UserType = source.PublicUserSetting.UserType
                .Address = source.PublicUserSetting.Address
                .UserName = source.PublicUserSetting.UserName
                .OverWritePassword = source.PublicUserSetting.OverWritePassword
                .Password = source.PublicUserSetting.Password
                .TargetTrackType = source.PublicUserSetting.TargetTrackType
                .TrackID = source.PublicUserSetting.TrackID
                .TrackName = source.PublicUserSetting.TrackName

                With .TotalPrint

                    .Limit = source.PublicUserSetting.TotalPrint.Limit
                    .IsLimitOn = source.PublicUserSetting.TotalPrint.IsLimitOn

                End With

                With .BwPrint

                    .IsLimitOn = source.PublicUserSetting.BwPrint.IsLimitOn
                    ' IsPrint here and in ColorPrint is copied now but recalculated from the text
                    ' function limits further down, so the copied values do not survive.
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

                    ' The same Off rule as for the server function limits applies here: only an
                    ' exact Off disables each of the five functions.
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

                        ' Print permission comes from the three print-producing settings, with All
                        ' taking precedence over BlackOnly. For example, EnablePrint2 BlackOnly
                        ' with EnableCopy2 All allows both colour and black-and-white. BlackOnly
                        ' with the other two Off allows black-and-white only. If none of the three
                        ' is All or BlackOnly, both are cleared.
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

                        ' Colour sending is turned off only when both scan and fax send are
                        ' exactly Off. Scan Off with fax send BlackOnly still leaves IsSend True.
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
    ''' Builds a fresh V31 domain entry from one V70 entry, copying its index, entry and domain
    ''' fields.
    ''' </summary>
    Public Shared Function ConvertList(
            ByVal source As v4_69.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
        ) As v3_31.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

        Dim result As New v3_31.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo()

        With result
            .Index = source.Index
            .Entry = source.Entry
            .ActiveDirectoryDomain = source.ActiveDirectoryDomain
        End With

        Return result

    End Function

End Class
End Namespace
