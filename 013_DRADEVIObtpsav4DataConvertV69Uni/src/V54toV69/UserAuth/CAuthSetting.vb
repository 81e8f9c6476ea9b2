' Converts the 5.4 user authentication settings into the 6.9 model. ConvertItem copies the common
' mode, the authentication mode with its server setting, the track mode and the public user blocks
' field by field, and calls ConvertList once per Active Directory domain entry. Three places
' change values instead of copying them. A DeviceAndServer auth type becomes the source's default
' auth type, five string function limits of the server setting are folded into booleans, and a
' UserSelect track type is resolved by the caller's IsNeedTrack flag. The destination is filled in
' place, or created when given as Nothing.
Imports DRADEVIO.bt.psa.v4.DataObjectV54
Imports DRADEVIO.bt.psa.v4.DataObjectV54.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV54.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV54.Device.UserAuth.Parameter
Imports DataObjectV69 = DRADEVIO.bt.psa.v4.DataObjectV69
Imports DRADEVIO.bt.psa.v4.DataConvertV69.UnityToUnity.V54toV69

Namespace V54toV69.UserAuth
    ''' <summary>
    ''' Class CAuthSetting
    ''' </summary>
Public Class CAuthSetting
    ''' <summary>
    ''' ConvertItem Unity AuthSetting 5.4 To 6.0
    ''' </summary>
    ''' <param name="source">AuthSetting 5.4</param>
    ''' <param name="dest">AuthSetting 6.0</param>
    ''' <returns>AuthSetting 6.0</returns>
    Public Shared Function ConvertItem(ByVal source As DataObjectV54.Device.UserAuth.CAuthSetting, ByRef dest As DataObjectV69.Device.UserAuth.CAuthSetting, ByVal IsNeedTrack As Boolean) As DataObjectV69.Device.UserAuth.CAuthSetting
        Dim i As Integer = 0
        ' With dest ByRef, passing Nothing creates the setting and hands it back through the
        ' caller's variable as well as the return value. CConvertDevice passes Nothing, so that
        ' path always gets a new object.
        If dest Is Nothing Then dest = New DataObjectV69.Device.UserAuth.CAuthSetting()
        With dest
            ' The nested blocks are filled in place. The destination's constructor must therefore
            ' already supply CommonMode, AuthMode with its ServerSetting and FunctionLimit,
            ' TrackMode, and PublicUserSetting with its limit blocks.
            With .CommonMode
                .LimitAction = source.CommonMode.LimitAction
                .IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn
                .IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn
            End With
            With .AuthMode
                ' A combined DeviceAndServer mode is collapsed to the source's DefaultAuthType, so
                ' the 6.9 setting carries a single auth type, and every other value is copied as
                ' is. For example, AuthType DeviceAndServer with DefaultAuthType X gives X.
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
                    ' A new list replaces whatever dest held, and each source entry is then
                    ' converted and appended in index order. An empty source list leaves the new
                    ' list empty.
                    .ActiveDirectoryDomainInfoList = New DataObjectV69.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList()

                    For i = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                        .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(i)))
                    Next

                    With .FunctionLimit
                        ' These fields are copied first. Five of them (print, scan, print send,
                        ' copy and fax send) are overwritten just below, so only the other seven
                        ' keep the plain copied value.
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

                        ' Inside this With the leading dot refers to the source limit, so the
                        ' destination is named in full. This block must stay after the plain
                        ' copies, or the copies would undo it.
                        With source.AuthMode.ServerSetting.FunctionLimit
                            ' Only the exact string Off gives False, and any other value gives
                            ' True, so the source's own boolean for that function is ignored. For
                            ' example, EnablePrint2 = OnLoginedUserOnly with IsEnablePrint = False
                            ' still yields True.
                            If .EnablePrint2 = "Off" Then
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = False
                            Else
                                'Other selection set is "On" + "OnLoginedUserOnly" -> to "true"
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = True
                            End If
                            If .EnablePrintSend2 = "Off" Then
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = False
                            Else
                                'Other selection set is "On" + "OnLoginedUserOnly" -> to "true"
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = True
                            End If
                            If .EnableCopy2 = "Off" Then
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = False
                            Else
                                'Other selection set is "On" + "OnLoginedUserOnly" -> to "true"
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = True
                            End If
                            If .EnableScan2 = "Off" Then
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = False
                            Else
                                'Other selection set is "On" + "OnLoginedUserOnly" -> to "true"
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = True
                            End If
                            If .EnableFaxSend2 = "Off" Then
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = False
                            Else
                                'Other selection set is "On" + "OnLoginedUserOnly" -> to "true"
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = True
                            End If
                        End With
                    End With
                End With
            End With
            ' The track type is copied and then UserSelect is resolved: IsNeedTrack True turns it
            ' into OnWithUserAuthentication, and False turns it into None. Any other track type
            ' passes through unchanged.
            With .TrackMode
                .TrackType = source.TrackMode.TrackType
                If .TrackType = "UserSelect" Then
                    If IsNeedTrack Then
                        .TrackType = "OnWithUserAuthentication"
                    Else
                        .TrackType = "None"
                    End If
                End If

            End With
            ' The public user block is copied without any remapping, including the password, the
            ' track fields and the print limits.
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
                    ' Unlike the server setting, the public user's string-valued function limits
                    ' are copied straight across, with no folding into booleans.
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
                End With

            End With
        End With
        Return dest
    End Function

    ''' <summary>
    ''' Convert ActiveDomain List Version 5.4
    ''' </summary>
    ''' <param name="source">ActiveDomain List Version 5.4</param>
    ''' <returns>ActiveDomain List Version6</returns>
    Public Shared Function ConvertList(ByVal source As CActiveDirectoryDomainInfo) As DataObjectV69.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
        ' A new 6.9 item is built on every call, and Index, Entry and the domain name are the only
        ' fields carried over. The source entry must be non-Nothing.
        Dim item As DataObjectV69.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo = New DataObjectV69.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo()
        With item
            .Index = source.Index
            .Entry = source.Entry
            .ActiveDirectoryDomain = source.ActiveDirectoryDomain
        End With
        Return item
    End Function
End Class
End Namespace
