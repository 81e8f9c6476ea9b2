' Converts the V612 user authentication setting into its V72 form. ConvertItem copies the common
' mode, the authentication mode with its server settings, the track mode and the public user
' settings in one pass, and calls ConvertList once per Active Directory domain entry. Most fields
' are copied unchanged, but a few are rewritten. A 'DeviceAndServer' auth type is replaced by the
' default auth type, five server function limits are recomputed from string switches, and a
' 'UserSelect' track type is resolved to a fixed type using IsNeedTrack.
Imports DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.Parameter


Namespace V612toV72.UserAuth
Public Class CAuthSetting
    ''' <summary>
    ''' CAuthSettingをコンバート
    ''' </summary>
    ''' <param name="source">CAuthSetting@V612</param>
    ''' <param name="dest">CAuthSetting@V72</param>
    ''' <returns>CAuthSetting@V72</returns>
    Public Shared Function ConvertItem(ByVal source As DataObjectV612.Device.UserAuth.CAuthSetting, ByRef dest As DataObjectV72.Device.UserAuth.CAuthSetting, ByVal IsNeedTrack As Boolean) As DataObjectV72.Device.UserAuth.CAuthSetting
        Dim m As Integer = Nothing
        ' Passing Nothing as dest allocates a new V72 setting. Otherwise dest is filled in place,
        ' so any V72 member not assigned below keeps its prior value. IsNeedTrack matters only
        ' when the source track type is 'UserSelect'.
        If dest Is Nothing Then dest = New DataObjectV72.Device.UserAuth.CAuthSetting
        With dest
            With .CommonMode
                .LimitAction = source.CommonMode.LimitAction
                .IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn
                .IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn
            End With
            With .AuthMode
                ' 'DeviceAndServer' is never carried over as an auth type; the source's
                ' DefaultAuthType takes its place. Any other auth type is copied as it is.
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

                    ' The V72 domain list is replaced with a fresh list rather than appended to,
                    ' so entries already in dest are dropped. Source entries are converted one by
                    ' one in index order; an empty source list leaves the new list empty.
                    .ActiveDirectoryDomainInfoList = New CActiveDirectoryDomainInfoList
                    For m = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                        .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Item(m)))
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
                        ' The print, print-send, copy, scan and fax-send flags were just copied as
                        ' booleans, but the string switches below overwrite them, so the string
                        ' values win. Only the text 'Off' gives False. Any other value gives True,
                        ' including an empty string or Nothing, because Visual Basic compares
                        ' Nothing as an empty string.
                        With source.AuthMode.ServerSetting.FunctionLimit
                            ' The inner With now targets the source object, so each write must
                            ' name dest explicitly to reach the V72 function limits.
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
            With .TrackMode
                .TrackType = source.TrackMode.TrackType
                ' Track types other than 'UserSelect' pass through unchanged. For example,
                ' 'UserSelect' with IsNeedTrack True becomes 'OnWithUserAuthentication', and with
                ' IsNeedTrack False it becomes 'None'.
                If .TrackType = "UserSelect" Then
                    If IsNeedTrack = True Then
                        .TrackType = "OnWithUserAuthentication"

                    Else
                        .TrackType = "None"
                    End If
                End If
            End With
            ' All public user fields are copied unchanged, including the password and the
            ' overwrite flag. Unlike the server function limits above, the public user's Enable
            ' values are taken directly, with no 'Off' mapping.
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
                ' Each quota limit is copied together with its IsLimitOn flag, so a limit is
                ' active in V72 exactly when it was active in V612.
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

#Region "インスタンス作成"

    ''' <summary>
    ''' Converts a single domain entry, not a list. It returns a new V72 object holding the same
    ''' index, entry and domain values, and it does not modify source.
    ''' </summary>
    Public Shared Function ConvertList(ByVal source As DataObjectV612.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectV72.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
        Dim tmpList As New DataObjectV72.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
        With tmpList
            .Index = source.Index
            .Entry = source.Entry
            .ActiveDirectoryDomain = source.ActiveDirectoryDomain
        End With
        Return tmpList
    End Function

#End Region

End Class
End Namespace
