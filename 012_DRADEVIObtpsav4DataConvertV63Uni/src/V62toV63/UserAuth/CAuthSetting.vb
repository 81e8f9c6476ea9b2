' Maps one V62 user authentication and accounting setting onto a V63 one, field by field, in a
' single pass of ConvertItem. DataDatatoV63 calls it with no destination, so a fresh setting is
' built, and passes the app option BulkFunctionConvertUserSelect as IsNeedTrack. Most values are
' copied unchanged, but three are reshaped: a "DeviceAndServer" auth type takes the default auth
' type, the server function limits for print, print-send, copy, scan and fax send are derived from
' their string settings, and a "UserSelect" track type is resolved. ConvertList builds each entry
' of the rebuilt Active Directory domain list.
Imports System.Runtime.Serialization.Formatters.Binary

Namespace V62toV63.UserAuth
    ''' <summary>
    ''' Converts user authentication and accounting settings from V62 to V63.
    ''' </summary>
    Public Class CAuthSetting

        ''' <summary>
        ''' dest is ByRef. Nothing makes a new V63 setting, which is returned and also handed back
        ''' through the argument. IsNeedTrack only matters when the source track type is
        ''' "UserSelect".
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth.CAuthSetting, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV63.Device.UserAuth.CAuthSetting, ByVal IsNeedTrack As Boolean) As DRADEVIO.bt.psa.v4.DataObjectV63.Device.UserAuth.CAuthSetting
            ' Used only as the index of the domain-list loop below.
            Dim CountActive As Integer = 0
            ' A passed-in dest is filled in place. The code writes into its nested objects
            ' (CommonMode, AuthMode with its ServerSetting and FunctionLimit, TrackMode, and
            ' PublicUserSetting with its parts) without creating them, so they must already exist
            ' on dest.
            If (dest Is Nothing) Then
                dest = New DataObjectV63.Device.UserAuth.CAuthSetting()
            End If
            With dest
                '3.1.1 CommonMode
                With .CommonMode
                    ' source and every nested object read below are dereferenced without checks,
                    ' so none of them may be Nothing.
                    .LimitAction = source.CommonMode.LimitAction
                    '3.34 CommoMode.NoAuthPrintOn
                    .IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn
                    '3.35 CommoMode.IsNoAuthPullScanOn
                    .IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn
                End With
                '3.1.2 AuthMode
                With .AuthMode
                    '3.7 AuthMode.nAuthType
                    If source.AuthMode.AuthType = "DeviceAndServer" Then
                        ' For a combined device-and-server type, the V63 setting holds the single
                        ' default type instead. For example, an AuthType of "DeviceAndServer" with
                        ' a DefaultAuthType of D yields an AuthType of D, while any other AuthType
                        ' is copied as is.
                        .AuthType = source.AuthMode.DefaultAuthType
                    Else
                        .AuthType = source.AuthMode.AuthType
                    End If
                    '3.8 AuthMode.bListOn
                    .IsListOn = source.AuthMode.IsListOn
                    '3.9 AuthMode.AssignedAuthUser
                    .AssignedAuthUser = source.AuthMode.AssignedAuthUser
                    .IsPublicUser = source.AuthMode.IsPublicUser
                    '3.9.1 IsBoxAdmin
                    .IsBoxAdmin = source.AuthMode.IsBoxAdmin
                    '3.9.2.1 AuthMode.ServerSetting
                    With .ServerSetting
                        '3.10 AuthMode.ServerSetting.ServerType
                        .ServerType = source.AuthMode.ServerSetting.ServerType
                        ' The domain and directory names are copied as they are, whatever
                        ' ServerType holds.
                        .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
                        .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
                        .NdsTree = source.AuthMode.ServerSetting.NdsTree
                        .NdsContext = source.AuthMode.ServerSetting.NdsContext
                        '3.11 AuthMode.ServerSetting.AuthenticationWithPassword
                        .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword
                        '3.11.1 AuthMode.ServerSetting.DefaultActiveDirectoryDomain
                        .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
                        '3.11.2 AuthMode.ActiveDirectoryDomainInfoList
                        .ActiveDirectoryDomainInfoList = New DataObjectV63.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList
                        ' The list is replaced, not merged, so any entries of a passed-in dest are
                        ' dropped. An empty source list runs the loop zero times (0 To -1) and
                        ' leaves an empty list, and entries keep the source order.
                        For CountActive = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                            .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(CountActive)))
                        Next
                        '3.12.6 AuthMode.ServerSetting.FunctionLimit
                        With .FunctionLimit
                            ' These copies set every server function flag. The five flags for
                            ' print, scan, print-send, copy and fax send are then set again from
                            ' the string settings below, so for those five the later step decides
                            ' the result.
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
                            '3.12.6 AuthMode.ServerSetting.FunctionLimit
                            'Server
                            With source.AuthMode.ServerSetting.FunctionLimit
                                ' Only a value equal to "Off" disables a function, and any other
                                ' value, including an empty or Nothing string, enables it. For
                                ' example, EnablePrint2 "Off" gives IsEnablePrint False, and "On"
                                ' gives True.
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
                '3.1.3 TrackMode
                'MergeSetting
                With .TrackMode
                    ' Resolved after copying. "UserSelect" becomes "OnWithUserAuthentication" when
                    ' IsNeedTrack is set and "None" otherwise, so the V63 result never holds
                    ' "UserSelect". Other types pass through unchanged.
                    .TrackType = source.TrackMode.TrackType
                    If .TrackType = "UserSelect" Then
                        If IsNeedTrack Then
                            ' IsNeedTrack comes from the app option BulkFunctionConvertUserSelect,
                            ' read in DataDatatoV63.
                            .TrackType = "OnWithUserAuthentication"
                        Else
                            .TrackType = "None"
                        End If
                    End If
                End With
                '3.1.4 PublicUser
                'MergeSetting
                With .PublicUserSetting
                    ' The public user's identity, password and track fields are copied unchanged,
                    ' with no mapping of their values.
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
                    ' 3.1.4.1 PublicUser.TotalPrint
                    With .TotalPrint
                        ' Limit and IsLimitOn are copied separately and without range checks, so a
                        ' limit value is carried over even when its switch is off.
                        .Limit = source.PublicUserSetting.TotalPrint.Limit
                        .IsLimitOn = source.PublicUserSetting.TotalPrint.IsLimitOn
                    End With
                    '3.1.4.2 PublicUser.BwPrint
                    With .BwPrint
                        .IsLimitOn = source.PublicUserSetting.BwPrint.IsLimitOn
                        .IsPrint = source.PublicUserSetting.BwPrint.IsPrint
                        .Limit = source.PublicUserSetting.BwPrint.Limit
                    End With
                    '3.1.4.3 PublicUser.ColorPrint
                    With .ColorPrint
                        .IsLimitOn = source.PublicUserSetting.ColorPrint.IsLimitOn
                        .IsPrint = source.PublicUserSetting.ColorPrint.IsPrint
                        .Limit = source.PublicUserSetting.ColorPrint.Limit
                    End With
                    '3.1.4.4 PublicUser.ColorSend
                    With .ColorSend
                        .IsSend = source.PublicUserSetting.ColorSend.IsSend
                    End With
                    '3.38.5 PublicUser.FunctionLimit
                    With .FunctionLimit
                        ' Unlike the server function limits above, the public user's string
                        ' settings are copied as strings, and no "Off" or monochrome mapping is
                        ' applied to them.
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
                        '2.7.16 FunctionLimitConvert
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
        ''' Builds a new V63 domain entry on every call. Index, Entry and ActiveDirectoryDomain are
        ''' copied unchanged.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DRADEVIO.bt.psa.v4.DataObjectV63.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            ' Called once per source entry by the loop in ConvertItem, so each result is a
            ' separate object and the V63 list follows the source order. source must not be
            ' Nothing.
            Dim ActiveDirectoryDomainInfo As New DRADEVIO.bt.psa.v4.DataObjectV63.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            With ActiveDirectoryDomainInfo
                .Index = source.Index
                .Entry = source.Entry
                .ActiveDirectoryDomain = source.ActiveDirectoryDomain
            End With
            Return ActiveDirectoryDomainInfo

        End Function

    End Class
End Namespace
