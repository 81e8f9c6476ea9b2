' Converts a V71 user authentication setting into the V612 form by copying it field by field into
' a destination object, which is created when the caller passes none. Most values pass through
' unchanged. The exceptions are the DeviceAndExtServer authentication type, which becomes Device;
' the print, print-send, copy, scan and fax-send server permissions, which are derived from V71
' string limits into booleans; and a UserSelect track type, which is resolved by the caller's
' IsNeedTrack flag. Active Directory domain entries are rebuilt one by one through ConvertList,
' and the finished destination is both written back through the ByRef parameter and returned.
Option Strict Off
Option Explicit On

Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV612.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV612.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV71
Imports DRADEVIO.bt.psa.v4.DataObjectV612

Namespace V71toV612.UserAuth
    ''' <summary>
    ''' Copies the V71 authentication setting into the V612 one, and changes the values that the
    ''' older format cannot hold.
    ''' </summary>
    Public Class CAuthSetting

        '***************************************************************************************************
        '*Function     ：CAuthSetting()
        '*Discription  : 	authsetting オブジェクトにコピーする
        '*Input        : authsetting72 オブジェクト
        '*Output       : authsetting オブジェクト
        '*History      : 2012/02/18		新規作成
        '               : 2013/11/11        helploginuser情報を取得できるように改修
        '               : 2014/03/18        設定削除対応
        '                 2013/12/18        Print2に、V70 機能制限を設定する。
        '***************************************************************************************************
        Public Shared Function ConvertItem(ByVal source As DataObjectV71.Device.UserAuth.CAuthSetting, ByRef dest As DataObjectV612.Device.UserAuth.CAuthSetting, ByVal IsNeedTrack As Boolean) As DataObjectV612.Device.UserAuth.CAuthSetting
            Dim tmpCount As Integer = 0
            ' dest is ByRef, so a newly created object also replaces the caller's Nothing
            ' variable. An existing dest is updated in place and keeps every field not written
            ' below.
            If dest Is Nothing Then
                dest = New DataObjectV612.Device.UserAuth.CAuthSetting()
            End If
            With dest
                ' CommonMode, AuthMode, ServerSetting, FunctionLimit, TrackMode and
                ' PublicUserSetting are filled in place rather than created, so they must already
                ' exist on dest, whether it came from the caller or from the constructor above.
                With .CommonMode
                    .LimitAction = source.CommonMode.LimitAction
                    .IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn
                    .IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn
                End With
                With .AuthMode
                    ' Only DeviceAndExtServer is changed, to Device. DeviceAndServer and every
                    ' other value are copied unchanged, so the first branch gives the same result
                    ' as the Else.
                    If (source.AuthMode.AuthType = "DeviceAndServer") Then
                        .AuthType = source.AuthMode.AuthType
                    ElseIf (source.AuthMode.AuthType = "DeviceAndExtServer") Then
                        .AuthType = "Device"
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
                        ' The list is replaced by a new one rather than appended to, so any
                        ' entries already on dest are dropped, and an empty source list leaves
                        ' dest with an empty list.
                        .ActiveDirectoryDomainInfoList = New DataObjectV612.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList()
                        For tmpCount = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                            ' Entries are converted in source order and keep the Index values they
                            ' carry.
                            .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(tmpCount)))
                        Next

                        With .FunctionLimit
                            ' The boolean print, scan, print-send, copy and fax-send permissions
                            ' copied in this block are provisional, because the string checks
                            ' below overwrite each of them; the order of the two blocks therefore
                            ' decides the result.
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
                            ' Inside this With the implicit object is the source limit, so the
                            ' destination has to be written through its full path from dest.
                            With source.AuthMode.ServerSetting.FunctionLimit
                                ' Each string limit becomes a boolean: only the exact text Off
                                ' gives False, while any other value, such as All, BlackOnly, an
                                ' empty string or Nothing (which VB's = compares as empty), gives
                                ' True.
                                If (.EnablePrint2 = "Off") Then
                                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = False
                                Else
                                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = True
                                End If

                                If (.EnablePrintSend2 = "Off") Then
                                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = False
                                Else
                                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = True
                                End If

                                If (.EnableCopy2 = "Off") Then
                                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = False
                                Else
                                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = True
                                End If

                                If (.EnableScan2 = "Off") Then
                                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = False
                                Else
                                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = True
                                End If

                                If (.EnableFaxSend2 = "Off") Then
                                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = False
                                Else
                                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = True
                                End If

                            End With

                        End With
                    End With
                End With
                With .TrackMode
                    ' The track type is copied first and replaced only when it is UserSelect. For
                    ' example, UserSelect with IsNeedTrack True becomes OnWithUserAuthentication
                    ' and with False becomes None, while any other type stays as copied.
                    .TrackType = source.TrackMode.TrackType

                    If .TrackType = "UserSelect" Then
                        If IsNeedTrack = True Then
                            .TrackType = "OnWithUserAuthentication"
                        Else
                            .TrackType = "None"
                        End If
                    End If
                End With

                '･PublicUserSetting
                With .PublicUserSetting

                    ' The public user's fields are copied one to one with no value mapping. Its
                    ' nested TotalPrint, BwPrint, ColorPrint and ColorSend objects are written in
                    ' place, so they must already exist on dest.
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

                    .ColorSend.IsSend = source.PublicUserSetting.ColorSend.IsSend

                    '  .TrackUserSetting  ・・・・・・・変換対象外

                    With .FunctionLimit
                        ' For the public user, all limits below are read from
                        ' PublicUserSetting.FunctionLimit.
                        .EnablePrint = source.PublicUserSetting.FunctionLimit.EnablePrint

                        ' Unlike the server-side limits above, the public user's print, scan,
                        ' print-send, copy and fax-send limits are copied straight into same-named
                        ' Enable fields, with no Off-to-boolean test.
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
            ' This is the same object that dest now refers to, so callers may use either one.
            Return dest
        End Function

        '***************************************************************************************************
        '*Function     ：ConvertList()
        '*Discription  : 	activedirectorydomaininfo オブジェクトにコピーする
        '*Input        : activedirectorydomaininfo72 オブジェクト
        '*Output       : activedirectorydomaininfo オブジェクト
        '*History      : [2013/11/04] 初版作成
        '***************************************************************************************************
        Public Shared Function ConvertList(ByVal source As DataObjectV71.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectV612.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            ' Builds a fresh V612 entry from the three fields. source is read without a Nothing
            ' check, so it must be present.
            Return New DataObjectV612.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo() With {.Index = source.Index, .Entry = source.Entry, .ActiveDirectoryDomain = source.ActiveDirectoryDomain}

        End Function

    End Class


End Namespace
