' Converts a V72 authentication setting into the V54 shape, mostly by copying each group field by
' field: common mode, authentication mode with its server settings, track mode and the public
' user. A few values are reshaped on the way. The "DeviceAndExtServer" authentication type becomes
' "Device", the server function limits take five enable flags from V72 string fields, and a
' "UserSelect" track type is resolved by the caller's IsNeedTrack flag. ConvertList converts a
' single Active Directory domain entry and is called once per entry while the domain list is
' rebuilt.
Option Strict Off
Option Explicit On

Namespace V72toV54.UserAuth
Public Class CAuthSetting

    '******************************************************
    '*　機能:認証設定情報変換処理
    '******************************************************
    ''' <summary>Convert authentication setting information V54 Devices.</summary>
    Public Shared Function ConvertItem( _
        ByVal source As DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.CAuthSetting, _
        ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV54.Device.UserAuth.CAuthSetting, _
        ByVal IsNeedTrack As Boolean _
        ) As DRADEVIO.bt.psa.v4.DataObjectV54.Device.UserAuth.CAuthSetting

        Dim Index As Integer = 0

        '宛先が存在しない場合、新規作成
        If (dest Is Nothing) Then
            ' A Nothing destination is created here and handed back through ByRef. An existing one
            ' is filled in place, so fields not written below keep their old values.
            dest = New DRADEVIO.bt.psa.v4.DataObjectV54.Device.UserAuth.CAuthSetting
        End If

        With dest
            '■Common
            With .CommonMode
                .LimitAction = source.CommonMode.LimitAction
                .IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn
                .IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn

            End With

            '■AuthMode
            With .AuthMode

                'AuthType
                If source.AuthMode.AuthType = "DeviceAndServer" Then
                    ' Only "DeviceAndExtServer" is rewritten, to "Device". "DeviceAndServer" and
                    ' every other string, Nothing included, pass through unchanged.
                    .AuthType = source.AuthMode.AuthType
                ElseIf source.AuthMode.AuthType = "DeviceAndExtServer" Then
                    '"DeviceAndExtServer"を"Device"に変換
                    .AuthType = "Device"
                Else
                    .AuthType = source.AuthMode.AuthType
                End If

                .IsListOn = source.AuthMode.IsListOn
                .AssignedAuthUser = source.AuthMode.AssignedAuthUser
                .IsPublicUser = source.AuthMode.IsPublicUser
                .IsBoxAdmin = source.AuthMode.IsBoxAdmin

                'ServerSetting
                With .ServerSetting
                    ' Server type and domain details are copied unchanged, including the default
                    ' Active Directory domain.
                    .ServerType = source.AuthMode.ServerSetting.ServerType
                    .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
                    .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
                    .NdsTree = source.AuthMode.ServerSetting.NdsTree
                    .NdsContext = source.AuthMode.ServerSetting.NdsContext
                    .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword
                    .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain

                    '_______________________
                    '■ActiveDirectoryDomainInfoList
                    .ActiveDirectoryDomainInfoList = New DRADEVIO.bt.psa.v4.DataObjectV54.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList
                    ' The V54 list is created new just above, so entries never pile up on a reused
                    ' destination. Each source entry is converted by ConvertList and appended in
                    ' source index order; an empty source list leaves the new list empty.
                    For Index = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                        .ActiveDirectoryDomainInfoList.Add _
                        (CAuthSetting.ConvertList _
                            (source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Item(Index)))
                    Next Index

                    '_______________________
                    '■FunctionLimit
                    With .FunctionLimit
                        ' These flags are copied first. Five of them (print, print send, copy,
                        ' scan and fax send) are then overwritten below from the V72 string
                        ' fields, so the plain copy survives only for the other seven.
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

                        ' A short alias for the source limits, read by the string checks that
                        ' follow.
                        Dim vsrc As DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.Parameter.CFunctionLimit = source.AuthMode.ServerSetting.FunctionLimit

                        'Enable***2を、イネーブルフラグに設定する。
                        If vsrc.EnablePrint2 = "Off" Then
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = False
                        Else
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = True
                        End If
                        If vsrc.EnablePrintSend2 = "Off" Then
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = False
                        Else
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = True
                        End If
                        If vsrc.EnableCopy2 = "Off" Then
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = False
                        Else
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = True
                        End If
                        If vsrc.EnableScan2 = "Off" Then
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = False
                        Else
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = True
                        End If
                        If vsrc.EnableFaxSend2 = "Off" Then
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = False
                        Else
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = True
                        End If
                    End With

                End With
            End With

            '■TrackMode
            With .TrackMode
                ' The V72 track type is copied first, and only "UserSelect" is changed:
                ' IsNeedTrack True gives "OnWithUserAuthentication" and False gives "None". Every
                ' other type passes through.
                .TrackType = source.TrackMode.TrackType

                If (.TrackType = "UserSelect") Then
                    If IsNeedTrack Then
                        .TrackType = "OnWithUserAuthentication"
                    Else
                        .TrackType = "None"
                    End If
                End If
            End With

            '■PublicUserSetting
            With .PublicUserSetting
                ' Public user values, including the password and its overwrite flag, are copied as
                ' they are, with no conversion.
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

                '_______________________
                'TotalPrint
                With .TotalPrint
                    ' Print counters keep both the limit value and its on flag, so a limit is
                    ' carried over even when it is switched off.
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


                'Function
                With .FunctionLimit
                    ' Unlike the server function limits above, these Enable values go over
                    ' unchanged, with no "Off"-to-Boolean step.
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

#Region " ■アクティブディレクトリ情報変換処理 "
    ''' <summary>
    ''' Builds a new V54 entry from one V72 Active Directory domain entry, copying the index, entry
    ''' and domain name. A Nothing source would fail on the first read.
    ''' </summary>
    Public Shared Function ConvertList( _
        ByVal source As DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) _
        As DRADEVIO.bt.psa.v4.DataObjectV54.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

        '宛先設定
        Dim dest As New DRADEVIO.bt.psa.v4.DataObjectV54.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
        With dest
            .Index = source.Index
            .Entry = source.Entry
            .ActiveDirectoryDomain = source.ActiveDirectoryDomain
        End With

        Return dest
    End Function
#End Region

End Class
End Namespace
