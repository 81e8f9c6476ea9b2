' Converts a V65 user authentication setting into V611 form. ConvertItem walks the common mode,
' the auth mode with its server settings and function limits, the track mode and the public user
' settings. It copies most fields directly into sub-objects that dest already holds and calls
' ConvertList once per Active Directory domain entry while rebuilding that list. A few values are
' translated rather than copied. A DeviceAndServer auth type becomes the default auth type. Five
' string switches decide five server function-limit flags. A UserSelect track type is resolved
' through IsNeedTrack.
Imports DRADEVIO.bt.psa.v4.DataObjectV611.Device.UserAuth.Parameter


Namespace V65toV611.UserAuth
    Public Class CAuthSetting

        ''' <summary>
        ''' AuthSettingのデータをV611に変換する
        ''' </summary>
        ''' <param name="source">デバイス情報(V65)</param>
        ''' <param name="dest">デバイス情報(V611)</param>
        ''' <param name="IsNeedTrack">Trackの必要</param>
        ''' <returns>変換後のデバイス情報(V611)</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DataObjectV65.Device.UserAuth.CAuthSetting, ByRef dest As DataObjectV611.Device.UserAuth.CAuthSetting, ByVal IsNeedTrack As Boolean) As DataObjectV611.Device.UserAuth.CAuthSetting
            Dim index As Integer = 0
            If dest Is Nothing Then
                dest = New DataObjectV611.Device.UserAuth.CAuthSetting
            End If
            Dim d As DataObjectV611.Device.UserAuth.CAuthSetting
            ' p through aa are only aliases for dest's sub-objects, so writing through them
            ' changes dest directly.
            Dim p As CCommonMode
            Dim o As CAuthMode
            Dim q As CServerSetting
            Dim r As CTrackMode
            Dim u As CAuthUserSetting
            Dim v As CBwPrint
            Dim x As CColorPrint
            Dim y As CUserColorSend
            Dim z As CFunctionLimit
            Dim aa As CFunctionLimit
            d = dest
            With d
                'CommonMode
                p = d.CommonMode
                ' The limit action and both no-authentication switches are copied unchanged.
                With p
                    .LimitAction = source.CommonMode.LimitAction
                    .IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn
                    .IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn
                End With
                'AuthMode
                o = d.AuthMode
                With o
                    ' A source AuthType of DeviceAndServer is replaced by the source
                    ' DefaultAuthType; for example, DeviceAndServer with DefaultAuthType X yields
                    ' X, while any other AuthType is copied unchanged.
                    If source.AuthMode.AuthType = "DeviceAndServer" Then
                        .AuthType = source.AuthMode.DefaultAuthType
                    Else
                        .AuthType = source.AuthMode.AuthType
                    End If
                    ' The remaining mode flags and the assigned user are copied unchanged; only
                    ' AuthType above is translated.
                    .IsListOn = source.AuthMode.IsListOn
                    .AssignedAuthUser = source.AuthMode.AssignedAuthUser
                    .IsPublicUser = source.AuthMode.IsPublicUser
                    .IsBoxAdmin = source.AuthMode.IsBoxAdmin
                    'ServerSetting
                    q = o.ServerSetting
                    With q
                        .ServerType = source.AuthMode.ServerSetting.ServerType
                        .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
                        .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
                        .NdsTree = source.AuthMode.ServerSetting.NdsTree
                        .NdsContext = source.AuthMode.ServerSetting.NdsContext
                        .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword
                        .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
                        'ActiveDirectoryDomainInfo
                        .ActiveDirectoryDomainInfoList = New CActiveDirectoryDomainInfoList
                        For index = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                            .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(index)))
                        Next
                        ' All fourteen flags are first copied from their V65 boolean counterparts;
                        ' the block below then overwrites five of them.
                        z = .FunctionLimit
                        With z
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
                            .IsEnableWebBrowser = source.AuthMode.ServerSetting.FunctionLimit.IsEnableWebBrowser
                            .IsEnableFileUpload = source.AuthMode.ServerSetting.FunctionLimit.IsEnableFileUpload
                            .IsEnableFileDownload = source.AuthMode.ServerSetting.FunctionLimit.IsEnableFileDownload
                            ' The V65 string fields ending in 2 decide the final value of Print,
                            ' PrintSend, Copy, Scan and FaxSend: a value equal to "Off" gives
                            ' False and any other value gives True. The writes go through dest,
                            ' the same object z refers to, so they replace the boolean copies
                            ' above. Example: IsEnableCopy True with EnableCopy2 "Off" ends as
                            ' False, and IsEnableScan False with EnableScan2 "On" ends as True.
                            ' This block must stay after the plain copies, or the booleans would
                            ' win.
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

                'TrackMode
                r = d.TrackMode
                With r
                    .TrackType = source.TrackMode.TrackType
                    ' Only UserSelect is translated: with IsNeedTrack True it becomes
                    ' OnWithUserAuthentication, otherwise None. Every other track type passes
                    ' through as copied above.
                    If .TrackType = "UserSelect" Then
                        If IsNeedTrack Then
                            .TrackType = "OnWithUserAuthentication"

                        Else
                            .TrackType = "None"
                        End If
                    End If

                End With
                'PublicUserSetting
                u = d.PublicUserSetting
                With u
                    ' The public user's identity, password, track and icon fields are copied as
                    ' they are.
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

                    'TotalPrint
                    With .TotalPrint
                        .Limit = source.PublicUserSetting.TotalPrint.Limit
                        .IsLimitOn = source.PublicUserSetting.TotalPrint.IsLimitOn
                    End With

                    'BwPrint
                    v = .BwPrint
                    With v
                        .IsLimitOn = source.PublicUserSetting.BwPrint.IsLimitOn
                        .IsPrint = source.PublicUserSetting.BwPrint.IsPrint
                        .Limit = source.PublicUserSetting.BwPrint.Limit
                    End With

                    'ColorPrint
                    x = .ColorPrint
                    With x
                        .IsLimitOn = source.PublicUserSetting.ColorPrint.IsLimitOn
                        .IsPrint = source.PublicUserSetting.ColorPrint.IsPrint
                        .Limit = source.PublicUserSetting.ColorPrint.Limit
                    End With
                    'ColorSend
                    y = .ColorSend
                    With y
                        .IsSend = source.PublicUserSetting.ColorSend.IsSend
                    End With
                    'FunctionLimit
                    aa = .FunctionLimit
                    ' Unlike the server FunctionLimit above, the public user's limits are all
                    ' copied directly, including EnablePrint, EnableScan, EnablePrintSend,
                    ' EnableCopy and EnableFaxSend, with no "Off" translation.
                    With aa
                        .EnablePrint = source.PublicUserSetting.FunctionLimit.EnablePrint
                        .EnableScan = source.PublicUserSetting.FunctionLimit.EnableScan
                        .EnablePrintSend = source.PublicUserSetting.FunctionLimit.EnablePrintSend
                        .EnableCopy = source.PublicUserSetting.FunctionLimit.EnableCopy
                        .EnableFaxSend = source.PublicUserSetting.FunctionLimit.EnableFaxSend
                        .IsEnableBox = source.PublicUserSetting.FunctionLimit.IsEnableBox
                        .EnableAddressManualInput = source.PublicUserSetting.FunctionLimit.EnableAddressManualInput
                        .IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb
                        .IsEnableAuthDevice = source.PublicUserSetting.FunctionLimit.IsEnableAuthDevice
                        .IsEnableMobilePrint = source.PublicUserSetting.FunctionLimit.IsEnableMobilePrint
                        .IsEnableUsbRead = source.PublicUserSetting.FunctionLimit.IsEnableUsbRead
                        .IsEnableWebBrowser = source.PublicUserSetting.FunctionLimit.IsEnableWebBrowser
                        .IsEnableFileUpload = source.PublicUserSetting.FunctionLimit.IsEnableFileUpload
                        .IsEnableFileDownload = source.PublicUserSetting.FunctionLimit.IsEnableFileDownload
                    End With
                End With
            End With
            ' Returns dest, the same object the caller's variable now refers to.
            Return dest
        End Function

        ''' <summary>
        ''' Creates a new V611 domain entry and copies Index, Entry and ActiveDirectoryDomain into
        ''' it. D and d1 are the same object, so the filled entry is what is returned. source must
        ''' not be Nothing.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As DataObjectV65.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As CActiveDirectoryDomainInfo
            Dim D As New CActiveDirectoryDomainInfo
            Dim d1 As CActiveDirectoryDomainInfo
            d1 = D
            With d1
                .Index = source.Index
                .Entry = source.Entry
                .ActiveDirectoryDomain = source.ActiveDirectoryDomain
            End With
            Return D
        End Function
    End Class
End Namespace
