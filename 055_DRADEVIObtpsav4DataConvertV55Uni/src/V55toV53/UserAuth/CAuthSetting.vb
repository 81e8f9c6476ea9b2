' Converts V55 user authentication settings into the V53 form, filling a caller-supplied or new
' destination. ConvertItem copies common mode, auth mode with its server settings and function
' limits, track mode and public user settings in that order, calling ConvertList once per Active
' Directory domain entry. Most fields copy straight across. The exceptions are an auth type of
' "DeviceAndExtServer", which becomes "Device"; the server function limits, whose booleans are
' finally set from V55 string limits; and a "UserSelect" track type, which the IsNeedTrack
' argument resolves.
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter

Namespace V55toV53.UserAuth
Public Class CAuthSetting


    ''' <summary>
    ''' î{î≈ÇÒÇ∆èIÇÌÇËÇåäÇÍÇΩìÆà¿Çëœé˚Ç∑ÇÈÉçÉWÉbÉNÇí«â¡ÇµÇ‹ÇµÇΩÅB
    ''' (ê›íËíl)
    '''  256ÉLÉÉÉâÉNÉ^Å[à»è„Ç≈OFFÇÃèÍçá
    '''    ComnMode.LimitAction = "Everything"
    '''    ServerSetting.EnablePrint...È≤é∑
    '''    PublicUserSetting.FunctionLimit.EnableCopy...È≤é∑
    ''' </summary>
    ''' <param name="source"></param>
    ''' <param name="dest"></param>
    ''' <returns></returns>
    ''' <remarks>NEW2.0ëŒâû</remarks>
    Public Shared Function ConvertItem( _
                        ByVal source As DataObjectV55.Device.UserAuth.CAuthSetting, _
                        ByRef dest As DataObjectV53.Device.UserAuth.CAuthSetting, _
                        ByVal IsNeedTrack As Boolean) As DataObjectV53.Device.UserAuth.CAuthSetting

        ' Index for the Active Directory domain loop below; no other loop uses it.
        Dim intCount As Integer = 0

        'Nullé≤é∑
        If dest Is Nothing Then
            ' Dest is ByRef, so the caller's variable receives this object as well as the return
            ' value. CommonMode, AuthMode with its ServerSetting and FunctionLimit, TrackMode and
            ' PublicUserSetting are written without Nothing checks, so they must already exist on
            ' it.
            dest = New DataObjectV53.Device.UserAuth.CAuthSetting
        End If

        With dest

            'CommonMode ñÑÇ‚ÇµçáÇÌÇπ
            With .CommonMode
                ' LimitAction is copied as is; no value of it is remapped here.
                .LimitAction = source.CommonMode.LimitAction
                .IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn
                .IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn

            End With

            'AuthMode
            With .AuthMode
                ' "DeviceAndServer" and any unmatched value copy unchanged. Only
                ' "DeviceAndExtServer" is narrowed, so a V55 "DeviceAndExtServer" arrives in V53
                ' as "Device".
                If source.AuthMode.AuthType = "DeviceAndServer" Then
                    .AuthType = source.AuthMode.AuthType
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
                    '2012/06/15 add
                    .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
                    ' A new list replaces whatever dest held, so the V53 domains are exactly the
                    ' source's, in source order. The source list must be non-null because its
                    ' Count is read.
                    .ActiveDirectoryDomainInfoList = New CActiveDirectoryDomainInfoList

                    For intCount = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                        ' Each entry becomes a new V53 object via ConvertList, so no V55 instance
                        ' is placed in the result.
                        .ActiveDirectoryDomainInfoList.Add(CAuthSetting.ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(intCount)))
                    Next

                    With .FunctionLimit
                        ' The print, scan, print-send, copy and fax-send booleans copied here are
                        ' overwritten further down from EnablePrint2, EnableScan2,
                        ' EnablePrintSend2, EnableCopy2 and EnableFaxSend2. Only the other flags
                        ' keep their copied value.
                        .IsEnablePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint
                        .IsEnableScan = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan
                        .IsEnablePrintSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend
                        .IsEnableCopy = source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy
                        .IsEnableFaxSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend
                        .IsEnableBox = source.AuthMode.ServerSetting.FunctionLimit.IsEnableBox
                        .IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb
                        .EnableAddressManualInput = source.AuthMode.ServerSetting.FunctionLimit.EnableAddressManualInput
                        .IsEnableAuthDevice = source.AuthMode.ServerSetting.FunctionLimit.IsEnableAuthDevice
                        .IsEnableMobilePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnableMobilePrint
                        .IsEnableUsbRead = source.AuthMode.ServerSetting.FunctionLimit.IsEnableUsbRead
                        .IsEnableWebBrowser = _
                            source.AuthMode.ServerSetting.FunctionLimit.IsEnableWebBrowser
                        '2013/09/09 add
                        With source.AuthMode.ServerSetting.FunctionLimit
                            ' Inside this With the dot refers to the source limits, so dest is
                            ' named in full for the writes. "Off" gives False and any other value,
                            ' such as "All" or "BlackOnly", gives True, so the color versus
                            ' black-only distinction does not reach V53.
                            If .EnablePrint2 = "Off" Then
                                'Off
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = False
                            Else
                                'All BlackOnly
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

            With .TrackMode
                .TrackType = source.TrackMode.TrackType
                ' The copied type is kept unless it is "UserSelect", which becomes
                ' "OnWithUserAuthentication" when IsNeedTrack is True and "None" otherwise.
                If .TrackType = "UserSelect" Then
                    If IsNeedTrack Then
                        '2012/12/14 add
                        .TrackType = "OnWithUserAuthentication"
                    Else
                        .TrackType = "None"
                    End If
                End If
            End With

            '[OBO]PublicUserSetting
            With .PublicUserSetting
                'ñÑÇÂÇ±Çµ
                .AuthNo = source.PublicUserSetting.AuthNo
                ' Public user identity, password, track and icon fields copy straight across, with
                ' no check on their values.
                .UserType = source.PublicUserSetting.UserType
                .Address = source.PublicUserSetting.Address
                .UserName = source.PublicUserSetting.UserName
                .OverWritePassword = source.PublicUserSetting.OverWritePassword
                .Password = source.PublicUserSetting.Password
                .TargetTrackType = source.PublicUserSetting.TargetTrackType
                .TrackID = source.PublicUserSetting.TrackID
                .TrackName = source.PublicUserSetting.TrackName
                .IconID = source.PublicUserSetting.IconID

                'BW ColorPrint
                With .TotalPrint
                    ' Total, black-and-white and color print limits each carry their own on flag
                    ' and limit, copied unchanged. BwPrint and ColorPrint also carry IsPrint.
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

                'ColorSend
                With .ColorSend
                    .IsSend = source.PublicUserSetting.ColorSend.IsSend
                End With

                '----------------------------------
                'NEW2.0ëŒâû
                '----------------------------------
                'FunctionLimit
                With .FunctionLimit
                    ' All limits for the public user come from PublicUserSetting.
                    .EnablePrint = source.PublicUserSetting.FunctionLimit.EnablePrint
                    ' The public user's string limits such as EnablePrint copy unchanged, so a
                    ' value like "BlackOnly" reaches V53 as is. The server limits above, by
                    ' contrast, end up as on/off booleans.
                    .EnableScan = source.PublicUserSetting.FunctionLimit.EnableScan
                    .EnablePrintSend = source.PublicUserSetting.FunctionLimit.EnablePrintSend
                    .EnableCopy = source.PublicUserSetting.FunctionLimit.EnableCopy
                    .EnableFaxSend = source.PublicUserSetting.FunctionLimit.EnableFaxSend
                    .IsEnableBox = _
                        source.PublicUserSetting.FunctionLimit.IsEnableBox
                    .EnableAddressManualInput = _
                        source.PublicUserSetting.FunctionLimit.EnableAddressManualInput
                    .IsEnableScanToUsb = _
                        source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb

                    .IsEnableAuthDevice = _
                        source.PublicUserSetting.FunctionLimit.IsEnableAuthDevice
                    .IsEnableMobilePrint = _
                        source.PublicUserSetting.FunctionLimit.IsEnableMobilePrint
                    .IsEnableUsbRead = _
                        source.PublicUserSetting.FunctionLimit.IsEnableUsbRead
                    .IsEnableWebBrowser = _
                        source.PublicUserSetting.FunctionLimit.IsEnableWebBrowser
                End With
            End With


        End With

        ' Returns the same object the caller's dest now references.
        Return dest

    End Function
    ''' <summary>
    ''' Creates a new V53 domain entry holding the source's Index, Entry and ActiveDirectoryDomain.
    ''' Source must be non-null.
    ''' </summary>
    Public Shared Function ConvertList( _
                    ByVal source As DRADEVIO.bt.psa.v4.DataObjectV55.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As CActiveDirectoryDomainInfo

        Dim dest As New DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo


        With dest
            .Index = source.Index
            .Entry = source.Entry
            .ActiveDirectoryDomain = source.ActiveDirectoryDomain
        End With

        Return dest
    End Function
End Class
End Namespace
