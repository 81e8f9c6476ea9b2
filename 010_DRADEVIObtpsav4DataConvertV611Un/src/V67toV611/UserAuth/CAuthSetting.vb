' Converts user authentication settings from the V67 model to the V611 model. ConvertItem copies
' the common mode, authentication mode, server setting, track mode and public user setting in that
' order, and calls ConvertList once per Active Directory domain entry. Two values are not copied
' as-is: the authentication type "DeviceAndServer" is replaced, and the track type "UserSelect" is
' resolved using a flag supplied by the caller. Several server-side function limits are also
' recomputed from their string counterparts after the plain copies.
Namespace V67toV611.UserAuth
    Public Class CAuthSetting

        ''' <summary>
        ''' dest is ByRef and is created when Nothing, so callers can pass Nothing, as
        ''' CConvertDevice does. IsNeedTrack only matters when the source track type is
        ''' "UserSelect".
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DataObjectV67.Device.UserAuth.CAuthSetting, ByRef dest As DataObjectV611.Device.UserAuth.CAuthSetting _
                                            , ByVal IsNeedTrack As Boolean) As DataObjectV611.Device.UserAuth.CAuthSetting

            Dim I As Integer = 0

            ' All nested members such as CommonMode, AuthMode and ServerSetting are written into
            ' objects dest already holds. Only ActiveDirectoryDomainInfoList is replaced.
            If dest Is Nothing Then dest = New DataObjectV611.Device.UserAuth.CAuthSetting
            With dest
                'CommonMode
                With .CommonMode
                    .LimitAction = source.CommonMode.LimitAction
                    .IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn
                    .IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn
                End With
                'AuthMode
                With .AuthMode
                    'Add 2016/01/22 バグ修正（IssueNo:727）-Start
                    If source.AuthMode.AuthType = "DeviceAndServer" Then
                        ' The value "DeviceAndServer" is replaced by the source's DefaultAuthType.
                        ' For example, with AuthType "DeviceAndServer" and DefaultAuthType
                        ' "Device", the result is "Device". Every other AuthType is copied
                        ' unchanged.
                        .AuthType = source.AuthMode.DefaultAuthType
                    Else
                        .AuthType = source.AuthMode.AuthType
                    End If
                    'Add 2016/01/22 バグ修正（IssueNo:727）-End
                    .IsListOn = source.AuthMode.IsListOn
                    .AssignedAuthUser = source.AuthMode.AssignedAuthUser
                    .IsPublicUser = source.AuthMode.IsPublicUser
                    .IsBoxAdmin = source.AuthMode.IsBoxAdmin

                    'ServerSetting
                    With .ServerSetting
                        .ServerType = source.AuthMode.ServerSetting.ServerType
                        .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
                        .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
                        .NdsTree = source.AuthMode.ServerSetting.NdsTree
                        .NdsContext = source.AuthMode.ServerSetting.NdsContext
                        .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword
                        .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
                        ' A new list is assigned before filling, so earlier entries in dest are
                        ' discarded. Domain entries are then appended in source index order, one
                        ' converted copy per entry.
                        .ActiveDirectoryDomainInfoList = New DataObjectV611.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList
                        For I = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                            .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Item(I)))
                        Next
                        'FunctionLimit
                        With .FunctionLimit
                            ' These boolean flags are copied first. Five of them (print, scan,
                            ' print-send, copy and fax-send) are overwritten by the string-based
                            ' block further down, so the order of the two blocks matters.
                            .IsEnablePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint
                            .IsEnableScan = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan
                            .IsEnablePrintSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend
                            .IsEnableCopy = source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy
                            .IsEnableFaxSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend 'Add 2016/03/22 #3407 リリースされている機種がすべて対応しているため、すべて対応でよい
                            .IsEnableBox = source.AuthMode.ServerSetting.FunctionLimit.IsEnableBox 'Add 2016/05/02 #3560
                            .IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb
                            'Add 2016/05/30 #3665
                            .EnableAddressManualInput = source.AuthMode.ServerSetting.FunctionLimit.EnableAddressManualInput
                            .IsEnableAuthDevice = source.AuthMode.ServerSetting.FunctionLimit.IsEnableAuthDevice 'Add 2016/09/05 #3420
                            .IsEnableMobilePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnableMobilePrint
                            .IsEnableUsbRead = source.AuthMode.ServerSetting.FunctionLimit.IsEnableUsbRead
                            'Add 2016/09/20 #3518
                            .IsEnableWebBrowser = source.AuthMode.ServerSetting.FunctionLimit.IsEnableWebBrowser
                            .IsEnableFileUpload = source.AuthMode.ServerSetting.FunctionLimit.IsEnableFileUpload
                            .IsEnableFileDownload = source.AuthMode.ServerSetting.FunctionLimit.IsEnableFileDownload

                            'Add 2018/09/26 #3984
                            With source.AuthMode.ServerSetting.FunctionLimit
                                ' Each of the five "2" strings decides its flag. A value equal to
                                ' "Off" gives False, and any other value, including Nothing, gives
                                ' True. For example, IsEnablePrint True with EnablePrint2 "Off"
                                ' ends as False, and IsEnableScan False with EnableScan2 "On" ends
                                ' as True. Moving this block above the plain copies would let
                                ' those copies overwrite the result.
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
                            'Add 2018/09/26 #3984
                        End With
                    End With
                End With
                'TrackMode
                With .TrackMode
                    ' The track type is copied first and then tested on the destination.
                    ' "UserSelect" becomes "OnWithUserAuthentication" when IsNeedTrack is True and
                    ' "None" otherwise, so "UserSelect" never remains in the V611 result. Every
                    ' other value is kept.
                    .TrackType = source.TrackMode.TrackType
                    If .TrackType = "UserSelect" Then
                        '必要な場合
                        If IsNeedTrack Then
                            .TrackType = "OnWithUserAuthentication"
                        Else
                            .TrackType = "None"
                        End If
                    End If
                End With

                ' Public user fields, including the password, print limits and send permission,
                ' are copied verbatim. Limit values are not checked against IsLimitOn.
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
                    'TotalPrint
                    With .TotalPrint
                        .Limit = source.PublicUserSetting.TotalPrint.Limit
                        .IsLimitOn = source.PublicUserSetting.TotalPrint.IsLimitOn
                    End With
                    'BwPrint
                    With .BwPrint
                        .IsLimitOn = source.PublicUserSetting.BwPrint.IsLimitOn
                        .IsPrint = source.PublicUserSetting.BwPrint.IsPrint
                        .Limit = source.PublicUserSetting.BwPrint.Limit
                    End With
                    'ColorPrint
                    With .ColorPrint
                        .IsLimitOn = source.PublicUserSetting.ColorPrint.IsLimitOn
                        .IsPrint = source.PublicUserSetting.ColorPrint.IsPrint
                        .Limit = source.PublicUserSetting.ColorPrint.Limit
                    End With
                    'ColorSend
                    With .ColorSend
                        .IsSend = source.PublicUserSetting.ColorSend.IsSend
                    End With
                    'FunctionLimit
                    'Add 2015/08/04 #3420
                    With .FunctionLimit
                        'Mod 2018/09/26 #3984
                        .EnablePrint = source.PublicUserSetting.FunctionLimit.EnablePrint
                        ' Unlike the server-setting block, the public user's print, scan,
                        ' print-send, copy and fax-send values are copied directly from the
                        ' matching source members. They are not derived from separate "Off"
                        ' strings.
                        .EnableScan = source.PublicUserSetting.FunctionLimit.EnableScan
                        .EnablePrintSend = source.PublicUserSetting.FunctionLimit.EnablePrintSend
                        .EnableCopy = source.PublicUserSetting.FunctionLimit.EnableCopy
                        .EnableFaxSend = source.PublicUserSetting.FunctionLimit.EnableFaxSend

                        .IsEnableBox = source.PublicUserSetting.FunctionLimit.IsEnableBox 'Add 2016/05/02 #3560
                        .EnableAddressManualInput = source.PublicUserSetting.FunctionLimit.EnableAddressManualInput
                        .IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb
                        .IsEnableAuthDevice = source.PublicUserSetting.FunctionLimit.IsEnableAuthDevice 'Add 2016/09/05 #3420
                        .IsEnableMobilePrint = source.PublicUserSetting.FunctionLimit.IsEnableMobilePrint
                        'Add 2016/09/16 #3440
                        .IsEnableUsbRead = source.PublicUserSetting.FunctionLimit.IsEnableUsbRead
                        'Add 2016/09/20 #3518
                        .IsEnableWebBrowser = source.PublicUserSetting.FunctionLimit.IsEnableWebBrowser
                        .IsEnableFileUpload = source.PublicUserSetting.FunctionLimit.IsEnableFileUpload
                        .IsEnableFileDownload = source.PublicUserSetting.FunctionLimit.IsEnableFileDownload
                    End With
                    'Add 2015/08/04 #3420 End

                End With
            End With

            Return dest

        End Function

        'ActiveDirectoryDomainInfoListを変換元からインスタンスへコピー（リストをインスタンス化）
        Public Shared Function ConvertList(ByVal source As DataObjectV67.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectV611.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

            ' Each call returns a new object holding Index, Entry and the domain name, so the V611
            ' list shares no items with the source list.
            Dim instanceActiveDirectoryDomainInfo As DataObjectV611.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo = New DataObjectV611.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            With instanceActiveDirectoryDomainInfo
                .Index = source.Index
                .Entry = source.Entry
                .ActiveDirectoryDomain = source.ActiveDirectoryDomain
            End With

            Return instanceActiveDirectoryDomainInfo

        End Function


    End Class

End Namespace
