' Converts a V60 user-authentication setting into its V65 form. ConvertItem copies the common
' mode, authentication mode, server settings, track mode and public-user settings, and applies a
' few translations. A combined device-and-server auth type collapses to its default type. Five
' server function limits are decided by string switch values. A user-selectable track mode is
' resolved by the caller's IsNeedTrack flag. ConvertList converts one Active Directory domain
' entry, and ConvertItem calls it for each entry of the domain list.
Imports DRADEVIO.bt.psa.v4
Imports DataObjectV65bt = DRADEVIO.bt.psa.v4.DataObjectV65
Imports DataObjectV60bt = DRADEVIO.bt.psa.v4.DataObjectV60
Namespace V60toV65.UserAuth
    Public Class CAuthSetting

        ''' <summary>
        ''' convert user authentication to latest version
        ''' </summary>
        ''' <param name="source">authentication setting version 60</param>
        ''' <param name="dest">authentication setting version latest</param>
        ''' <returns>authentication setting latest</returns>
        Public Shared Function ConvertItem(ByVal source As DataObjectV60bt.Device.UserAuth.CAuthSetting, ByRef dest As DataObjectV65bt.Device.UserAuth.CAuthSetting, ByVal IsNeedTrack As Boolean) As DataObjectV65bt.Device.UserAuth.CAuthSetting

            'add 20101117-----S
            Dim i As Integer = 0
            'add 20101117-----E
            If dest Is Nothing Then
                ' dest is ByRef, so a setting created here is also written back to the caller's
                ' variable. An existing destination is filled in place instead.
                dest = New DataObjectV65bt.Device.UserAuth.CAuthSetting()
            End If
            With dest
                'common
                With .CommonMode
                    .LimitAction = source.CommonMode.LimitAction
                    .IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn
                    .IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn
                End With
                'auth mode
                With .AuthMode
                    ' When the source type is exactly "DeviceAndServer", the source's
                    ' DefaultAuthType is stored instead. Any other type is copied unchanged.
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
                        '20101003 : CL3588 IT 6.2 Add AReqMan309-----S
                        .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
                        ' The domain list is always replaced by a new collection and refilled in
                        ' source order, so entries already in a reused destination are dropped.
                        ' The source list must be non-null for Count to be read.
                        .ActiveDirectoryDomainInfoList = New DRADEVIO.bt.psa.v4.DataObjectV65.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList()
                        For i = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                            .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Item(i)))
                        Next
                        '20101003 : CL3588 IT 6.2 Add AReqMan309-----E
                        .FunctionLimit.IsEnablePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint
                        .FunctionLimit.IsEnableScan = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan
                        .FunctionLimit.IsEnablePrintSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend
                        .FunctionLimit.IsEnableCopy = source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy
                        .FunctionLimit.IsEnableFaxSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend
                        .FunctionLimit.IsEnableBox = source.AuthMode.ServerSetting.FunctionLimit.IsEnableBox
                        .FunctionLimit.IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb
                        .FunctionLimit.EnableAddressManualInput = source.AuthMode.ServerSetting.FunctionLimit.EnableAddressManualInput
                        .FunctionLimit.IsEnableAuthDevice = source.AuthMode.ServerSetting.FunctionLimit.IsEnableAuthDevice
                        .FunctionLimit.IsEnableMobilePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnableMobilePrint
                        .FunctionLimit.IsEnableUsbRead = source.AuthMode.ServerSetting.FunctionLimit.IsEnableUsbRead
                        .FunctionLimit.IsEnableWebBrowser = source.AuthMode.ServerSetting.FunctionLimit.IsEnableWebBrowser
                        .FunctionLimit.IsEnableFileUpload = source.AuthMode.ServerSetting.FunctionLimit.IsEnableFileUpload
                        .FunctionLimit.IsEnableFileDownload = source.AuthMode.ServerSetting.FunctionLimit.IsEnableFileDownload

                        ' The With block targets the source here, so every destination write
                        ' spells out its full path through dest.
                        With source.AuthMode.ServerSetting.FunctionLimit

                            ' Only the exact string "Off" disables a function, and any other text
                            ' enables it. VB's = treats Nothing as an empty string, so Nothing
                            ' also enables it. For example, EnablePrint2 = "Off" gives
                            ' IsEnablePrint = False, and "On" gives True, whatever the boolean
                            ' copied above said.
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
                'track mode
                With .TrackMode
                    ' The source type is copied first and then tested on the destination, so only
                    ' "UserSelect" is rewritten. It becomes "OnWithUserAuthentication" when
                    ' IsNeedTrack is True and "None" otherwise. Every other track type passes
                    ' through unchanged.
                    .TrackType = source.TrackMode.TrackType

                    '#27698 - 20140105 Start
                    If .TrackType = "UserSelect" Then
                        If IsNeedTrack Then
                            .TrackType = "OnWithUserAuthentication"
                        Else
                            .TrackType = "None"
                        End If
                    End If
                    '#27698 - 20140105 End

                End With
                'public user     
                With .PublicUserSetting
                    ' Public-user identity, password, track link and icon are copied unchanged,
                    ' including the password text and the flag saying whether it is overwritten.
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
                    ' Print limits are copied per category: total, black-and-white and colour.
                    ' Each keeps its limit value and whether that limit is switched on.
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

                    ' For colour sending only IsSend is carried over.
                    With .ColorSend
                        '#16183 ADD START 20130528
                        .IsSend = source.PublicUserSetting.ColorSend.IsSend
                        '#16183 ADD END 20130528
                    End With

                    ' Unlike the server function limits above, the public user's limits are copied
                    ' member for member with no "Off" string translation.
                    With .FunctionLimit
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
        ''' Convert authentication common 
        ''' </summary>
        ''' <param name="source">The source item</param>
        ''' <returns>CActiveDirectoryDomainInfo (Latest)</returns>
        Public Shared Function ConvertList(ByVal source As DataObjectV60bt.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectV65bt.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            ' A new V65 entry is built on each call, so the result never shares an object with the
            ' source. Index, Entry and the domain name are the only fields carried over.
            Dim dest As New DataObjectV65bt.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo()
            With dest
                .Index = source.Index
                .Entry = source.Entry
                .ActiveDirectoryDomain = source.ActiveDirectoryDomain
            End With
            Return dest
        End Function
    End Class
End Namespace
