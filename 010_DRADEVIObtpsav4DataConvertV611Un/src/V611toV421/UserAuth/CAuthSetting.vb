' Converts a V422 user-authentication setting into a V421 one. ConvertItem copies the common,
' authentication, tracking and public-user sections in that order, using ConvertList for each
' Active Directory domain entry. Several values are not plain copies: the authentication type is
' narrowed, a "UserSelect" track type is resolved with the caller's IsNeedTrack flag, and the
' function-limit booleans are recomputed from string settings. For the public user, those same
' strings also decide the print and send permissions, replacing the values copied a few lines
' earlier.
Imports DRADEVIO.bt.psa.v4.DataObjectV421.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV421.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV421.Device.UserAuth.Parameter

Imports V422 = DRADEVIO.bt.psa.v4.DataObjectV611
Imports V421 = DRADEVIO.bt.psa.v4.DataObjectV421

Namespace V611toV421.UserAuth
Public Class CAuthSetting

    ''' <summary>
    ''' dest is ByRef and is created when it is Nothing, so a caller passing Nothing gets the new
    ''' object both as the return value and in its variable; every section below writes into dest's
    ''' sub-objects in place, so they must exist on the destination.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As V422.Device.UserAuth.CAuthSetting, ByRef dest As V421.Device.UserAuth.CAuthSetting, ByVal IsNeedTrack As Boolean) As V421.Device.UserAuth.CAuthSetting
        Dim index As Integer = 0
        If dest Is Nothing Then

            dest = New V421.Device.UserAuth.CAuthSetting()

        End If

        '----------------------------------------------------
        'CommonMode
        '----------------------------------------------------
        With dest.CommonMode
            ' Common mode values pass through unchanged; the limit action is not remapped.
            .LimitAction = source.CommonMode.LimitAction
            .IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn
            .IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn
        End With

        '----------------------------------------------------
        'AuthenticationMode
        '----------------------------------------------------
        With dest.AuthMode
            ' Mixed device-and-server modes are reduced to a single type: "DeviceAndServer" takes
            ' the source's DefaultAuthType, "DeviceAndExtServer" becomes "Device", and any other
            ' string, including an empty one, is copied unchanged.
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

            ' Server connection details are copied unchanged; only the domain list and the
            ' function limits below need extra handling.
            With .ServerSetting
                .ServerType = source.AuthMode.ServerSetting.ServerType
                .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
                .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
                .NdsTree = source.AuthMode.ServerSetting.NdsTree
                .NdsContext = source.AuthMode.ServerSetting.NdsContext
                .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword
                .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
                ' The domain list is always replaced by a new one holding one converted entry per
                ' source entry, in source order; an empty source list leaves it empty, and the
                ' source list itself must not be Nothing.
                .ActiveDirectoryDomainInfoList = New V421.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList
                For index = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                    .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(index)))
                Next

                ' Of the eight copied flags, only IsEnableBox, IsEnableScanToUsb and
                ' IsEnableAddressManualInput keep their copied values; the other five are reset
                ' just below from the string settings.
                With .FunctionLimit
                    .IsEnablePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint
                    .IsEnableScan = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan
                    .IsEnablePrintSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend
                    .IsEnableCopy = source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy
                    .IsEnableFaxSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend
                    .IsEnableBox = source.AuthMode.ServerSetting.FunctionLimit.IsEnableBox
                    .IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb
                    .IsEnableAddressManualInput = source.AuthMode.ServerSetting.FunctionLimit.IsEnableAddressManualInput

                    With source.AuthMode.ServerSetting.FunctionLimit
                        ' Each string maps to a boolean by one rule: exactly "Off" gives False,
                        ' and any other value, such as "All", "BlackOnly" or an empty string,
                        ' gives True. Example: EnableCopy2 "BlackOnly" leaves IsEnableCopy True.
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

        '----------------------------------------------------
        'TrackAuthMode
        '----------------------------------------------------
        With dest.TrackMode
            .TrackType = source.TrackMode.TrackType
            ' Only "UserSelect" is rewritten: IsNeedTrack True turns it into
            ' "OnWithUserAuthentication" and False turns it into "None"; every other track type
            ' passes through as copied.
            If .TrackType = "UserSelect" Then
                If IsNeedTrack = True Then
                    .TrackType = "OnWithUserAuthentication"
                Else
                    .TrackType = "None"

                End If
            End If
        End With

        '----------------------------------------------------
        'PublicUser
        '----------------------------------------------------
        With dest.PublicUserSetting
            ' Public user identity and credentials, including the password, are copied as they
            ' are.
            .AuthNo = source.PublicUserSetting.AuthNo
            .UserType = source.PublicUserSetting.UserType
            .Address = source.PublicUserSetting.Address
            .UserName = source.PublicUserSetting.UserName
            .OverWritePassword = source.PublicUserSetting.OverWritePassword
            .Password = source.PublicUserSetting.Password
            ' The public user's target track type and track ID are copied as stored, without the
            ' "UserSelect" resolution applied to TrackMode above.
            .TargetTrackType = source.PublicUserSetting.TargetTrackType
            .TrackID = source.PublicUserSetting.TrackID
            .TrackName = source.PublicUserSetting.TrackName
            .IconID = source.PublicUserSetting.IconID

            'TotalPrint
            With .TotalPrint
                ' Print limits and their switches are copied unchanged; only the IsPrint flags
                ' below are later recomputed.
                .Limit = source.PublicUserSetting.TotalPrint.Limit
                .IsLimitOn = source.PublicUserSetting.TotalPrint.IsLimitOn
            End With

            'BwPrint
            With .BwPrint
                .IsLimitOn = source.PublicUserSetting.BwPrint.IsLimitOn
                .IsPrint = source.PublicUserSetting.BwPrint.IsPrint
                .Limit = source.PublicUserSetting.BwPrint.Limit
            End With


            'ColorPrint
            With .ColorPrint
                .IsLimitOn = source.PublicUserSetting.ColorPrint.IsLimitOn
                .IsPrint = source.PublicUserSetting.ColorPrint.IsPrint
                .Limit = source.PublicUserSetting.ColorPrint.Limit
            End With

            'ColorSend
            With .ColorSend
                ' This copied IsSend, like the IsPrint values above it, is recomputed further down
                ' from the public user's string function limits.
                .IsSend = source.PublicUserSetting.ColorSend.IsSend
            End With

            'Function Limit
            With .FunctionLimit
                ' As in the server section, five of these booleans are overwritten below, leaving
                ' only box, address manual input and scan-to-USB with their copied values.
                .IsEnablePrint = source.PublicUserSetting.FunctionLimit.IsEnablePrint
                .IsEnableScan = source.PublicUserSetting.FunctionLimit.IsEnableScan
                .IsEnablePrintSend = source.PublicUserSetting.FunctionLimit.IsEnablePrintSend
                .IsEnableCopy = source.PublicUserSetting.FunctionLimit.IsEnableCopy
                .IsEnableFaxSend = source.PublicUserSetting.FunctionLimit.IsEnableFaxSend
                .IsEnableBox = source.PublicUserSetting.FunctionLimit.IsEnableBox
                .IsEnableAddressManualInput = source.PublicUserSetting.FunctionLimit.IsEnableAddressManualInput
                .IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb

                With source.PublicUserSetting.FunctionLimit
                    ' Same rule as the server function limit: only the exact string "Off" disables
                    ' the function.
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

                    ' Overrides the IsPrint values copied from the source. ColorPrint.IsPrint
                    ' ends False when none of print, print-send or copy is "All". BwPrint.IsPrint
                    ' ends False only when none of print,
                    ' print-send or copy is "All" or "BlackOnly". Example: all three "Off" gives
                    ' color and black-and-white False, while one "BlackOnly" gives color
                    ' False and black-and-white True.
                    If Not (.EnablePrint2 = "All" OrElse .EnablePrintSend2 = "All" OrElse .EnableCopy2 = "All") Then
                        If .EnablePrint2 = "BlackOnly" OrElse .EnablePrintSend2 = "BlackOnly" OrElse .EnableCopy2 = "BlackOnly" Then
                            dest.PublicUserSetting.ColorPrint.IsPrint = False
                            dest.PublicUserSetting.BwPrint.IsPrint = True
                        Else
                            dest.PublicUserSetting.ColorPrint.IsPrint = False
                            dest.PublicUserSetting.BwPrint.IsPrint = False
                        End If
                    Else
                        dest.PublicUserSetting.ColorPrint.IsPrint = True
                        dest.PublicUserSetting.BwPrint.IsPrint = True
                    End If
                    ' Sending stays enabled unless both scan and fax send are exactly "Off".
                    ' Example: EnableScan2 "Off" with EnableFaxSend2 "All" gives IsSend True,
                    ' while both "Off" gives False.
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

    ''' <summary>
    '''     ConvertList
    ''' </summary>
    Public Shared Function ConvertList(ByVal source As V422.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As V421.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

        ' Always a new object; the domain entry's index, entry and domain name are copied without
        ' any check, so duplicate or out-of-order indexes pass through as given.
        Dim dest As New V421.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo()

        With dest
            .Index = source.Index
            .Entry = source.Entry
            .ActiveDirectoryDomain = source.ActiveDirectoryDomain
        End With

        Return dest

    End Function

End Class
End Namespace
