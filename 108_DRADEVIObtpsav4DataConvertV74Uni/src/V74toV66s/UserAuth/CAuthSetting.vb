' Converts V74 user authentication settings into the V66s form. ConvertItem walks the common mode,
' the authentication mode with its server settings, the track mode and the public user settings.
' It copies most fields unchanged and rewrites only a few values: the DeviceAndExtServer auth
' type, the UserSelect track type, and the server function limits, which are driven by their V74
' string fields. ConvertList converts one Active Directory domain entry and is called once per
' entry while ConvertItem rebuilds the domain list.
Imports DRADEVIO.bt.psa.v4.DataConvertV74.UnityToUnity.V74toV66s.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV66s.Device.UserAuth

Imports DRADEVIO.bt.psa.v4.DataObjectV74
Imports DRADEVIO.bt.psa.v4.DataObjectV66s


Namespace V74toV66s.UserAuth
Public Class CAuthSetting
    ''' <summary>
    ''' IsNeedTrack is consulted only when the source TrackType is UserSelect. If dest is Nothing, a
    ''' new setting is created and also handed back through the ByRef parameter.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As DataObjectV74.Device.UserAuth.CAuthSetting,
                                    ByRef dest As DataObjectV66s.Device.UserAuth.CAuthSetting,
                                    ByVal IsNeedTrack As Boolean
                                    ) As DataObjectV66s.Device.UserAuth.CAuthSetting
        Dim Index As Integer = 0

        If dest Is Nothing Then
            dest = New DataObjectV66s.Device.UserAuth.CAuthSetting
        End If
        ' Each nested With writes into the sub-objects dest already holds; only the domain list is
        ' replaced with a new instance.
        With dest
            'CommonMode
            With .CommonMode
                .LimitAction = source.CommonMode.LimitAction
                .IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn
                .IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn
            End With

            'AuthMode
            With .AuthMode
                'V4.6ではDeviceAndExtServerが仕様から消えた
                'V4.7以降、DeviceAndServerも消えた
                If source.AuthMode.AuthType = "DeviceAndServer" Then
                    ' DeviceAndServer, like every value except DeviceAndExtServer, passes through
                    ' unchanged.
                    .AuthType = source.AuthMode.AuthType
                ElseIf source.AuthMode.AuthType = "DeviceAndExtServer" Then  'v4.6で廃止
                    ' For example, a source AuthType of DeviceAndExtServer is written as Device.
                    .AuthType = "Device"
                Else
                    .AuthType = source.AuthMode.AuthType
                End If

                '認証リスト
                .IsListOn = source.AuthMode.IsListOn

                '名前入力設定
                .AssignedAuthUser = source.AuthMode.AssignedAuthUser

                '登録されていないユーザーを公開ユーザとして扱う
                .IsPublicUser = source.AuthMode.IsPublicUser

                '管理者として登録
                .IsBoxAdmin = source.AuthMode.IsBoxAdmin

                'サーバー認証
                With .ServerSetting
                    .ServerType = source.AuthMode.ServerSetting.ServerType
                    .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
                    .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
                    .NdsTree = source.AuthMode.ServerSetting.NdsTree
                    .NdsContext = source.AuthMode.ServerSetting.NdsContext
                    .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword

                    .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
                    ' The domain list is always rebuilt from scratch, so entries already on dest
                    ' are dropped. An empty source list leaves an empty list.
                    .ActiveDirectoryDomainInfoList = New DataObjectV66s.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList
                    For Index = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                        .ActiveDirectoryDomainInfoList.Add(CAuthSetting.ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Item(Index)))
                    Next Index

                    'ファンクション  Server
                    With .FunctionLimit
                        ' These Boolean copies are final only for Box, ScanToUsb, manual address
                        ' input and the V4.2 fields. Print, Scan, PrintSend, Copy and FaxSend are
                        ' overwritten by the string-based block that follows.
                        .IsEnablePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint
                        .IsEnableScan = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan
                        .IsEnablePrintSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend
                        .IsEnableCopy = source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy
                        .IsEnableFaxSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend
                        .IsEnableBox = source.AuthMode.ServerSetting.FunctionLimit.IsEnableBox
                        .IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb
                        .EnableAddressManualInput = source.AuthMode.ServerSetting.FunctionLimit.EnableAddressManualInput
                        'V4.2
                        .IsEnableAuthDevice = source.AuthMode.ServerSetting.FunctionLimit.IsEnableAuthDevice
                        .IsEnableMobilePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnableMobilePrint
                        .IsEnableUsbRead = source.AuthMode.ServerSetting.FunctionLimit.IsEnableUsbRead
                        .IsEnableWebBrowser = source.AuthMode.ServerSetting.FunctionLimit.IsEnableWebBrowser
                        .IsEnableFileUpload = source.AuthMode.ServerSetting.FunctionLimit.IsEnableFileUpload
                        .IsEnableFileDownload = source.AuthMode.ServerSetting.FunctionLimit.IsEnableFileDownload
                    End With

                    'ファンクション  Server
                    With source.AuthMode.ServerSetting.FunctionLimit
                        ' Each of the five flags becomes False only when its V74 string equals Off
                        ' exactly. Any other text gives True, and so does Nothing, which VB
                        ' compares as an empty string. For example, an EnableCopy2 of On with
                        ' IsEnableCopy False still yields IsEnableCopy True.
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

            'Trackmode
            'トラック認証の適用範囲は、V4.4以降の場合、印刷のみとする。
            'V4.4PSAでUserSelectは廃止。変換が必要
            'V4.5PSAでUserSelectは復活、変換不要
            With .TrackMode
                ' The type is copied first and then checked on dest, so only UserSelect is
                ' rewritten; every other track type passes through as is.
                .TrackType = source.TrackMode.TrackType
                If .TrackType = "UserSelect" Then
                    '適用範囲をすべてにして出力する場合と、なしにして出力する場合がある
                    If IsNeedTrack Then
                        ' With IsNeedTrack True, UserSelect becomes OnWithUserAuthentication;
                        ' otherwise it becomes None.
                        .TrackType = "OnWithUserAuthentication"
                    Else
                        .TrackType = "None"
                    End If
                End If
            End With

            '公開ユーザー
            With .PublicUserSetting
                ' The public user's identity, password and track assignment are copied verbatim;
                ' no value is checked or rewritten.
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
                ' The total, black and white, and color print pools each keep their own limit
                ' value and on flag, copied separately.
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
                ' Only IsSend is carried over for color send.
                .ColorSend.IsSend = source.PublicUserSetting.ColorSend.IsSend

                'ファンクション Public
                With .FunctionLimit
                    ' Print, Scan, PrintSend, Copy, FaxSend, Box, manual address input and the
                    ' fields from ScanToUsb on are read from PublicUserSetting.
                    .EnablePrint = source.PublicUserSetting.FunctionLimit.EnablePrint
                    ' Unlike the server limits, the public user limits have no string-based
                    ' override pass. Each value lands on the V66s property of the same name as
                    ' given.
                    .EnableScan = source.PublicUserSetting.FunctionLimit.EnableScan
                    .EnablePrintSend = source.PublicUserSetting.FunctionLimit.EnablePrintSend
                    .EnableCopy = source.PublicUserSetting.FunctionLimit.EnableCopy
                    .EnableFaxSend = source.PublicUserSetting.FunctionLimit.EnableFaxSend
                    .IsEnableBox = source.PublicUserSetting.FunctionLimit.IsEnableBox
                    .EnableAddressManualInput = source.PublicUserSetting.FunctionLimit.EnableAddressManualInput
                    .IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb

                    '公開ユーザーV4.2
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
    ''' Returns a new V66s entry on every call, copying Index, Entry and the domain name. The result
    ''' is always a new object, not the source instance.
    ''' </summary>
    Public Shared Function ConvertList(ByVal source As DataObjectV74.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
                                        ) As DataObjectV66s.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
        Dim dest As New DataObjectV66s.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo()
        dest.Index = source.Index
        dest.Entry = source.Entry
        dest.ActiveDirectoryDomain = source.ActiveDirectoryDomain
        Return dest
    End Function
End Class
End Namespace
