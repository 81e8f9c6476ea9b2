' Converts the V53 user authentication settings into the V69 object model. ConvertItem copies the
' common mode, the authentication mode with its server settings, the track mode and the public
' user settings, and calls ConvertList once for each Active Directory domain entry. Along the way
' it resolves two values. A "DeviceAndServer" auth type is replaced by the default auth type, and
' a "UserSelect" track type becomes a fixed type chosen by the IsNeedTrack flag. It also rebuilds
' five server function limit flags from their string counterparts.
Namespace V53toV69.UserAuth
Public Class CAuthSetting

#Region "Functions"

    ''' <summary>
    ''' Source and all of its nested parts are read without null checks. Dest is created when it is
    ''' Nothing and filled in place otherwise. Its nested objects, such as CommonMode, AuthMode,
    ''' ServerSetting and PublicUserSetting, are never created here, so they must already exist.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CAuthSetting, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV69.Device.UserAuth.CAuthSetting, ByVal IsNeedTrack As Boolean) As DRADEVIO.bt.psa.v4.DataObjectV69.Device.UserAuth.CAuthSetting
        Dim index As Integer = 0
        If dest Is Nothing Then
            dest = New DRADEVIO.bt.psa.v4.DataObjectV69.Device.UserAuth.CAuthSetting()
        End If

        With dest
            With .CommonMode
                .LimitAction = source.CommonMode.LimitAction
                .IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn
                .IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn
            End With
            With .AuthMode

                ' A source whose AuthType is "DeviceAndServer" ends up with its DefaultAuthType
                ' value instead. Any other AuthType is copied unchanged.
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
                    ' A new list replaces whatever dest held. Each source entry is then converted
                    ' in order, so dest ends with exactly as many entries as the source, in the
                    ' same sequence.
                    .ActiveDirectoryDomainInfoList = New DRADEVIO.bt.psa.v4.DataObjectV69.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList()
                    For index = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                        .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Item(index)))
                    Next
                    ' All fields are copied first. The five string checks below then overwrite
                    ' IsEnablePrint, IsEnablePrintSend, IsEnableCopy, IsEnableScan and
                    ' IsEnableFaxSend, so the source booleans for those five have no effect on the
                    ' result. Moving the checks above the copies would reverse that.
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
                        ' Only the exact string "Off" gives False; any other value gives True. For
                        ' example, EnableCopy2 = "Off" together with IsEnableCopy = True in the
                        ' source leaves IsEnableCopy False in dest.
                        Dim Limitsource As DataObjectV53.Device.UserAuth.Parameter.CFunctionLimit = source.AuthMode.ServerSetting.FunctionLimit
                        If Limitsource.EnablePrint2 = "Off" Then
                            ' dest.AuthMode.ServerSetting.FunctionLimit is the same object that
                            ' the enclosing With names, so these writes land on the object being
                            ' filled.
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = False
                        Else
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = True
                        End If
                        If Limitsource.EnablePrintSend2 = "Off" Then
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = False
                        Else
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = True
                        End If
                        If Limitsource.EnableCopy2 = "Off" Then
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = False
                        Else
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = True
                        End If
                        If Limitsource.EnableScan2 = "Off" Then
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = False
                        Else
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = True
                        End If
                        If Limitsource.EnableFaxSend2 = "Off" Then
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = False
                        Else
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = True
                        End If
                    End With
                End With
            End With
            ' TrackType is copied first and then tested on dest. "UserSelect" becomes
            ' "OnWithUserAuthentication" when IsNeedTrack is True and "None" when it is False.
            ' Every other value passes through unchanged.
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

                ' Limits and their switches are copied as they are; nothing here ties Limit to
                ' IsLimitOn.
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

                ' All limits for the public user come from PublicUserSetting.
                With .FunctionLimit
                    ' Unlike the server function limit, these fields are copied directly with no
                    ' step from string to boolean, so the public user's values pass through
                    ' unchanged.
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
    ''' Converts a single domain entry: it returns a new V69 entry holding the source's Index, Entry
    ''' and domain name. ConvertItem calls it once for each item in the source list.
    ''' </summary>
    Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DRADEVIO.bt.psa.v4.DataObjectV69.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
        Dim destItem As New DRADEVIO.bt.psa.v4.DataObjectV69.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo()
        With destItem
            .Index = source.Index
            .Entry = source.Entry
            .ActiveDirectoryDomain = source.ActiveDirectoryDomain
        End With
        Return destItem
    End Function

#End Region

End Class
End Namespace
