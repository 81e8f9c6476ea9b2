' Converts the V60 user-authentication settings into the V52 structure. ConvertItem walks the
' common mode, the authentication mode with its server setting, the track mode and the public user
' setting. It copies most fields verbatim and remaps the few values whose meaning differs between
' the two versions. An authentication type with no V52 counterpart is rewritten, five server
' function-limit flags are derived from V60 string fields, and a "UserSelect" track type is
' resolved using IsNeedTrack. Active Directory domain entries are rebuilt one by one through
' ConvertList.
Imports DRADEVIO.bt.psa.v4.DataObjectV52.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV52.Device.UserAuth.Parameter
Imports V60 = DRADEVIO.bt.psa.v4.DataObjectV60
Imports V52 = DRADEVIO.bt.psa.v4.DataObjectV52

Namespace V60toV52.UserAuth
    Public Class CAuthSetting

        ''' <summary>
        ''' source and every nested part it reads must not be Nothing. dest is created when Nothing
        ''' and assigned back through ByRef, and the same object is returned. The nested V52 parts,
        ''' such as CommonMode and ServerSetting, are written into rather than created, so a
        ''' supplied dest must already hold them.
        ''' </summary>
        Public Shared Function ConvertItem(source As V60.Device.UserAuth.CAuthSetting, ByRef dest As V52.Device.UserAuth.CAuthSetting, IsNeedTrack As Boolean) As V52.Device.UserAuth.CAuthSetting
            Dim i As Integer = 0
            If dest Is Nothing Then dest = New V52.Device.UserAuth.CAuthSetting()

            With dest
                '■共通モード設定
                With .CommonMode
                    .LimitAction = source.CommonMode.LimitAction
                    .IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn
                    .IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn
                End With
                '■認証モード設定
                With .AuthMode
                    ' "DeviceAndExtServer" becomes "Device". Every other type, "DeviceAndServer"
                    ' included, is copied unchanged.
                    If source.AuthMode.AuthType = "DeviceAndServer" Then
                        .AuthType = source.AuthMode.AuthType
                    ElseIf source.AuthMode.AuthType = "DeviceAndExtServer" Then
                        .AuthType = "Device"
                    Else
                        .AuthType = source.AuthMode.AuthType
                    End If
                    .IsListOn = source.AuthMode.IsListOn
                    .AssignedAuthUser = source.AuthMode.AssignedAuthUser
                    .IsPublicUser = source.AuthMode.IsPublicUser
                    .IsBoxAdmin = source.AuthMode.IsBoxAdmin
                    ' Server details are copied verbatim whatever AuthType became above, so domain
                    ' names survive even when the type was rewritten to "Device".
                    With .ServerSetting
                        .ServerType = source.AuthMode.ServerSetting.ServerType
                        .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
                        .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
                        .NdsTree = source.AuthMode.ServerSetting.NdsTree
                        .NdsContext = source.AuthMode.ServerSetting.NdsContext
                        .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword
                        .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
                        ' A new list replaces any entries dest held, so converting into an
                        ' existing object does not pile up duplicate domains.
                        .ActiveDirectoryDomainInfoList = New CActiveDirectoryDomainInfoList
                        ' Each source entry becomes a new V52 entry in the same order. An empty
                        ' source list leaves the new list empty.
                        For i = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                            .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(i)))
                        Next
                        ' These twelve fields are copied first. Five of them are then overwritten
                        ' below from the V60 string fields, so only the other seven keep the value
                        ' copied here.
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

                            ' The With now names the source, so the destination is addressed in
                            ' full. Each V60 string is reduced to a boolean: only "Off" gives
                            ' False, and any other value, for example "BlackOnly" or "All", gives
                            ' True. A limited setting therefore still enables the function in V52.
                            With source.AuthMode.ServerSetting.FunctionLimit
                                'Ver5.2との後方互換の為に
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

                '■トラックモード設定
                With .TrackMode
                    .TrackType = source.TrackMode.TrackType
                    ' The test reads the value just copied from the source. "UserSelect" becomes
                    ' "OnWithUserAuthentication" when IsNeedTrack is True and "None" when it is
                    ' False. Any other track type is kept as it is.
                    If .TrackType = "UserSelect" Then
                        If IsNeedTrack Then       'カメレオンかつユーザー認証に紐づくトラックが必要な時
                            .TrackType = "OnWithUserAuthentication"
                        Else                      'カメレオン以外
                            .TrackType = "None"
                        End If
                    End If
                End With

                '■共通一般ユーザー設定
                With .PublicUserSetting
                    ' The public user is copied field by field with no remapping, password
                    ' included. Its function-limit values pass through as they are, with none of
                    ' the "Off"-to-boolean reduction applied to the server setting above.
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
                    ' The total, black-and-white and colour print limits keep both their counters
                    ' and their on/off flags, and the colour send permission is copied the same
                    ' way.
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
                    End With
                End With
            End With

            Return dest

        End Function

        ''' <summary>
        ''' Builds a fresh V52 entry from one V60 Active Directory domain entry by copying its
        ''' index, entry and domain name. The source must not be Nothing.
        ''' </summary>
        Public Shared Function ConvertList(source As V60.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As V52.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            Dim dtResult As New V52.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo()
            With dtResult
                .Index = source.Index
                .Entry = source.Entry
                .ActiveDirectoryDomain = source.ActiveDirectoryDomain
            End With
            Return dtResult
        End Function

    End Class

End Namespace
