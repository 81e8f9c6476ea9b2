' Converts V6.4 user-authentication settings into the V6.12 form. ConvertItem walks the common
' mode, the authentication mode with its server settings, the track mode and the public-user
' settings. It copies most values unchanged but rewrites three kinds: a combined device-and-server
' auth type, a user-select track type, and five server function limits taken from their text
' flags. ConvertList converts one Active Directory domain entry and is called by ConvertItem for
' each entry in the domain list. The IsNeedTrack argument is the only outside input that changes
' the results.
Option Strict Off
Option Explicit On

Imports DRADEVIO.bt.psa.v4.DataObjectV64.Device.UserAuth

Namespace V64toV612.UserAuth
    Public Class CAuthSetting

#Region "Method"

        ''' <summary>
        ''' When dest is Nothing a new setting is created, and because the parameter is ByRef the
        ''' caller's variable receives it; an existing dest is updated in place. Source and every
        ''' nested part read below must be non-null, since none of them is checked.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DataObjectV64.Device.UserAuth.CAuthSetting,
                                 ByRef dest As DataObjectV612.Device.UserAuth.CAuthSetting, ByVal IsNeedTrack As Boolean) As DataObjectV612.Device.UserAuth.CAuthSetting

            Dim i As Integer = 0

            If (dest Is Nothing) Then
                dest = New DataObjectV612.Device.UserAuth.CAuthSetting()
            End If

            With dest

                With .CommonMode
                    .LimitAction = source.CommonMode.LimitAction
                    .IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn
                    .IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn
                End With
                With .AuthMode
                    ' A source set to authenticate on both device and server is reduced to its
                    ' DefaultAuthType. For example, AuthType "DeviceAndServer" gives dest whatever
                    ' DefaultAuthType holds, while any other AuthType text is copied unchanged.
                    ' The test is an exact string comparison.
                    If source.AuthMode.AuthType = "DeviceAndServer" Then
                        .AuthType = source.AuthMode.DefaultAuthType
                    Else
                        .AuthType = source.AuthMode.AuthType
                    End If
                    .IsListOn = source.AuthMode.IsListOn
                    .AssignedAuthUser = source.AuthMode.AssignedAuthUser

                    .IsPublicUser = source.AuthMode.IsPublicUser
                    .IsBoxAdmin = source.AuthMode.IsBoxAdmin

                    '--------------------------------
                    'サーバー設定（ServerSetting)
                    '--------------------------------
                    With .ServerSetting
                        .ServerType = source.AuthMode.ServerSetting.ServerType
                        .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
                        .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
                        .NdsTree = source.AuthMode.ServerSetting.NdsTree
                        .NdsContext = source.AuthMode.ServerSetting.NdsContext

                        .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword

                        .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
                        ' A fresh list replaces whatever dest held, so converting into an existing
                        ' dest does not duplicate entries. Each source entry is converted in order
                        ' by ConvertList.
                        .ActiveDirectoryDomainInfoList = New DataObjectV612.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList
                        For i = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                            .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(i)))
                        Next

                        '--------------------------------
                        '機能制限
                        'sourceにPrint,Scan,PrintSend, Copy, FaxSendの値があれば、それで置き換える
                        '--------------------------------
                        With .FunctionLimit
                            ' The first five flags in this block are overwritten further down from
                            ' the text flags, so only the values copied from IsEnableBox onward
                            ' survive from this block.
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
                        End With

                        '--------------------------------
                        '2.0.0.301で追加するProperty(EnablePrint2)のReadV301を0(Offの場合)判定する
                        'V6.11で追加するEnablePrintからの変換ルール
                        '0(Off)  -> False
                        '1(On)   -> True
                        '※EnablePrint,EnablePrint2は１度に同時に変わることはない
                        '--------------------------------
                        With source.AuthMode.ServerSetting.FunctionLimit
                            ' Because this block runs after the plain copies, the five text flags
                            ' decide the final values. Only the exact text "Off" gives False; any
                            ' other value, including empty or unknown text, gives True. For
                            ' example, IsEnablePrint True with EnablePrint2 "Off" ends as False,
                            ' and IsEnablePrint False with EnablePrint2 "On" ends as True. The
                            ' With target here is the source, so dest is named in full.
                            If .EnablePrint2 = "Off" Then
                                '内部はOff=falseで表現
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = False
                            Else
                                '内部はOn=trueで表現
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = True
                            End If

                            If .EnablePrintSend2 = "Off" Then
                                '内部はOff=falseで表現
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = False
                            Else
                                '内部はOn=trueで表現
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = True
                            End If

                            If .EnableCopy2 = "Off" Then
                                '内部はOff=falseで表現
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = False
                            Else
                                '内部はOn=trueで表現
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = True
                            End If

                            If .EnableScan2 = "Off" Then
                                '内部はOff=falseで表現
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = False
                            Else
                                '内部はOn=trueで表現
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = True
                            End If

                            If .EnableFaxSend2 = "Off" Then
                                '内部はOff=falseで表現
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = False
                            Else
                                '内部はOn=trueで表現
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = True
                            End If

                        End With
                    End With

                    '----------------------------------------------------------------
                    ' 認証系ではコピー時マシン内保存はしないので未コンバート
                    '----------------------------------------------------------------
                End With

                With .TrackMode
                    ' The source track type is copied first, and then only UserSelect is
                    ' rewritten. With IsNeedTrack True it becomes OnWithUserAuthentication; with
                    ' False it becomes None. Every other track type passes through unchanged. In
                    ' CConvertDevice, IsNeedTrack comes from the bulk user-select option.
                    .TrackType = source.TrackMode.TrackType

                    If .TrackType = "UserSelect" Then
                        If IsNeedTrack Then
                            .TrackType = "OnWithUserAuthentication"
                        Else
                            .TrackType = "None"
                        End If
                    End If

                End With

                With .PublicUserSetting
                    ' Public-user values, including the password and its overwrite flag, are
                    ' copied unchanged. The limit objects below are filled in place, so they must
                    ' already exist on dest.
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
                    'ジョブ回数制限
                    With .TotalPrint
                        ' Limit counts are copied without range checks, whether or not IsLimitOn
                        ' is set.
                        .Limit = source.PublicUserSetting.TotalPrint.Limit
                        .IsLimitOn = source.PublicUserSetting.TotalPrint.IsLimitOn
                    End With

                    'モノクロプリント回数制限
                    With .BwPrint
                        .IsLimitOn = source.PublicUserSetting.BwPrint.IsLimitOn
                        .IsPrint = source.PublicUserSetting.BwPrint.IsPrint
                        .Limit = source.PublicUserSetting.BwPrint.Limit
                    End With

                    'カラープリント回数制限
                    With .ColorPrint
                        .IsLimitOn = source.PublicUserSetting.ColorPrint.IsLimitOn
                        .IsPrint = source.PublicUserSetting.ColorPrint.IsPrint
                        .Limit = source.PublicUserSetting.ColorPrint.Limit
                    End With

                    'カラー送信許可
                    '----------------------------------------------------------------
                    With .ColorSend
                        .IsSend = source.PublicUserSetting.ColorSend.IsSend
                    End With


                    '----------機能制限
                    With .FunctionLimit
                        ' Unlike the server function limits, the public-user print, scan,
                        ' print-send, copy and fax-send values are copied as they are, with no
                        ' text-to-Boolean conversion.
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
                        'v2.3で追加
                        .IsEnableWebBrowser = source.PublicUserSetting.FunctionLimit.IsEnableWebBrowser
                        .IsEnableFileUpload = source.PublicUserSetting.FunctionLimit.IsEnableFileUpload
                        .IsEnableFileDownload = source.PublicUserSetting.FunctionLimit.IsEnableFileDownload

                    End With

                End With

            End With

            Return dest

        End Function

        ''' <summary>
        ''' Builds a new V6.12 domain entry from one source entry by copying its index, entry and
        ''' domain name. source must be non-null.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As DataObjectV64.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As _
                                            DataObjectV612.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            Dim dest As New DataObjectV612.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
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
