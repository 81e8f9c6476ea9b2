' Converts V61 user-authentication settings into the V54 model. ConvertItem walks through the
' common mode, the auth mode with its server setting, the track mode and the public-user setting.
' It copies most values directly but remaps a few that V54 holds differently: the extended-server
' auth type, the "UserSelect" track type, and five server function-limit flags that are derived
' from string fields. ConvertList turns one Active Directory domain entry into its V54 counterpart
' and is called once per entry while the domain list is rebuilt. Apart from that domain list,
' nested V54 objects are filled in place and never created, so they must already exist.
Namespace V61toV54.UserAuth

    Public Class CAuthSetting

        ''' <summary>
        ''' IsNeedTrack only matters when the source track type is "UserSelect". dest is ByRef, so a
        ''' Nothing argument is replaced by the new object in the caller too, and the returned value
        ''' is that same instance. The source and each of its nested groups must be non-null,
        ''' because they are read without checks.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DataObjectV61.Device.UserAuth.CAuthSetting, ByRef dest As DataObjectV54.Device.UserAuth.CAuthSetting, IsNeedTrack As Boolean) As DataObjectV54.Device.UserAuth.CAuthSetting

            '' 認証 CommonMode
            Dim i As Integer = 0
            'Objectの生成
            If dest Is Nothing Then
                dest = New DataObjectV54.Device.UserAuth.CAuthSetting
            End If

            With dest
                ' CommonMode is written field by field onto the destination's existing object. Its
                ' three values pass through unchanged.
                With .CommonMode
                    .LimitAction = source.CommonMode.LimitAction
                    .IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn
                    .IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn
                End With

                '認証 : AuthMode
                With .AuthMode
                    ' Only "DeviceAndExtServer" is remapped, and it becomes "Device".
                    ' "DeviceAndServer" and every other value, including Nothing, are copied
                    ' unchanged, so the first and last branches give the same result.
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
                    '認証 : AuthMode : ServerSetting
                    With .ServerSetting
                        ' The server type and the domain and NDS fields copy straight across. The
                        ' default domain is copied as a plain value and is not checked against the
                        ' rebuilt domain list below.
                        .ServerType = source.AuthMode.ServerSetting.ServerType
                        .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
                        .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
                        .NdsTree = source.AuthMode.ServerSetting.NdsTree
                        .NdsContext = source.AuthMode.ServerSetting.NdsContext
                        .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword

                        ' From v110 add-------------------------------------------------------------------------------------------------
                        .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
                        ' The V54 domain list is always replaced by a new one, which drops any
                        ' entries the destination held. It is then refilled in source order
                        ' through ConvertList, and a source with zero entries leaves it empty.
                        .ActiveDirectoryDomainInfoList = New DataObjectV54.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList
                        For i = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                            .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(i)))
                        Next

                        ' To v110 add----------------------------------------------------------------------------------------------------

                        '認証 : AuthMode : ServerSetting : FunctionLimit
                        ' To v120-sprint2-3 add--------------------------------------------------------------------------------------------
                        With .FunctionLimit
                            ' These direct copies of IsEnablePrint, IsEnableScan,
                            ' IsEnablePrintSend, IsEnableCopy and IsEnableFaxSend are overwritten
                            ' further down from the string fields. For those five flags only the
                            ' later block decides the result, while the other flags keep the value
                            ' copied here.
                            .IsEnablePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint
                            .IsEnableScan = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan
                            .IsEnablePrintSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend
                            .IsEnableCopy = source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy
                            .IsEnableFaxSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend
                            .IsEnableBox = source.AuthMode.ServerSetting.FunctionLimit.IsEnableBox
                            .IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb
                            ' From v1300 add-------------------------------------------------------------------------------------------------
                            .EnableAddressManualInput = source.AuthMode.ServerSetting.FunctionLimit.EnableAddressManualInput
                            ' To v1300 add---------------------------------------------------------------------------------------------------
                            .IsEnableAuthDevice = source.AuthMode.ServerSetting.FunctionLimit.IsEnableAuthDevice
                            ' ----------CXUL-297,CXUL-427対応F----------
                            .IsEnableMobilePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnableMobilePrint
                            ' From v1600 add
                            .IsEnableUsbRead = source.AuthMode.ServerSetting.FunctionLimit.IsEnableUsbRead
                            ' To v1600 add
                            .IsEnableWebBrowser = source.AuthMode.ServerSetting.FunctionLimit.IsEnableWebBrowser
                            ' From v120-sprint5-3 add-----------------------------------------------------------------------------------------
                            'IsEnablePrint , IsEnablePrintSendS , IsEnableCopy, IsEnableScan,IsEnableFaxSend 誤まった型コンバートを 廃止し、
                            'EnablePrint2,EnablePrintSend2,EnableCopy2,EnableScan2,EnableFaxSend2;の値を
                            'IsEnablePrint,IsEnablePrintSendS,IsEnableCopy,IsEnableScan,IsEnableFaxSend にコンバートするに変更
                            With source.AuthMode.ServerSetting.FunctionLimit
                                ' Inside this With block the implicit target is the source, so the
                                ' destination is named in full. Each string field maps "Off" to
                                ' False and anything else to True; for example, EnableCopy2 =
                                ' "BlackOnly" gives IsEnableCopy = True. VB string equality treats
                                ' Nothing as an empty string, so a missing value also becomes
                                ' True.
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
                            ' From v120-sprint5-3 add----------------------------------------------------------------------------------------
                        End With
                        ' To v1300 add----------------------------------------------------------------------------------------------------
                    End With
                End With

                '認証 : TrackMode
                With .TrackMode
                    ' The type is copied first and then checked on the destination, so only
                    ' "UserSelect" is rewritten. With IsNeedTrack True it becomes
                    ' "OnWithUserAuthentication", otherwise "None"; for example, "UserSelect" with
                    ' False gives "None". Any other source value passes through as is.
                    .TrackType = source.TrackMode.TrackType
                    If .TrackType = "UserSelect" Then
                        If IsNeedTrack Then
                            .TrackType = "OnWithUserAuthentication"
                        Else
                            .TrackType = "None"
                        End If
                    End If
                End With

                'PublicUserSetting
                With .PublicUserSetting
                    ' The public-user identity fields, including the password and the track
                    ' assignment, are copied as they are with no remapping.
                    .AuthNo = source.PublicUserSetting.AuthNo
                    ' From v120-sprint4 add--------------------------------------------------------------------------------------------------
                    .UserType = source.PublicUserSetting.UserType
                    .Address = source.PublicUserSetting.Address
                    .UserName = source.PublicUserSetting.UserName
                    .OverWritePassword = source.PublicUserSetting.OverWritePassword
                    .Password = source.PublicUserSetting.Password
                    .TargetTrackType = source.PublicUserSetting.TargetTrackType
                    .TrackID = source.PublicUserSetting.TrackID
                    .TrackName = source.PublicUserSetting.TrackName
                    .IconID = source.PublicUserSetting.IconID
                    ' To v120-sprint4 add---------------------------------------------------------------------------------------------------

                    ' From v120-sprint4 add--------------------------------------------------------------------------------------------------
                    'PublicUserSetting : TotalPrint
                    With .TotalPrint
                        ' Each limit group copies its on/off switch and its limit value unchanged.
                        ' No limit is checked against another or adjusted.
                        .Limit = source.PublicUserSetting.TotalPrint.Limit
                        .IsLimitOn = source.PublicUserSetting.TotalPrint.IsLimitOn
                    End With
                    ' To v120-sprint4 add---------------------------------------------------------------------------------------------------

                    'PublicUserSetting : BwPrint
                    With .BwPrint
                        ' BwPrint and ColorPrint each carry IsPrint alongside the limit pair,
                        ' while ColorSend carries only IsSend.
                        .IsLimitOn = source.PublicUserSetting.BwPrint.IsLimitOn
                        ' From v120-sprint5-3 add-----------------------------------------------------------------------------------------------
                        .IsPrint = source.PublicUserSetting.BwPrint.IsPrint

                        ' To v120-sprint5-3 add-------------------------------------------------------------------------------------------------
                        .Limit = source.PublicUserSetting.BwPrint.Limit
                    End With

                    'PublicUserSetting : ColorPrint
                    With .ColorPrint
                        'From v120-sprint4 Changed----------------------------------------------------------------------------------------------
                        .IsLimitOn = source.PublicUserSetting.ColorPrint.IsLimitOn
                        ' From v120-sprint5-3 add-----------------------------------------------------------------------------------------------
                        .IsPrint = source.PublicUserSetting.ColorPrint.IsPrint
                        ' To v120-sprint5-3 add-------------------------------------------------------------------------------------------------
                        .Limit = source.PublicUserSetting.ColorPrint.Limit
                        'To v120-sprint4 Changed------------------------------------------------------------------------------------------------
                    End With

                    'PublicUserSetting : ColorSend
                    With .ColorSend
                        ' From v120-sprint5-3 add-----------------------------------------------------------------------------------------------
                        .IsSend = source.PublicUserSetting.ColorSend.IsSend
                        ' To v120-sprint5-3 add-------------------------------------------------------------------------------------------------
                    End With

                    'PublicUserSetting : FunctionLimit
                    ' From v120-sprint4-3 add-----------------------------------------------------------------------------------------------
                    With .FunctionLimit
                        ' Unlike the server FunctionLimit above, these public-user values are
                        ' copied directly with no "Off" mapping, so whatever the V61 fields hold
                        ' reaches V54 unchanged.
                        .EnablePrint = source.PublicUserSetting.FunctionLimit.EnablePrint
                        .EnableScan = source.PublicUserSetting.FunctionLimit.EnableScan
                        .EnablePrintSend = source.PublicUserSetting.FunctionLimit.EnablePrintSend
                        .EnableCopy = source.PublicUserSetting.FunctionLimit.EnableCopy
                        .EnableFaxSend = source.PublicUserSetting.FunctionLimit.EnableFaxSend
                        ' To v120-sprint4-3 add-------------------------------------------------------------------------------------------------
                        ' From v120-sprint5-1-1 add---------------------------------------------------------------------------------
                        .IsEnableBox = source.PublicUserSetting.FunctionLimit.IsEnableBox
                        '' From v1300
                        .EnableAddressManualInput = source.PublicUserSetting.FunctionLimit.EnableAddressManualInput
                        '' To v1300
                        .IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb
                        ' To v120-sprint5-1-1 add------------------------------------------------------------------------------------------
                        .IsEnableAuthDevice = source.PublicUserSetting.FunctionLimit.IsEnableAuthDevice
                        ' From v1600 add
                        .IsEnableMobilePrint = source.PublicUserSetting.FunctionLimit.IsEnableMobilePrint
                        .IsEnableUsbRead = source.PublicUserSetting.FunctionLimit.IsEnableUsbRead
                        .IsEnableWebBrowser = source.PublicUserSetting.FunctionLimit.IsEnableWebBrowser
                    End With
                End With
            End With

            Return dest
        End Function

        ''' <summary>
        ''' Converts a single domain entry despite the method name. It always makes a new V54 object
        ''' and copies Index, Entry and ActiveDirectoryDomain, so each entry keeps the index it had
        ''' in the source. The source entry must not be Nothing.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As DataObjectV61.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectV54.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

            'Listの生成
            Dim ActiveDirectoryDomainInfo As New DataObjectV54.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            With ActiveDirectoryDomainInfo
                .Index = source.Index
                .Entry = source.Entry
                .ActiveDirectoryDomain = source.ActiveDirectoryDomain
            End With

            Return ActiveDirectoryDomainInfo
        End Function

    End Class
End Namespace
