' Converts the V66s user-authentication setting into the V69 form. ConvertItem copies the common
' mode, the authentication mode with its server setting, the track mode and the public-user
' setting field by field. On the way it applies three rewrites: a DeviceAndServer authentication
' type becomes the default type, five server function limits are derived from their string
' counterparts, and a UserSelect track type is resolved by the caller's flag. ConvertList converts
' one Active Directory domain entry and is called once per entry from ConvertItem.
Namespace V66stoV69.UserAuth
    Public Class CAuthSetting

        ''' <summary>
        ''' Fills dest in place when given, otherwise allocates it, and returns that same object.
        ''' Only dest itself is created here. CommonMode, AuthMode, ServerSetting, FunctionLimit,
        ''' TrackMode, PublicUserSetting and its counters are written into, so they must already
        ''' exist on dest, and the matching source sub-objects must be non-null. IsNeedTrack matters
        ''' only when the track type is UserSelect.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV66s.Device.UserAuth.CAuthSetting, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV69.Device.UserAuth.CAuthSetting, ByVal IsNeedTrack As Boolean) As DRADEVIO.bt.psa.v4.DataObjectV69.Device.UserAuth.CAuthSetting
            Dim intIndex As Integer = 0
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV69.Device.UserAuth.CAuthSetting
            End If
            With dest
                With .CommonMode
                    .LimitAction = source.CommonMode.LimitAction
                    .IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn
                    .IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn
                End With
                With .AuthMode
                    ' A DeviceAndServer type is not carried over as such; the source's default
                    ' type takes its place. For example, AuthType DeviceAndServer with
                    ' DefaultAuthType X gives X. Any other value is copied verbatim.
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
                        ' A new list replaces any list dest already held, so entries are never
                        ' merged. Each source entry becomes a new V69 entry, in the same order,
                        ' through ConvertList; an empty source list leaves the new list empty.
                        .ActiveDirectoryDomainInfoList = New DRADEVIO.bt.psa.v4.DataObjectV69.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList
                        For intIndex = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                            .ActiveDirectoryDomainInfoList.Add(DataConvertV69.UnityToUnity.V66stoV69.UserAuth.CAuthSetting.ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(intIndex)))
                        Next
                        With .FunctionLimit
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
                            'Scan BS Option WS DS v4.1 [Start]
                            With source.AuthMode.ServerSetting.FunctionLimit
                                Select Case .EnablePrint2
                                    Case "Off"
                                        dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = False
                                    Case Else
                                        dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = True
                                End Select

                                Select Case .EnablePrintSend2
                                    Case "Off"
                                        dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = False
                                    Case Else
                                        dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = True
                                End Select

                                Select Case .EnableCopy2
                                    Case "Off"
                                        dest.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = False
                                    Case Else
                                        dest.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = True
                                End Select

                                Select Case .EnableScan2
                                    Case "Off"
                                        dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = False
                                    Case Else
                                        dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = True
                                End Select

                                Select Case .EnableFaxSend2
                                    Case "Off"
                                        dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = False
                                    Case Else
                                        dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = True
                                End Select
                            End With
                            'Scan BS Option WS DS v4.1 [End]
                        End With
                    End With
                End With
                With .TrackMode
                    .TrackType = source.TrackMode.TrackType
                    '
                    'TrackType
                    '
                    '変換されるTrackTypeが"UserSelect"の場合 
                    If .TrackType = "UserSelect" Then
                        If IsNeedTrack Then
                            '一括対象
                            .TrackType = "OnWithUserAuthentication"
                        Else
                            '一括処理
                            .TrackType = "None"
                        End If
                    End If
                End With
                ' The public user's identity, credentials and track assignment are copied
                ' verbatim, including the password and its overwrite flag; no value is checked or
                ' transformed.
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
                    ' Each counter copies its limit and its on/off switch separately, so a limit
                    ' keeps its number even when its switch is off.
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
                    ' Unlike the server-side limits above, the public user's limits get no Off
                    ' mapping. The EnablePrint-style fields are carried across as they are instead
                    ' of being folded into IsEnable booleans.
                    With .FunctionLimit
                        ' All limits for the public user come from PublicUserSetting.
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
            Return dest
        End Function

        ''' <summary>
        ''' Builds a new V69 domain entry from one V66s entry, copying its index, entry value and
        ''' domain name. The source must be non-null.
        ''' </summary>
        Public Shared Function ConvertList( _
                               ByVal source As DRADEVIO.bt.psa.v4.DataObjectV66s.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo _
                                         ) As DRADEVIO.bt.psa.v4.DataObjectV69.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            Dim objDest As New DRADEVIO.bt.psa.v4.DataObjectV69.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            With objDest
                .Index = source.Index
                .Entry = source.Entry
                .ActiveDirectoryDomain = source.ActiveDirectoryDomain
            End With
            Return objDest
        End Function
    End Class
End Namespace
