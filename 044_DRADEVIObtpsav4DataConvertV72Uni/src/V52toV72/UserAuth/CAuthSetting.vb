' Converts a V52 user-authentication setting into its V72 form. The conversion covers the common
' mode, the authentication mode with its server settings and Active Directory domain list, the
' track mode and the public user setting. ConvertItem writes into dest's nested sub-objects in
' place and creates dest only when it is Nothing. It calls ConvertList once per domain entry. Most
' values are copied directly. Three kinds are rewritten: a "DeviceAndServer" auth type, the five
' string "…2" function-limit values that override their boolean counterparts, and a "UserSelect"
' track type, which is resolved with IsNeedTrack.
Namespace V52toV72.UserAuth
    Public Class CAuthSetting
        ''' <summary>
        ''' Convert USER AUTHENTICATION -- setting to newer version
        ''' </summary>
        ''' <param name="dest"></param>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DataObjectV52.Device.UserAuth.CAuthSetting,
                                           ByRef dest As DataObjectV72.Device.UserAuth.CAuthSetting,
                                           ByVal IsNeedTrack As Boolean) As DataObjectV72.Device.UserAuth.CAuthSetting
            ' Loop index for the Active Directory domain list.
            Dim I As Integer = 0

            ' dest is ByRef. CConvertDevice passes Nothing, so a new setting is built there. An
            ' existing dest keeps any fields not written below.
            If (dest Is Nothing) Then
                dest = New DataObjectV72.Device.UserAuth.CAuthSetting
            End If

            With dest
                ' Common function setting
                With .CommonMode
                    .LimitAction = source.CommonMode.LimitAction
                    .IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn
                    .IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn
                End With

                ' Authentication function setting 
                With .AuthMode

                    ' The combined V52 type is replaced by the source's DefaultAuthType, so V72
                    ' receives a single type. Any other value is copied verbatim.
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


                        ' A new list replaces whatever dest held. Each source entry is converted
                        ' by ConvertList and appended in source order.
                        .ActiveDirectoryDomainInfoList = New DataObjectV72.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList
                        For I = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                            .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(I)))
                        Next

                        ' These booleans are copied first, but print, scan, print-send, copy and
                        ' fax-send are overwritten just below from the string values.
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

                        ' For each of the five functions, only the exact string "Off" gives False
                        ' and anything else gives True. For example, EnableCopy2 = "On" yields
                        ' IsEnableCopy True even if IsEnableCopy was False in the source.
                        With source.AuthMode.ServerSetting.FunctionLimit
                            If .EnablePrint2 = "Off" Then
                                ' dest is named explicitly because the enclosing With now refers
                                ' to the source's FunctionLimit.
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

                ' Track setting
                With .TrackMode
                    ' Only "UserSelect" is rewritten: IsNeedTrack True gives
                    ' "OnWithUserAuthentication" and False gives "None". Every other track type
                    ' passes through unchanged.
                    .TrackType = source.TrackMode.TrackType
                    If (.TrackType = "UserSelect") Then
                        If (IsNeedTrack) Then
                            .TrackType = "OnWithUserAuthentication"
                        Else
                            .TrackType = "None"
                        End If
                    End If
                End With
                ' Copy public user
                With .PublicUserSetting
                    ' Public user identity, password and tracking fields are copied unchanged. The
                    ' nested limit objects below are filled in place, so they must already exist
                    ' on dest.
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

                    'Print Service Function -- Total Print
                    With .TotalPrint
                        .Limit = source.PublicUserSetting.TotalPrint.Limit
                        .IsLimitOn = source.PublicUserSetting.TotalPrint.IsLimitOn
                    End With

                    'Print Service Function -- Black Print
                    With .BwPrint
                        .IsLimitOn = source.PublicUserSetting.BwPrint.IsLimitOn
                        .IsPrint = source.PublicUserSetting.BwPrint.IsPrint
                        .Limit = source.PublicUserSetting.BwPrint.Limit
                    End With


                    'Print Service Function -- Color  Print
                    With .ColorPrint
                        .IsLimitOn = source.PublicUserSetting.ColorPrint.IsLimitOn
                        .IsPrint = source.PublicUserSetting.ColorPrint.IsPrint
                        .Limit = source.PublicUserSetting.ColorPrint.Limit
                    End With

                    'Send Service Function -- Color Send
                    With .ColorSend
                        .IsSend = source.PublicUserSetting.ColorSend.IsSend
                    End With

                    'Public User Access

                    With .FunctionLimit
                        ' The first five access values come from the server setting's
                        ' FunctionLimit, not from the public user's own FunctionLimit. The
                        ' remaining seven come from the public user's FunctionLimit.
                        .EnablePrint = source.AuthMode.ServerSetting.FunctionLimit.EnablePrint
                        .EnableScan = source.AuthMode.ServerSetting.FunctionLimit.EnableScan
                        .EnablePrintSend = source.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend
                        .EnableCopy = source.AuthMode.ServerSetting.FunctionLimit.EnableCopy
                        .EnableFaxSend = source.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend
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
            ' The same object that dest now refers to, so the caller can use either the return
            ' value or the ByRef argument.
            Return dest
        End Function


        ''' <summary>
        ''' Converts one domain entry rather than a list, returning a new object with Index, Entry
        ''' and the domain name copied.
        ''' </summary>
        Public Shared Function ConvertList(source As DataObjectV52.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectV72.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            Dim objRtnValue As New DataObjectV72.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo()
            With objRtnValue
                .Index = source.Index
                .Entry = source.Entry
                .ActiveDirectoryDomain = source.ActiveDirectoryDomain
            End With
            Return objRtnValue
        End Function

    End Class
End Namespace
