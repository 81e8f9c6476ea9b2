' Converts V55 user authentication settings into V61 ones. ConvertItem walks the source section by
' section: common mode, then authentication mode with its server setting, then track mode, then
' the public user. It copies values into the matching V61 sub-objects and turns three V55 forms
' into values the V61 side holds: the combined 'DeviceAndServer' type, the string-valued function
' switches and the 'UserSelect' track type. ConvertList converts one Active Directory domain entry
' and is called once per list element.
Imports v27 = DRADEVIO.bt.psa.v4.DataObjectV55
Imports v31 = DRADEVIO.bt.psa.v4.DataObjectV61
Namespace V55toV61.UserAuth

Public Class CAuthSetting

    ''' <summary>Convert information from a source AuthSetting to v61 AuthSetting
    ''' </summary>
    ''' <param name="source">source </param>
    ''' <param name="dest">dest  </param>
    ''' <returns>a new CAuthSetting (v61) object</returns>
    Public Overloads Shared Function ConvertItem(ByVal source As v27.Device.UserAuth.CAuthSetting, ByRef dest As v31.Device.UserAuth.CAuthSetting, ByVal IsNeedTrack As Boolean) As v31.Device.UserAuth.CAuthSetting
        Dim i As Integer = 0

        ' A dest that is Nothing is replaced by a new object, which the caller's ByRef variable
        ' then also holds. A dest that is given is overwritten in place and returned.
        If dest Is Nothing Then
            dest = New v31.Device.UserAuth.CAuthSetting()
        End If

        ' Every nested With writes into sub-objects of dest, such as CommonMode, AuthMode,
        ' ServerSetting, TrackMode, PublicUserSetting and their children, without creating them.
        ' Both dest and source must therefore already hold these objects.
        With dest
            With .CommonMode
                .LimitAction = source.CommonMode.LimitAction
                .IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn
                .IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn
            End With

            With .AuthMode
                ' The V61 side gets a single authentication type. 'DeviceAndServer' is replaced by
                ' whatever the source's DefaultAuthType holds, and any other value is copied
                ' unchanged.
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

                    ' The domain list is rebuilt from scratch, which discards any entries dest
                    ' already had. It is then filled with one converted entry per source entry in
                    ' index order. An empty source list leaves it empty.
                    .ActiveDirectoryDomainInfoList = New v31.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList()
                    For i = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                        .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(i)))
                    Next

                    With .FunctionLimit
                        .IsEnablePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint
                        .IsEnableScan = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan
                        .IsEnablePrintSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend
                        .IsEnableCopy = source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy
                        .IsEnableFaxSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend
                        .IsEnableBox = source.AuthMode.ServerSetting.FunctionLimit.IsEnableBox
                        .IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb
                        ' Box, scan-to-USB, manual address input, auth device, mobile print, USB
                        ' read and web browser keep these Boolean copies, because no string
                        ' override follows for them.
                        .EnableAddressManualInput = source.AuthMode.ServerSetting.FunctionLimit.EnableAddressManualInput
                        .IsEnableAuthDevice = source.AuthMode.ServerSetting.FunctionLimit.IsEnableAuthDevice
                        .IsEnableMobilePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnableMobilePrint
                        .IsEnableUsbRead = source.AuthMode.ServerSetting.FunctionLimit.IsEnableUsbRead
                        .IsEnableWebBrowser = source.AuthMode.ServerSetting.FunctionLimit.IsEnableWebBrowser

                        ' These five string switches run after the Boolean copies above and
                        ' override them. Only the exact value 'Off' gives False; anything else,
                        ' Nothing included, gives True. For example, IsEnableCopy True with
                        ' EnableCopy2 'Off' ends as False. Moving this block above the copies
                        ' would let the Boolean values win instead.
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

            'track mode have to be converted befor public user setting (refer to defect 5372)
            With .TrackMode
                ' The type is copied first and then tested on dest, so the check below sees the
                ' source's value. Every track type other than 'UserSelect' passes through
                ' unchanged.
                .TrackType = source.TrackMode.TrackType

                'if track type is "UserSelect", we have to change
                'the track type to be OnWithUserAuthentication, if we need the
                'bulk edit track. otherwise, none.
                If .TrackType = "UserSelect" Then
                    ' IsNeedTrack comes from the caller; the device converter supplies the bulk
                    ' user-select option here.
                    If IsNeedTrack Then
                        .TrackType = "OnWithUserAuthentication"
                    Else
                        .TrackType = "None"
                    End If
                End If
            End With

            With .PublicUserSetting
                ' Public user identity fields, including Password and OverWritePassword, are
                ' copied as they are, with no conversion.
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

                ' All limits for the public user come from PublicUserSetting.
                With .FunctionLimit
                    ' Unlike the server-setting limits above, the public user's print, scan,
                    ' print-send, copy and fax switches are copied straight from their Enable
                    ' values, not derived from an 'Off' test.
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
    ''' Creates a new V61 entry on each call and copies Index, Entry and the domain name. The source
    ''' entry must not be Nothing.
    ''' </summary>
    Public Overloads Shared Function ConvertList(ByVal source As v27.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As v31.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
        Dim dest As New v31.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo()
        With dest
            .Index = source.Index
            .Entry = source.Entry
            .ActiveDirectoryDomain = source.ActiveDirectoryDomain
        End With

        Return dest
    End Function

End Class
End Namespace
