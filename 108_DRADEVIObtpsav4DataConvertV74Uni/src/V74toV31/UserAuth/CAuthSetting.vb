' Converts V74 user-authentication settings into the V31 model and translates the options V31
' expresses differently. ConvertItem copies the common mode, the authentication mode with its
' server settings, the track mode and the public user. Along the way it rewrites several
' string-coded values. Combined device/server authentication types collapse to a single type,
' "Off"-or-other function limits become booleans, and a user-select track type is resolved by the
' caller's flag. ConvertList converts one Active Directory domain entry and is called once per
' entry while the domain list is rebuilt.
Namespace V74toV31.UserAuth
Public Class CAuthSetting
    ''' <summary>
    ''' Creates dest when it is Nothing and fills its nested objects in place. Those nested objects
    ''' (CommonMode, AuthMode.ServerSetting, the FunctionLimits, TrackMode, PublicUserSetting and
    ''' its limit groups) are written without checks, so the V31 class must create them. Every
    ''' source sub-object read here must likewise be non-null. IsNeedTrack only matters when the
    ''' track type is "UserSelect".
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As v4.DataObjectV74.Device.UserAuth.CAuthSetting, _
                                        ByRef dest As V3.DataObjectV31.Device.UserAuth.CAuthSetting, ByVal IsNeedTrack As Boolean) As V3.DataObjectV31.Device.UserAuth.CAuthSetting
        ' Loop index for rebuilding the Active Directory domain list.
        Dim count As Integer = 0
        If dest Is Nothing Then
            dest = New V3.DataObjectV31.Device.UserAuth.CAuthSetting
        End If
        With dest
            With .CommonMode
                ' Common mode values are copied unchanged.
                .LimitAction = source.CommonMode.LimitAction
                .IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn
                .IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn
            End With

            With .AuthMode
                ' "DeviceAndServer" takes the source's DefaultAuthType instead; for example, a
                ' default of "Device" makes dest "Device". "DeviceAndExtServer" is forced to
                ' "Device". Any other string, including an unknown one, is copied as is.
                If source.AuthMode.AuthType = "DeviceAndServer" Then
                    .AuthType = source.AuthMode.DefaultAuthType
                ElseIf source.AuthMode.AuthType = "DeviceAndExtServer" Then
                    .AuthType = "Device"
                Else
                    .AuthType = source.AuthMode.AuthType
                End If
                ' The remaining auth mode fields and the server values, such as the domains and
                ' the NDS tree and context, are copied without change.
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
                    ' The domain list is replaced with a new collection rather than appended to,
                    ' so entries already on dest are discarded. An empty source list leaves it
                    ' empty.
                    .ActiveDirectoryDomainInfoList = New V3.DataObjectV31.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList
                    For count = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                        .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(count)))
                    Next
                    With .FunctionLimit
                        .IsEnablePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint
                        .IsEnableScan = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan
                        .IsEnablePrintSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend
                        .IsEnableCopy = source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy
                        .IsEnableFaxSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend
                        .IsEnableBox = source.AuthMode.ServerSetting.FunctionLimit.IsEnableBox
                    End With
                    ' These checks run after the boolean copy above and overwrite five of its
                    ' results; IsEnableBox keeps the copied value. Only the exact string "Off"
                    ' yields False, so any other value, such as "On", "All" or "BlackOnly", yields
                    ' True.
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
                ' The type is copied first and then checked on dest. "UserSelect" becomes
                ' "OnWithUserAuthentication" when IsNeedTrack is True and "None" otherwise. Every
                ' other track type passes through untouched.
                .TrackType = source.TrackMode.TrackType
                If .TrackType = "UserSelect" Then
                    If IsNeedTrack Then
                        .TrackType = "OnWithUserAuthentication"
                    Else
                        .TrackType = "None"
                    End If
                End If
            End With
            With .PublicUserSetting
                ' Public user identity, credential and track fields are copied as they are,
                ' including the password value.
                .AuthNo = source.PublicUserSetting.AuthNo
                .UserType = source.PublicUserSetting.UserType
                .Address = source.PublicUserSetting.Address
                .UserName = source.PublicUserSetting.UserName
                .OverWritePassword = source.PublicUserSetting.OverWritePassword
                .Password = source.PublicUserSetting.Password
                .TargetTrackType = source.PublicUserSetting.TargetTrackType
                .TrackID = source.PublicUserSetting.TrackID
                .TrackName = source.PublicUserSetting.TrackName
                ' Limits and their on/off flags are copied unchanged. BwPrint.IsPrint,
                ' ColorPrint.IsPrint and ColorSend.IsSend are overwritten below from the
                ' string-coded function limits, so the values copied here for them do not survive.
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
                End With
                ' Applies the same rule as for the server function limits: only "Off" gives False,
                ' and the copied IsEnableBox is kept.
                With source.PublicUserSetting.FunctionLimit
                    ' Convert from On/Off to True/False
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
                    ' Print permissions come from the print, print-send and copy limits taken
                    ' together. Any "All" allows both colour and black-and-white. Otherwise any
                    ' "BlackOnly" allows black-and-white only, and otherwise both are off. For
                    ' example, print "BlackOnly" with copy "All" gives both True, because "All" is
                    ' tested first. Colour sending stays allowed unless both scan and fax send are
                    ' exactly "Off".
                    If ((.EnablePrint2 = "All") OrElse (.EnablePrintSend2 = "All") OrElse (.EnableCopy2 = "All")) Then
                        dest.PublicUserSetting.ColorPrint.IsPrint = True
                        dest.PublicUserSetting.BwPrint.IsPrint = True
                    Else
                        If ((.EnablePrint2 = "BlackOnly") OrElse (.EnablePrintSend2 = "BlackOnly") OrElse (.EnableCopy2 = "BlackOnly")) Then
                            ' don't care about public user setting
                            dest.PublicUserSetting.ColorPrint.IsPrint = False
                            dest.PublicUserSetting.BwPrint.IsPrint = True
                        Else
                            ' don't care about public user setting
                            dest.PublicUserSetting.ColorPrint.IsPrint = False
                            dest.PublicUserSetting.BwPrint.IsPrint = False
                        End If
                    End If
                    ' Scan, Send
                    If ((.EnableScan2 = "Off") AndAlso (.EnableFaxSend2 = "Off")) Then
                        ' don't care about public user setting
                        dest.PublicUserSetting.ColorSend.IsSend = False
                    Else
                        ' don't care about public user setting
                        dest.PublicUserSetting.ColorSend.IsSend = True
                    End If
                End With
            End With
        End With
        ' Returns the same object that was written into dest.
        Return dest
    End Function


    ''' <summary>
    ''' Copies Index, Entry and the domain name into a new V31 entry. ConvertItem calls it once per
    ''' source item in index order, so the V31 list keeps the source count and order.
    ''' </summary>
    Public Shared Function ConvertList(ByVal source As v4.DataObjectV74.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As V3.DataObjectV31.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
        Dim Result As New V3.DataObjectV31.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
        Result.Index = source.Index
        Result.Entry = source.Entry
        Result.ActiveDirectoryDomain = source.ActiveDirectoryDomain

        Return Result
    End Function


End Class
End Namespace
