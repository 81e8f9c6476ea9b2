' Converts the V63 user-authentication settings into V612 form. ConvertItem walks the common mode,
' the auth mode with its server setting and function limits, the track mode and the public user
' setting, mostly copying values one to one. It calls ConvertList once per Active Directory domain
' entry. A few values are rewritten rather than copied: a combined device-and-server auth type,
' five server-side function switches and a user-selectable track type. The caller's IsNeedTrack
' argument decides how that track type is resolved.
Option Explicit On
Imports DataObjectV63 = DRADEVIO.bt.psa.v4.DataObjectV63
Imports DataObjectV612 = DRADEVIO.bt.psa.v4.DataObjectV612

Namespace V63toV612.UserAuth
''' <summary>
''' CAuthSetting
''' </summary>
Public Class CAuthSetting
    '----------------------------------------------------------
    '関数名     ：CAuthSetting
    '機能       ：コンストラクタ
    '----------------------------------------------------------
    Public Sub New()

    End Sub

    '----------------------------------------------------------
    '関数名     ：ConvertItem
    '----------------------------------------------------------
    Public Shared Function ConvertItem(ByVal source As DataObjectV63.Device.UserAuth.CAuthSetting, _
                                          ByRef dest As DataObjectV612.Device.UserAuth.CAuthSetting, _
                                          ByVal IsNeedTrack As Boolean) As DataObjectV612.Device.UserAuth.CAuthSetting

        ' Initialising an Integer with Nothing gives 0, the starting loop index.
        Dim idx As Integer = Nothing

        ' Because dest is ByRef, creating it here also updates the caller's variable. When the
        ' caller passes a literal Nothing, as CConvertDevice does, only the return value carries
        ' the result.
        If (dest Is Nothing) Then
            dest = New DataObjectV612.Device.UserAuth.CAuthSetting
        End If

        ' All writes below go to dest. The nested With blocks select sub-objects on dest, while
        ' the matching source path is spelled out in full on each line.
        With (dest)

            With .CommonMode
                .LimitAction = source.CommonMode.LimitAction
                .IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn
                .IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn
            End With

            With .AuthMode
                ' A source auth type of "DeviceAndServer" is replaced by the single type stored in
                ' the source's DefaultAuthType. Any other auth type is copied unchanged.
                If (source.AuthMode.AuthType = "DeviceAndServer") Then
                    .AuthType = source.AuthMode.DefaultAuthType
                Else
                    .AuthType = source.AuthMode.AuthType
                End If
                .IsListOn = source.AuthMode.IsListOn
                .AssignedAuthUser = source.AuthMode.AssignedAuthUser
                .IsPublicUser = source.AuthMode.IsPublicUser
                .IsBoxAdmin = source.AuthMode.IsBoxAdmin

                ' The server setting, its domain list and its function limits are reached through
                ' dest's AuthMode, which is not created here, so a new V612 CAuthSetting must
                ' already provide these nested objects.
                With .ServerSetting
                    .ServerType = source.AuthMode.ServerSetting.ServerType
                    .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
                    .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
                    .NdsTree = source.AuthMode.ServerSetting.NdsTree
                    .NdsContext = source.AuthMode.ServerSetting.NdsContext
                    .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword
                    .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain

                    ' A new list replaces any list already on dest. Each source domain entry is
                    ' converted through ConvertList in index order, so the V612 list has the same
                    ' count and order as the source, and an empty source gives an empty list.
                    .ActiveDirectoryDomainInfoList = New DataObjectV612.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList
                    For idx = 0 To (source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1)
                        .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(idx)))
                    Next

                    With .FunctionLimit
                        ' These assignments copy the boolean flags. The print, print-send, copy,
                        ' scan and fax-send values are overwritten a few lines below from the
                        ' string switches, so only the remaining flags keep the values copied
                        ' here. Moving or removing that later block would change the result.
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

                        'V2.0.2.0 use EnablePrint2 4/10/2015
                        With source.AuthMode.ServerSetting.FunctionLimit
                            ' Each string switch maps "Off" to False and any other value to True.
                            ' For example, EnablePrint2 = "Off" disables printing even when
                            ' IsEnablePrint was True, while "On" enables it even when
                            ' IsEnablePrint was False.
                            If (.EnablePrint2 = "Off") Then
                                ' Inside this With block the leading dot refers to the source
                                ' limits, so the destination must be written through dest by its
                                ' full path.
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = False
                            Else
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = True
                            End If
                            '#3666 MFP to BW:Managed Authenticated Device Function Limit menu - Scan, Printing - Printing, Copy are always enabled though those options are disabled
                            If (.EnablePrintSend2 = "Off") Then
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = False
                            Else
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = True
                            End If
                            '#end #3666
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
                            '#3666 MFP to BW:Managed Authenticated Device Function Limit menu - Scan, Printing - Printing, Copy are always enabled though those options are disabled
                            If (.EnableFaxSend2 = "Off") Then
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = False
                            Else
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = True
                            End If
                            '#end #3666
                        End With
                    End With
                End With
            End With

            With .TrackMode
                ' The type is copied first and then checked on the destination, so only a copied
                ' "UserSelect" is rewritten. It becomes "OnWithUserAuthentication" when
                ' IsNeedTrack is True and "None" when it is False; every other type passes through
                ' unchanged.
                .TrackType = source.TrackMode.TrackType

                '2012-02-07 Rel3 Track情報使用する/しない設定追加
                If (.TrackType = "UserSelect") Then
                    If (IsNeedTrack) Then
                        .TrackType = "OnWithUserAuthentication"
                    Else
                        .TrackType = "None"
                    End If
                End If
            End With

            ' The public user's identity, password, track and icon fields are copied value for
            ' value with no translation.
            With .PublicUserSetting
                .AuthNo = source.PublicUserSetting.AuthNo
                .UserType = source.PublicUserSetting.UserType
                '#227
                .Address = source.PublicUserSetting.Address
                '#end 227
                .UserName = source.PublicUserSetting.UserName

                'Paswordの上書き可/不可設定（0:不可 1:可）
                .OverWritePassword = source.PublicUserSetting.OverWritePassword
                .Password = source.PublicUserSetting.Password

                .TargetTrackType = source.PublicUserSetting.TargetTrackType
                'Track ID は 0..4294967295の範囲（UInt32）
                .TrackID = source.PublicUserSetting.TrackID
                .TrackName = source.PublicUserSetting.TrackName
                .IconID = source.PublicUserSetting.IconID

                ' The total, black-and-white and colour print limits and the colour send flag are
                ' copied as they stand, each with its own limit switch.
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

                ' Unlike the server-side limits above, the public user's function limit fields are
                ' copied directly, with no "Off" mapping applied.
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

        ' dest is both returned and set through the ByRef parameter, so the return value and the
        ' caller's variable refer to the same object.
        Return (dest)

    End Function

    ''' <summary>
    ''' Creates a new V612 domain entry holding the source's index, entry and domain name.
    ''' ConvertItem calls it once per element of the domain list.
    ''' </summary>
    Public Shared Function ConvertList(ByVal source As DataObjectV63.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectV612.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

        Dim dest As DataObjectV612.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo = New DataObjectV612.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

        With dest

            .Index = source.Index
            .Entry = source.Entry
            .ActiveDirectoryDomain = source.ActiveDirectoryDomain

        End With

        Return (dest)

    End Function

End Class
End Namespace
