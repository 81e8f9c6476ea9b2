' Converts the V611 user-authentication settings into the V67 model. ConvertItem copies the
' common, auth, track and public-user blocks field by field into an existing or new V67 object,
' calling ConvertList once per Active Directory domain entry. Three values are reshaped on the
' way: the DeviceAndExtServer auth type, the server function-limit switches that V611 also holds
' as strings, and the UserSelect track type, which is resolved with the IsNeedTrack argument.
Namespace V611toV67.UserAuth
Public Class CAuthSetting

#Region "Convert"

    ''' <summary>
    ''' dest is ByRef: a Nothing argument is replaced by a new object that is both stored back into
    ''' the caller's variable and returned. IsNeedTrack only matters when the source track type is
    ''' UserSelect.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As DataObjectV611.Device.UserAuth.CAuthSetting, ByRef dest As DataObjectV67.Device.UserAuth.CAuthSetting, ByVal IsNeedTrack As Boolean) As DataObjectV67.Device.UserAuth.CAuthSetting

        Dim Cnt As Integer = 0

        If dest Is Nothing Then
            dest = New DataObjectV67.Device.UserAuth.CAuthSetting
        End If

        ' Each block below is written into the sub-objects dest already holds (CommonMode,
        ' AuthMode, TrackMode, PublicUserSetting); only the domain list is replaced with a new
        ' one.
        With dest

            'CommonMode
            With .CommonMode
                .LimitAction = source.CommonMode.LimitAction
                .IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn
                .IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn
            End With

            'AuthMode
            With .AuthMode

                'v67でDeviceAndExtServer無しのため
                If source.AuthMode.AuthType = "DeviceAndServer" Then
                    .AuthType = source.AuthMode.AuthType
                ElseIf source.AuthMode.AuthType = "DeviceAndExtServer" Then
                    ' DeviceAndExtServer becomes Device. DeviceAndServer and every other type are
                    ' copied unchanged, so the first branch gives the same result as the Else.
                    .AuthType = "Device"
                Else
                    .AuthType = source.AuthMode.AuthType
                End If

                .IsListOn = source.AuthMode.IsListOn
                .AssignedAuthUser = source.AuthMode.AssignedAuthUser 'V47
                .IsPublicUser = source.AuthMode.IsPublicUser
                .IsBoxAdmin = source.AuthMode.IsBoxAdmin 'V55


                'Server
                With .ServerSetting
                    .ServerType = source.AuthMode.ServerSetting.ServerType
                    .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain 'V23
                    .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain 'V23
                    .NdsTree = source.AuthMode.ServerSetting.NdsTree 'V33
                    .NdsContext = source.AuthMode.ServerSetting.NdsContext 'V33
                    .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword 'V35
                    .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain 'V60
                    'ActiveDirectoryDomainInfoList
                    .ActiveDirectoryDomainInfoList = New DataObjectV67.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList
                    ' The V67 domain list is built fresh rather than added to. It receives one
                    ' converted entry per source entry, in source order, and an empty source list
                    ' leaves it empty.
                    For Cnt = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                        .ActiveDirectoryDomainInfoList.Add(CAuthSetting.ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(Cnt)))
                    Next Cnt

                    'FunctionLimit
                    With .FunctionLimit
                        ' These direct copies are followed below by the string checks, which
                        ' overwrite five of them: print, print-send, copy, scan and fax send. Only
                        ' the remaining flags keep the value copied here.
                        .IsEnablePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint 'V65
                        .IsEnableScan = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan 'V65
                        .IsEnablePrintSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend 'V65
                        .IsEnableCopy = source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy 'V65
                        .IsEnableFaxSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend 'V65
                        .IsEnableBox = source.AuthMode.ServerSetting.FunctionLimit.IsEnableBox 'V65
                        .IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb 'V65
                        .EnableAddressManualInput = source.AuthMode.ServerSetting.FunctionLimit.EnableAddressManualInput 'V65
                        .IsEnableAuthDevice = source.AuthMode.ServerSetting.FunctionLimit.IsEnableAuthDevice 'V65
                        .IsEnableMobilePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnableMobilePrint 'V65
                        .IsEnableUsbRead = source.AuthMode.ServerSetting.FunctionLimit.IsEnableUsbRead 'V65
                        .IsEnableWebBrowser = source.AuthMode.ServerSetting.FunctionLimit.IsEnableWebBrowser 'V66
                        .IsEnableFileUpload = source.AuthMode.ServerSetting.FunctionLimit.IsEnableFileUpload 'V66
                        .IsEnableFileDownload = source.AuthMode.ServerSetting.FunctionLimit.IsEnableFileDownload 'V66
                        ' v61 is just a shorter reference to the source function-limit object read
                        ' by the checks below.
                        Dim v61 As DataObjectV611.Device.UserAuth.Parameter.CFunctionLimit = source.AuthMode.ServerSetting.FunctionLimit
                        ' Each V611 string is reduced to a boolean: exactly "Off" gives False, and
                        ' any other value, including Nothing, gives True. For example,
                        ' EnablePrint2 = "Off" sets IsEnablePrint to False even when the copied
                        ' IsEnablePrint was True. These assignments must stay after the direct
                        ' copies, or the copies would win.
                        If v61.EnablePrint2 = "Off" Then
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = False
                        Else
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = True
                        End If
                        If v61.EnablePrintSend2 = "Off" Then
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = False
                        Else
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = True
                        End If
                        If v61.EnableCopy2 = "Off" Then
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = False
                        Else
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = True
                        End If
                        If v61.EnableScan2 = "Off" Then
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = False
                        Else
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = True
                        End If
                        If v61.EnableFaxSend2 = "Off" Then
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = False
                        Else
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = True
                        End If
                    End With

                End With

            End With

            'TrackMode
            With .TrackMode
                ' The source track type is copied first, and then only UserSelect is rewritten.
                ' With IsNeedTrack True it becomes OnWithUserAuthentication; with False it becomes
                ' None. All other types pass through unchanged.
                .TrackType = source.TrackMode.TrackType
                If .TrackType = "UserSelect" Then
                    If IsNeedTrack Then
                        .TrackType = "OnWithUserAuthentication"
                    Else
                        .TrackType = "None"
                    End If
                End If
            End With

            'PublicUserSetting
            With .PublicUserSetting
                ' Public-user values, including the password, are copied as they are.
                .AuthNo = source.PublicUserSetting.AuthNo
                .UserType = source.PublicUserSetting.UserType 'V61
                .Address = source.PublicUserSetting.Address 'V47
                .UserName = source.PublicUserSetting.UserName 'V47
                .OverWritePassword = source.PublicUserSetting.OverWritePassword 'V47
                .Password = source.PublicUserSetting.Password 'V47
                .TargetTrackType = source.PublicUserSetting.TargetTrackType 'V47
                .TrackID = source.PublicUserSetting.TrackID 'V47
                .TrackName = source.PublicUserSetting.TrackName 'V47
                .IconID = source.PublicUserSetting.IconID

                'TotalPrint
                With .TotalPrint
                    ' Print limits and their on/off switches for total, black-and-white and color
                    ' printing are copied number for number, so a limit of 500 in V611 stays 500
                    ' in V67.
                    .Limit = source.PublicUserSetting.TotalPrint.Limit 'V47
                    .IsLimitOn = source.PublicUserSetting.TotalPrint.IsLimitOn 'V47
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
                    .IsSend = source.PublicUserSetting.ColorSend.IsSend
                End With

                'FunctionLimit  
                With .FunctionLimit
                    ' The public user's function limits are copied as they are, with no "Off"
                    ' check like the one applied to the server-side limits above.
                    .EnablePrint = source.PublicUserSetting.FunctionLimit.EnablePrint 'V63 
                    .EnableScan = source.PublicUserSetting.FunctionLimit.EnableScan 'V63 
                    .EnablePrintSend = source.PublicUserSetting.FunctionLimit.EnablePrintSend 'V63 
                    .EnableCopy = source.PublicUserSetting.FunctionLimit.EnableCopy 'V63 
                    .EnableFaxSend = source.PublicUserSetting.FunctionLimit.EnableFaxSend 'V63 
                    .IsEnableBox = source.PublicUserSetting.FunctionLimit.IsEnableBox 'V65
                    .EnableAddressManualInput = source.PublicUserSetting.FunctionLimit.EnableAddressManualInput 'V65
                    .IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb 'V65
                    .IsEnableAuthDevice = source.PublicUserSetting.FunctionLimit.IsEnableAuthDevice 'V65
                    .IsEnableMobilePrint = source.PublicUserSetting.FunctionLimit.IsEnableMobilePrint 'V65
                    .IsEnableUsbRead = source.PublicUserSetting.FunctionLimit.IsEnableUsbRead 'V65
                    .IsEnableWebBrowser = source.PublicUserSetting.FunctionLimit.IsEnableWebBrowser 'V66
                    .IsEnableFileUpload = source.PublicUserSetting.FunctionLimit.IsEnableFileUpload 'V66
                    .IsEnableFileDownload = source.PublicUserSetting.FunctionLimit.IsEnableFileDownload 'V66
                End With

            End With

        End With

        ' The same object that was passed in, or created, is returned, so callers may use either
        ' the return value or the ByRef variable.
        Return dest
    End Function

    ''' <summary>
    ''' ActiveDirectoryDomainInfo V61 to V67
    ''' </summary>
    Public Shared Function ConvertList(ByVal source As DataObjectV611.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectV67.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
        ' Builds a new V67 domain entry from one V611 entry by copying its index, entry and domain
        ' name; ConvertItem calls it once per list element.
        Dim dest As New DataObjectV67.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

        With dest
            .Index = source.Index
            .Entry = source.Entry
            .ActiveDirectoryDomain = source.ActiveDirectoryDomain
        End With

        Return dest
    End Function

#End Region

  
End Class
End Namespace
