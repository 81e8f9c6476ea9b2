' Converts a v60 user authentication setting into the v612 model. ConvertItem goes through the
' common mode, the auth mode with its server setting, the track mode and the public user setting.
' It copies most values straight across but changes three kinds of value: a "DeviceAndServer" auth
' type, five server function limits read from strings, and a "UserSelect" track type. ConvertList
' converts one Active Directory domain entry, and ConvertItem calls it once per entry. ConvertItem
' fills an existing ByRef target or creates one when given Nothing.
Namespace V60toV612.UserAuth
    ''' <summary>
    ''' User Auth Setting convertor
    ''' </summary>
    Public Class CAuthSetting
        ''' <summary>
        ''' Represent 1 user Auth setting item data convert to CVS with V60 data
        ''' </summary>
        ''' <param name="dest">Auth setting V612</param>
        ''' <param name="IsNeedTrack">Check d-Bridge V3 option exist</param>
        ''' <returns>Return Auth setting V612</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As psa.v4.DataObjectV60.Device.UserAuth.CAuthSetting,
                                           ByRef dest As psa.v4.DataObjectV612.Device.UserAuth.CAuthSetting,
                                           ByVal IsNeedTrack As Boolean
                                           ) As psa.v4.DataObjectV612.Device.UserAuth.CAuthSetting
            Dim i As Integer = 0
            ' When dest is Nothing, as the device converter passes it, a new setting is created
            ' and also written back to the caller's variable. None of the source parts read below
            ' is checked for Nothing: CommonMode, AuthMode and its ServerSetting, FunctionLimit
            ' and domain list, TrackMode, and PublicUserSetting with its sub-objects. All of them
            ' must be present.
            If (dest Is Nothing) Then
                dest = New psa.v4.DataObjectV612.Device.UserAuth.CAuthSetting
            End If
            With dest
                'Common mode
                With .CommonMode
                    ' The limit action and the no-auth print and pull-scan switches are copied
                    ' unchanged.
                    .LimitAction = source.CommonMode.LimitAction
                    .IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn
                    .IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn
                End With
                'Auth mode
                With .AuthMode
                    ' The v612 side keeps only one auth type. A v60 "DeviceAndServer" is replaced
                    ' by whatever the source's DefaultAuthType holds, and any other AuthType value
                    ' is copied unchanged.
                    If source.AuthMode.AuthType = "DeviceAndServer" Then
                        .AuthType = source.AuthMode.DefaultAuthType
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
                        ' The domain list is always replaced by a new one, which drops any entries
                        ' dest held. Each source entry is converted by ConvertList and appended in
                        ' index order, so an empty source gives an empty list.
                        .ActiveDirectoryDomainInfoList = New psa.v4.DataObjectV612.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList
                        For i = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                            .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(i)))
                        Next
                        With .FunctionLimit
                            ' These boolean flags are copied first. IsEnablePrint, IsEnableScan,
                            ' IsEnablePrintSend, IsEnableCopy and IsEnableFaxSend are then
                            ' overwritten below from the string fields, so only the other flags
                            ' keep the values copied here.
                            .IsEnablePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint
                            .IsEnableScan = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan
                            .IsEnablePrintSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend
                            .IsEnableCopy = source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy
                            .IsEnableFaxSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend
                            .IsEnableBox = source.AuthMode.ServerSetting.FunctionLimit.IsEnableBox
                            .IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb
                            .EnableAddressManualInput = source.AuthMode.ServerSetting.FunctionLimit.EnableAddressManualInput
                            .IsEnableAuthDevice = source.AuthMode.ServerSetting.FunctionLimit.IsEnableAuthDevice
                            '------ add 20150107 start----------------
                            .IsEnableMobilePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnableMobilePrint
                            .IsEnableUsbRead = source.AuthMode.ServerSetting.FunctionLimit.IsEnableUsbRead
                            .IsEnableWebBrowser = source.AuthMode.ServerSetting.FunctionLimit.IsEnableWebBrowser
                            .IsEnableFileUpload = source.AuthMode.ServerSetting.FunctionLimit.IsEnableFileUpload
                            .IsEnableFileDownload = source.AuthMode.ServerSetting.FunctionLimit.IsEnableFileDownload
                            '------ add 20150107 end----------------
                            'Convert EnableXXX to IsEnableXXX
                            With source.AuthMode.ServerSetting.FunctionLimit
                                ' Inside this With the implicit target is the source, so the
                                ' writes name dest in full. Each string field maps to a boolean:
                                ' exactly "Off" gives False and any other value gives True. For
                                ' example, an EnablePrint2 of "On" sets IsEnablePrint to True.
                                If (.EnablePrint2 = "Off") Then
                                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = False
                                Else
                                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = True
                                End If

                                If (.EnablePrintSend2 = "Off") Then
                                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = False
                                Else
                                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = True
                                End If

                                If (.EnableCopy2 = "Off") Then
                                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = False
                                Else
                                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = True
                                End If

                                If (.EnableScan2 = "Off") Then
                                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = False
                                Else
                                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = True
                                End If

                                If (.EnableFaxSend2 = "Off") Then
                                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = False
                                Else
                                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = True
                                End If

                            End With
                        End With
                    End With
                End With
                'Track mode
                With .TrackMode
                    ' The source track type is copied first, and then only "UserSelect" is
                    ' remapped. With IsNeedTrack True it becomes "OnWithUserAuthentication",
                    ' otherwise "None". Every other value passes through unchanged.
                    .TrackType = source.TrackMode.TrackType
                    If (.TrackType = "UserSelect") Then
                        If (IsNeedTrack) Then
                            .TrackType = "OnWithUserAuthentication"
                        Else
                            .TrackType = "None"
                        End If
                    End If
                End With
                'Public user setting
                With .PublicUserSetting
                    ' The public user values, including the password, icon, track fields and the
                    ' print and send limits below, are copied as they are.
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
                    'TotalPrint Limit
                    With .TotalPrint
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
                        .IsSend = source.PublicUserSetting.ColorSend.IsSend
                    End With
                    'Public user setting function limit
                    With .FunctionLimit
                        ' Unlike the server setting, the public user function limits are copied
                        ' one to one under the same names and types, with no "Off" mapping.
                        .EnablePrint = source.PublicUserSetting.FunctionLimit.EnablePrint
                        .EnableScan = source.PublicUserSetting.FunctionLimit.EnableScan
                        .EnablePrintSend = source.PublicUserSetting.FunctionLimit.EnablePrintSend
                        .EnableCopy = source.PublicUserSetting.FunctionLimit.EnableCopy
                        .EnableFaxSend = source.PublicUserSetting.FunctionLimit.EnableFaxSend
                        .IsEnableBox = source.PublicUserSetting.FunctionLimit.IsEnableBox
                        .EnableAddressManualInput = source.PublicUserSetting.FunctionLimit.EnableAddressManualInput
                        .IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb
                        .IsEnableAuthDevice = source.PublicUserSetting.FunctionLimit.IsEnableAuthDevice
                        '------ add 20150107 start----------------
                        .IsEnableMobilePrint = source.PublicUserSetting.FunctionLimit.IsEnableMobilePrint
                        .IsEnableUsbRead = source.PublicUserSetting.FunctionLimit.IsEnableUsbRead
                        .IsEnableWebBrowser = source.PublicUserSetting.FunctionLimit.IsEnableWebBrowser
                        .IsEnableFileUpload = source.PublicUserSetting.FunctionLimit.IsEnableFileUpload
                        .IsEnableFileDownload = source.PublicUserSetting.FunctionLimit.IsEnableFileDownload
                        '------ add 20150107 end----------------
                    End With

                End With

            End With
            Return dest
        End Function

        ''' <summary>
        ''' Convert item by item in list constructor
        ''' </summary>
        ''' <param name="source">Data of list constructor item of device v60</param>
        ''' <returns>Return data of list constructor item of device v612</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertList(ByVal source As DataObjectV60.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectV612.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            ' Each call returns a new v612 entry with Index, Entry and domain copied, so the
            ' converted list shares no entry objects with the source.
            Dim destActiveDir As New DataObjectV612.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            With destActiveDir
                .Index = source.Index
                .Entry = source.Entry
                .ActiveDirectoryDomain = source.ActiveDirectoryDomain
            End With
            Return destActiveDir
        End Function

    End Class
End Namespace
