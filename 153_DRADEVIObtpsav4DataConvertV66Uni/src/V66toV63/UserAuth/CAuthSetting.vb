' Converts a V66 user authentication setting into the V63 model. ConvertItem copies the common
' mode, the authentication mode with its server setting, the track mode and the public user
' setting. Along the way it rewrites the 'DeviceAndExtServer' auth type, the string-based server
' function limits and the 'UserSelect' track type. ConvertList converts one Active Directory
' domain entry and is called once per entry while ConvertItem rebuilds the domain list. The
' caller's IsNeedTrack flag decides how a user-selected track type is resolved.
Option Strict On
Option Explicit On
Imports DRADEVIO.bt.psa.v4.DataObjectV63.Device.UserAuth

Namespace V66toV63.UserAuth

    Public Class CAuthSetting
        ''' <summary>
        ''' Reuses dest when one is given and creates it when it is Nothing; because dest is ByRef,
        ''' the caller's variable receives the new instance. source and all of its nested groups are
        ''' dereferenced without checks and must not be Nothing.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV66.Device.UserAuth.CAuthSetting, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV63.Device.UserAuth.CAuthSetting, ByVal IsNeedTrack As Boolean) As DRADEVIO.bt.psa.v4.DataObjectV63.Device.UserAuth.CAuthSetting
            Dim i As Integer = 0
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV63.Device.UserAuth.CAuthSetting
            End If
            With dest
                With .CommonMode
                    .LimitAction = source.CommonMode.LimitAction
                    .IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn
                    .IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn
                End With
                With .AuthMode
                    ' Only 'DeviceAndExtServer' is changed, to 'Device'; 'DeviceAndServer' and
                    ' every other value are copied unchanged by the other two branches.
                    If source.AuthMode.AuthType = "DeviceAndServer" Then
                        .AuthType = source.AuthMode.AuthType
                    Else
                        If source.AuthMode.AuthType = "DeviceAndExtServer" Then
                            .AuthType = "Device"
                        Else
                            .AuthType = source.AuthMode.AuthType
                        End If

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
                        'Ver.2.0 AddStart
                        .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword
                        'Ver.2.0 AddEnd

                        'Ver.2.0 Add
                        .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
                        ' The V63 domain list is always replaced, so entries dest held before are
                        ' discarded. Each source entry is converted by ConvertList in list order,
                        ' using the counter i declared at the top of the method.
                        .ActiveDirectoryDomainInfoList = New Parameter.CActiveDirectoryDomainInfoList
                        For i = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                            .ActiveDirectoryDomainInfoList.Add(CAuthSetting.ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(i)))
                        Next
                        'Ver.2.0 Add

                        'FuncMethodColorMode v4
                        With .FunctionLimit


                            ' These Boolean copies are only starting values. For print, scan,
                            ' print-send, copy and fax send, the string fields checked below
                            ' overwrite them, so only the remaining flags keep the copied value.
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


                            ' Inside this block the With target is the source function limit, so
                            ' the destination has to be written through its full dest path.
                            With source.AuthMode.ServerSetting.FunctionLimit

                                ' Each V66 string setting maps to a V63 Boolean: exactly 'Off'
                                ' gives False and any other value gives True. For example,
                                ' EnablePrint2 = 'BlackOnly' makes IsEnablePrint True even when
                                ' the V66 IsEnablePrint was False.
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
                    ' The track type is copied first and only 'UserSelect' is then resolved:
                    ' IsNeedTrack True gives 'OnWithUserAuthentication' and False gives 'None'.
                    ' All other types pass through unchanged.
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

                    ' The password and its overwrite flag are copied exactly as stored in the V66
                    ' object.
                    .OverWritePassword = source.PublicUserSetting.OverWritePassword

                    .Password = source.PublicUserSetting.Password
                    .TargetTrackType = source.PublicUserSetting.TargetTrackType
                    .TrackID = source.PublicUserSetting.TrackID
                    .TrackName = source.PublicUserSetting.TrackName
                    .IconID = source.PublicUserSetting.IconID
                    'PSA Ver.2.0 Modi Start
                    With .TotalPrint
                        ' Print limits are copied as raw counts and on/off flags, with no check
                        ' against each other or against the colour limits below.
                        .Limit = source.PublicUserSetting.TotalPrint.Limit
                        .IsLimitOn = source.PublicUserSetting.TotalPrint.IsLimitOn
                    End With
                    'PSA Ver.2.0 Modi End

                    'PSA Ver.2.0 Add Start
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

                    'PSA Ver.2.0 Add End
                    With .ColorSend
                        ' Only the IsSend flag of the colour send setting is copied.
                        .IsSend = source.PublicUserSetting.ColorSend.IsSend
                    End With
                    With .FunctionLimit

                        ' Unlike the server function limit above, the public user's print, scan,
                        ' print-send, copy and fax-send settings are copied as strings unchanged,
                        ' with no mapping from 'Off' to a Boolean.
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
        Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV66.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DRADEVIO.bt.psa.v4.DataObjectV63.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

            ' Each call returns a new V63 entry. Index is copied rather than renumbered, so the
            ' V63 list keeps the V66 numbering.
            Dim item As New DRADEVIO.bt.psa.v4.DataObjectV63.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            With item
                .Index = source.Index
                .Entry = source.Entry
                .ActiveDirectoryDomain = source.ActiveDirectoryDomain
            End With

            Return item
        End Function
    End Class
End Namespace
