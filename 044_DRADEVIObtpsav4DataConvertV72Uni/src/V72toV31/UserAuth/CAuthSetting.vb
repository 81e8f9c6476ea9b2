' Converts a V72 user-authentication setting into the V31 form. ConvertItem copies the common
' mode, authentication mode, server settings, track mode and public-user settings into a dest,
' which it creates when that is Nothing. It uses ConvertList to copy each Active Directory domain
' entry. Values the V31 model cannot hold directly are folded in: two combined auth types collapse
' to a single type, and the UserSelect track type is resolved by the caller's IsNeedTrack flag.
' The string-valued function limits whose names end in 2 override the boolean flags and set the
' public user's colour and mono print and colour send permissions.
Option Strict Off
Option Explicit On

Imports V31Device = DRADEVIO.bt.psa.v3.DataObjectV31.Device
Imports V72Device = DRADEVIO.bt.psa.v4.DataObjectV72.Device

Namespace V72toV31.UserAuth
Public Class CAuthSetting

    ''' <summary>
    ''' 認証設定情報V72->V31
    ''' </summary>
    ''' <param name="source">元データ(UNITY)</param>
    ''' <param name="dest">変換後(V31)</param>
    ''' <param name="IsNeedTrack">要トラック(V71)</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertItem(ByVal source As V72Device.UserAuth.CAuthSetting, ByRef dest As V31Device.UserAuth.CAuthSetting, ByVal IsNeedTrack As Boolean) As V31Device.UserAuth.CAuthSetting
        Dim count As Integer = 0

        If dest Is Nothing Then
            dest = New V31Device.UserAuth.CAuthSetting
        End If

        ' The nested objects of dest (CommonMode, AuthMode and its ServerSetting, TrackMode,
        ' PublicUserSetting and their children) are written into, never created, so they must
        ' already be non-null.
        With dest
            '-----------------------------------------------------------------------------------------------------------
            '共通
            '-----------------------------------------------------------------------------------------------------------
            With .CommonMode
                .LimitAction = source.CommonMode.LimitAction
                .IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn
                .IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn
            End With
            '-----------------------------------------------------------------------------------------------------------
            '認証方式
            '-----------------------------------------------------------------------------------------------------------

            With .AuthMode
                ' DeviceAndServer is replaced by whatever the source's DefaultAuthType holds, and
                ' DeviceAndExtServer becomes Device; any other string is copied unchanged.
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
                    ' A new domain list is created on each call, so any entries already in dest
                    ' are dropped.
                    .ActiveDirectoryDomainInfoList = New V31Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList()

                    count = 0
                    ' Walks indexes 0 to Count-1 in order; an empty source list leaves the new V31
                    ' list empty.
                    While (count <= source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1)

                        .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(count)))
                        count = count + 1
                    End While

                    ' These boolean copies are provisional: the block below overwrites five of
                    ' them from the string fields, so only IsEnableBox keeps the value copied
                    ' here. Swapping the two blocks would lose the string-based values.
                    With .FunctionLimit
                        .IsEnablePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint
                        .IsEnableScan = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan
                        .IsEnablePrintSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend
                        .IsEnableCopy = source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy
                        .IsEnableFaxSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend
                        .IsEnableBox = source.AuthMode.ServerSetting.FunctionLimit.IsEnableBox
                    End With

                    With source.AuthMode.ServerSetting.FunctionLimit
                        ' Any value other than exactly Off enables the function, so a partial
                        ' setting such as BlackOnly becomes True.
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
                ' The test reads the value just copied. Only UserSelect is rewritten: it becomes
                ' OnWithUserAuthentication when IsNeedTrack is True and None otherwise. Other
                ' track types pass through.
                If .TrackType = "UserSelect" Then
                    If IsNeedTrack = True Then
                        .TrackType = "OnWithUserAuthentication"
                    Else
                        .TrackType = "None"
                    End If
                End If
            End With


            '-----------------------------------------------------------------------------------------------------------
            '認証情報
            '-----------------------------------------------------------------------------------------------------------

            'パブリックユーザー
            With .PublicUserSetting
                ' The public user's fields, including the password and track values, are copied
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

                .ColorSend.IsSend = source.PublicUserSetting.ColorSend.IsSend

                ' As in the server block, these boolean copies are provisional: the string fields
                ' below overwrite everything except IsEnableBox.
                With .FunctionLimit
                    .IsEnablePrint = source.PublicUserSetting.FunctionLimit.IsEnablePrint
                    .IsEnableScan = source.PublicUserSetting.FunctionLimit.IsEnableScan
                    .IsEnablePrintSend = source.PublicUserSetting.FunctionLimit.IsEnablePrintSend
                    .IsEnableCopy = source.PublicUserSetting.FunctionLimit.IsEnableCopy
                    .IsEnableFaxSend = source.PublicUserSetting.FunctionLimit.IsEnableFaxSend
                    .IsEnableBox = source.PublicUserSetting.FunctionLimit.IsEnableBox
                End With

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

                    'V70用項目のカラー/モノクロ再設定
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

                    ' Colour sending is turned off only when scan and fax-send are both Off; scan
                    ' Off with fax-send set to any other value still leaves IsSend True.
                    If .EnableScan2 = "Off" AndAlso .EnableFaxSend2 = "Off" Then
                        dest.PublicUserSetting.ColorSend.IsSend = False
                    Else
                        dest.PublicUserSetting.ColorSend.IsSend = True
                    End If
                End With

            End With


        End With

        ' The same object is also visible to the caller through the ByRef dest.
        Return dest

    End Function

    ''' <summary>
    ''' Builds a new V31 domain entry carrying the source's index, entry and domain name; source
    ''' must not be Nothing, because its members are read directly.
    ''' </summary>
    Public Shared Function ConvertList(ByVal source As V72Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As V31Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

        Return New V31Device.UserAuth.Parameter.CActiveDirectoryDomainInfo() With {.Index = source.Index, .Entry = source.Entry, .ActiveDirectoryDomain = source.ActiveDirectoryDomain}

    End Function


End Class
End Namespace
