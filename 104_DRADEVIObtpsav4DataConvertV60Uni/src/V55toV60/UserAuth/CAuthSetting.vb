' Converts V55 user authentication settings into the V60 object. ConvertItem fills dest, creating
' it when Nothing, in a fixed order: common mode, auth mode with its server settings and function
' limits, track mode, and then the public user setting. ConvertList turns one Active Directory
' domain entry into its V60 form for the domain list. Most values are copied unchanged. The
' exceptions are a combined auth type, which collapses to its default type; five server function
' limits, which are taken from text values; and a user-select track type, which is resolved by the
' IsNeedTrack argument.
Namespace V55toV60.UserAuth

    ''' <summary>
    ''' Copies V55 user authentication settings into the V60 object field by field.
    ''' </summary>
    Public Class CAuthSetting

        ''' <summary>
        ''' Dest(Default)にDataを入れる関数
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <param name="dest">変換先</param>
        ''' <param name="IsNeedTrack">Trackのコンバートを行うか？</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DataObjectV55.Device.UserAuth.CAuthSetting, ByRef dest As DataObjectV60.Device.UserAuth.CAuthSetting, ByVal IsNeedTrack As Boolean) As DataObjectV60.Device.UserAuth.CAuthSetting

            'dest Empty 判断
            If dest Is Nothing Then
                ' The new object is handed back through the ByRef dest as well as returned, so a
                ' caller that passed a Nothing variable sees it. A dest passed in is overwritten
                ' field by field.
                dest = New DataObjectV60.Device.UserAuth.CAuthSetting
            End If

            Dim cnt As Integer = 0
            With dest

                'Common Mode
                With .CommonMode
                    ' Common mode values are copied straight into the CommonMode object dest
                    ' already holds.
                    .LimitAction = source.CommonMode.LimitAction
                    .IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn
                    .IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn
                End With
                'User Auth Mode
                With .AuthMode

                    ' V60 gets a single auth type. When V55 holds "DeviceAndServer", the source
                    ' DefaultAuthType is used instead, so a source with AuthType "DeviceAndServer"
                    ' and DefaultAuthType X ends with AuthType X. Any other value is copied
                    ' unchanged.
                    If source.AuthMode.AuthType = "DeviceAndServer" Then
                        .AuthType = source.AuthMode.DefaultAuthType
                    Else
                        .AuthType = source.AuthMode.AuthType
                    End If

                    ' The remaining auth mode flags are copied unchanged, whichever auth type was
                    ' chosen above.
                    .IsListOn = source.AuthMode.IsListOn
                    .AssignedAuthUser = source.AuthMode.AssignedAuthUser
                    .IsPublicUser = source.AuthMode.IsPublicUser
                    .IsBoxAdmin = source.AuthMode.IsBoxAdmin

                    'Server
                    With .ServerSetting
                        ' Server fields are copied as they are. ServerType and the domain fields
                        ' are not checked against the auth type chosen above.
                        .ServerType = source.AuthMode.ServerSetting.ServerType
                        .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
                        .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
                        .NdsTree = source.AuthMode.ServerSetting.NdsTree
                        .NdsContext = source.AuthMode.ServerSetting.NdsContext
                        .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword

                        .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
                        ' A new list replaces any list already in dest and is filled in source
                        ' order through ConvertList. An empty source list leaves it empty.
                        .ActiveDirectoryDomainInfoList = New DataObjectV60.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList
                        For cnt = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                            .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(cnt)))
                        Next

                        With .FunctionLimit
                            ' All twelve limit values are copied here first. Five of them (print,
                            ' print send, copy, scan and fax send) are then overwritten from the
                            ' text fields below, so only the other seven keep these copied values.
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

                            ' Inside this With block the implicit object is the source, so the
                            ' writes spell out the full dest path. Each text value maps to False
                            ' only when it equals "Off"; any other text gives True. For example,
                            ' EnablePrint2 "Off" with a copied IsEnablePrint of True ends as
                            ' False.
                            With source.AuthMode.ServerSetting.FunctionLimit
                                ''N3.5 20110428
                                'Print
                                If .EnablePrint2 = "Off" Then
                                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = False
                                Else
                                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = True
                                End If

                                'Scan to Local,Scan to Server,Scan To eMail,Scan To Hdd
                                If .EnablePrintSend2 = "Off" Then
                                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = False
                                Else
                                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = True
                                End If

                                'Copy
                                If .EnableCopy2 = "Off" Then
                                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = False
                                Else
                                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = True
                                End If

                                'S2F
                                If .EnableScan2 = "Off" Then
                                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = False
                                Else
                                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = True
                                End If

                                'FaxSend
                                If .EnableFaxSend2 = "Off" Then
                                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = False
                                Else
                                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = True
                                End If

                            End With
                        End With

                    End With
                End With

                'Track Mode
                With .TrackMode
                    ' The source track type is copied first and then checked on dest. Only
                    ' "UserSelect" is rewritten: to "OnWithUserAuthentication" when IsNeedTrack is
                    ' True, and to "None" when it is False. Every other value passes through
                    ' unchanged.
                    .TrackType = source.TrackMode.TrackType

                    'TrackTypeが”User Select”の時の設定
                    If .TrackType = "UserSelect" Then
                        If IsNeedTrack Then
                            .TrackType = "OnWithUserAuthentication"
                        Else
                            .TrackType = "None"
                        End If
                    End If
                End With

                '******************************
                'N3.5 Default Setting
                '******************************
                'Public User Setting
                With .PublicUserSetting
                    ' Public user fields, including the password and its overwrite flag, are
                    ' copied as they are, with no check on their values.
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

                    ' The print counters are copied into the sub-objects dest already holds. These
                    ' must exist, since none are created here.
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

                    ' Only the IsSend flag of the color send setting is carried over.
                    With .ColorSend
                        .IsSend = source.PublicUserSetting.ColorSend.IsSend
                    End With

                    'System Limit
                    With .FunctionLimit
                        ' All limits for the public user come from PublicUserSetting.
                        .EnablePrint = source.PublicUserSetting.FunctionLimit.EnablePrint           'print
                        ' These five Enable values are assigned directly, with no mapping from
                        ' "Off" text as is done for the server function limits above.
                        .EnableScan = source.PublicUserSetting.FunctionLimit.EnableScan             'scan
                        .EnablePrintSend = source.PublicUserSetting.FunctionLimit.EnablePrintSend   'Print→Scan
                        .EnableCopy = source.PublicUserSetting.FunctionLimit.EnableCopy             'Copy
                        .EnableFaxSend = source.PublicUserSetting.FunctionLimit.EnableFaxSend       'Fax Send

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

            ' The returned object is the same one dest refers to, so callers may use either.
            Return dest

        End Function

        ''' <summary>
        ''' Dest(Default)にDataを入れる関数
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertList(ByVal source As DataObjectV55.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectV60.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            ' Copies the index, entry and domain name into a new V60 object. It is called once per
            ' domain entry, so the V60 list keeps the source indexes and order.
            Dim returnValue As New DataObjectV60.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

            With returnValue
                .Index = source.Index
                .Entry = source.Entry
                .ActiveDirectoryDomain = source.ActiveDirectoryDomain
            End With

            Return returnValue
        End Function

    End Class

End Namespace
