' Converts a version 54 user authentication setting into a version 55 one. ConvertItem walks the
' common mode, the authentication mode with its server settings and function limits, the track
' mode and the public user setting, copying most values unchanged. ConvertList converts one Active
' Directory domain entry for the server domain list. Three places change values rather than copy
' them. A DeviceAndServer auth type is replaced by the default auth type, five server function
' limit flags are re-derived from the EnablePrint2 style strings, and a UserSelect track type is
' resolved by the caller's IsNeedTrack flag.
Imports v54 = DRADEVIO.bt.psa.v4.DataObjectV54
Imports V55 = DRADEVIO.bt.psa.v4.DataObjectV55

Namespace V54toV55.UserAuth
    '----------------------------------------------------------------------
    ' CAuthSettingクラスをCAuthSettingにコンバート
    '----------------------------------------------------------------------
    Public Class CAuthSetting

        ''' <summary>
        ''' Fills dest, creating it when it is Nothing and writing it back through ByRef, and
        ''' returns that same object. IsNeedTrack is consulted only when the source track type is
        ''' UserSelect.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As v54.Device.UserAuth.CAuthSetting, _
                                           ByRef dest As V55.Device.UserAuth.CAuthSetting, _
                                           ByVal IsNeedTrack As Boolean) As V55.Device.UserAuth.CAuthSetting
            ' Loop index for the Active Directory domain list below.
            Dim i As Integer = 0

            If dest Is Nothing Then dest = New V55.Device.UserAuth.CAuthSetting

            With dest
#Region "CommonMode"
                ' The limit action and the two no-authentication print and pull scan switches are
                ' copied as they are.
                With .CommonMode
                    .LimitAction = source.CommonMode.LimitAction
                    .IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn
                    .IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn
                End With
#End Region
#Region "AuthMode"
                With .AuthMode
                    ' A source type of DeviceAndServer is replaced by the source's
                    ' DefaultAuthType; any other value is copied as it is.
                    If source.AuthMode.AuthType = "DeviceAndServer" Then
                        .AuthType = source.AuthMode.DefaultAuthType
                    Else
                        .AuthType = source.AuthMode.AuthType
                    End If
                    ' The remaining auth mode flags and the assigned user pass through unchanged.
                    .IsListOn = source.AuthMode.IsListOn
                    .AssignedAuthUser = source.AuthMode.AssignedAuthUser
                    .IsPublicUser = source.AuthMode.IsPublicUser
                    .IsBoxAdmin = source.AuthMode.IsBoxAdmin
#Region "ServerSetting"
                    With .ServerSetting
                        ' Server type, domain names, NDS tree and context, and the password
                        ' requirement are copied unchanged.
                        .ServerType = source.AuthMode.ServerSetting.ServerType
                        .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
                        .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
                        .NdsTree = source.AuthMode.ServerSetting.NdsTree
                        .NdsContext = source.AuthMode.ServerSetting.NdsContext
                        .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword
                        .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
                        ' The domain list is always a new V55 list, filled with one converted
                        ' entry per source entry in the same order; an empty source list leaves it
                        ' empty.
                        .ActiveDirectoryDomainInfoList = New V55.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList
                        For i = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                            .ActiveDirectoryDomainInfoList.Add( _
                            ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(i)) _
                            )
                        Next
#Region "FunctionLimit"
                        ' These flags are first copied straight from the source's Boolean flags.
                        ' Print, print send, copy, scan and fax send are then overwritten by the
                        ' block below, so for those five the final value comes only from the
                        ' string fields.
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
#Region "EnableLevels"
                            ''''EnableLevelsの項目を統廃合する変換処理
                            ' 対象項目 ⇒ EnablePrint、EnablePrintSend、EnableCopy、EnableScan、EnableFaxSend
                            With source.AuthMode.ServerSetting.FunctionLimit
                                ' Only the exact string Off turns a flag off, and any other value
                                ' turns it on. For example, EnablePrint2 set to Off gives False
                                ' even when IsEnablePrint was True, and any other EnablePrint2
                                ' value gives True even when IsEnablePrint was False.
                                If .EnablePrint2 = "Off" Then
                                    ' Inside this With block the leading dot refers to the source
                                    ' limits, so the destination has to be named through dest.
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
#End Region
                        End With
#End Region
                    End With
#End Region
                End With
#End Region
#Region "TrackMode"
                With .TrackMode
                    ' The type is copied first and then tested on the destination. Only UserSelect
                    ' is rewritten: to OnWithUserAuthentication when IsNeedTrack is True, and to
                    ' None otherwise. The V55 result therefore never keeps UserSelect.
                    .TrackType = source.TrackMode.TrackType
                    If .TrackType = "UserSelect" Then
                        'この設定を反映する場合はtrue
                        If IsNeedTrack Then
                            .TrackType = "OnWithUserAuthentication"
                        Else
                            .TrackType = "None"
                        End If
                    End If
                End With
#End Region
#Region "PublicUserSetting"
                ' Every public user field is copied unchanged, including the password and the
                ' total, black and white and color print limits. None of them is derived the way
                ' the server function limits are.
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
                        ' All limits for the public user come from PublicUserSetting.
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
#End Region
            End With

            Return dest

        End Function

        ''' <summary>
        ''' Returns a new V55 domain entry with the index, entry and domain copied; ConvertItem
        ''' calls it once for each element of the server domain list.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As v54.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As V55.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            Dim ret As New V55.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

            With ret
                .Index = source.Index
                .Entry = source.Entry
                .ActiveDirectoryDomain = source.ActiveDirectoryDomain
            End With

            Return ret
        End Function

    End Class
End Namespace
