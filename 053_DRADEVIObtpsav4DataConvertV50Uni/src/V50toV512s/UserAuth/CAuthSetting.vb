' Converts a V50 user-authentication setting into a V512s one. ConvertItem copies the common mode,
' the authentication mode with its server setting, the track mode and the public-user setting
' field by field, and rebuilds the Active Directory domain list through ConvertList. Two rules go
' beyond copying. Five function-limit flags are first copied as booleans and then overwritten from
' their string counterparts, and a "UserSelect" track type is replaced according to IsNeedTrack.
' For the public user, the colour and black-and-white print flags and the colour-send flag are
' also copied and then recomputed from those strings, so the later assignments win. All nested
' destination objects are written in place and must already exist.
Option Explicit On
Option Strict On

Imports DRADEVIO.bt.psa.v4.DataObjectV50
Imports DRADEVIO.bt.psa.v4.DataObjectV512s
Imports DRADEVIO.bt.psa.v4.DataObjectV512s.Device

Namespace V50toV512s.UserAuth

    ''' <summary>
    ''' AuthSettingのバージョン変換クラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CAuthSetting

        ''' <summary>
        ''' AuthSettingの変換
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DataObjectV50.Device.UserAuth.CAuthSetting, _
                                           ByRef dest As DataObjectV512s.Device.UserAuth.CAuthSetting, _
                                           ByVal IsNeedTrack As Boolean _
                                           ) As DataObjectV512s.Device.UserAuth.CAuthSetting

            Dim Index As Integer = 0
            ' When called with Nothing, as CConvertDevice does, a new setting is created. Because
            ' dest is ByRef, a variable the caller supplies also ends up pointing at the result.
            If dest Is Nothing Then dest = New DataObjectV512s.Device.UserAuth.CAuthSetting()

            With dest

                With .CommonMode
                    .LimitAction = source.CommonMode.LimitAction
                    .IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn
                    .IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn
                End With


                With .AuthMode
                    .AuthType = source.AuthMode.AuthType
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

                        ' The domain list is always replaced by a new one, so entries already on a
                        ' reused dest are dropped. The source list must not be Nothing because its
                        ' Count is read.
                        .ActiveDirectoryDomainInfoList = New DataObjectV512s.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList
                        For Index = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                            ' Each domain entry is copied into a new V512s object, so the two
                            ' lists share no items; an empty source leaves the new list empty.
                            .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Item(Index)))
                        Next


                        'FunctionLimitの代入部分 ここから
                        With .FunctionLimit

                            ' These boolean copies set a baseline. IsEnablePrint, IsEnableScan,
                            ' IsEnablePrintSend, IsEnableCopy and IsEnableFaxSend are overwritten
                            ' a few lines below, so only the other seven keep the copied values.
                            .IsEnablePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint
                            .IsEnableScan = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan
                            .IsEnablePrintSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend
                            .IsEnableCopy = source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy
                            .IsEnableFaxSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend
                            .IsEnableBox = source.AuthMode.ServerSetting.FunctionLimit.IsEnableBox
                            .IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb
                            .IsEnableAddressManualInput = source.AuthMode.ServerSetting.FunctionLimit.IsEnableAddressManualInput


                            .IsEnableAuthDevice = source.AuthMode.ServerSetting.FunctionLimit.IsEnableAuthDevice
                            .IsEnableMobilePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnableMobilePrint
                            .IsEnableUsbRead = source.AuthMode.ServerSetting.FunctionLimit.IsEnableUsbRead
                            .IsEnableWebBrowser = source.AuthMode.ServerSetting.FunctionLimit.IsEnableWebBrowser

                            With source.AuthMode.ServerSetting.FunctionLimit

                                ' Only the exact string "Off" disables a function. "BlackOnly",
                                ' "All" or any other text, or none, enables it. For example,
                                ' EnablePrint2 = "BlackOnly" gives IsEnablePrint True even when
                                ' the V50 IsEnablePrint was False.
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
                        'FunctionLimitの代入部分 ここまで

                    End With
                End With

                With .TrackMode
                    ' The V50 track type is copied first, so any value other than "UserSelect"
                    ' passes through unchanged.
                    .TrackType = source.TrackMode.TrackType
                    'USER_SELECT TO ON_WITH_USER_AUTHENTICATION OR NONE 2009.03.30
                    If (.TrackType = "UserSelect") Then
                        ' IsNeedTrack comes from the caller; CConvertDevice supplies the app
                        ' option's BulkFunctionConvertUserSelect flag.
                        If IsNeedTrack Then
                            .TrackType = "OnWithUserAuthentication"
                        Else
                            .TrackType = "None"
                        End If
                    End If

                End With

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


                    ' The IsPrint values copied for black-and-white and colour print are
                    ' provisional. Both are recomputed further down from the print, print-send and
                    ' copy strings.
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
                        ' Also provisional: this copied value is replaced by the scan and fax-send
                        ' rule below.
                        .IsSend = source.PublicUserSetting.ColorSend.IsSend
                    End With


                    'FunctionLimitの代入部分 ここから
                    Dim soucePFL As DataObjectV50.Device.UserAuth.Parameter.CFunctionLimit
                    ' soucePFL refers to the same V50 function-limit object and is used by the
                    ' string checks that follow.
                    soucePFL = source.PublicUserSetting.FunctionLimit
                    With .FunctionLimit

                        ' As in the server setting, the five flags that have string counterparts
                        ' are overwritten just below, while the other seven copied values stand.
                        .IsEnablePrint = source.PublicUserSetting.FunctionLimit.IsEnablePrint
                        .IsEnableScan = source.PublicUserSetting.FunctionLimit.IsEnableScan
                        .IsEnablePrintSend = source.PublicUserSetting.FunctionLimit.IsEnablePrintSend
                        .IsEnableCopy = source.PublicUserSetting.FunctionLimit.IsEnableCopy
                        .IsEnableFaxSend = source.PublicUserSetting.FunctionLimit.IsEnableFaxSend
                        .IsEnableBox = source.PublicUserSetting.FunctionLimit.IsEnableBox
                        .IsEnableAddressManualInput = source.PublicUserSetting.FunctionLimit.IsEnableAddressManualInput
                        .IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb
                        .IsEnableAuthDevice = source.PublicUserSetting.FunctionLimit.IsEnableAuthDevice
                        .IsEnableMobilePrint = source.PublicUserSetting.FunctionLimit.IsEnableMobilePrint
                        .IsEnableUsbRead = source.PublicUserSetting.FunctionLimit.IsEnableUsbRead
                        .IsEnableWebBrowser = source.PublicUserSetting.FunctionLimit.IsEnableWebBrowser

                        With soucePFL

                            ' Same "Off"-only rule as in the server setting. For example,
                            ' EnableFaxSend2 = "BlackOnly" still gives IsEnableFaxSend True.
                            If (.EnablePrint2 = "Off") Then
                                dest.PublicUserSetting.FunctionLimit.IsEnablePrint = False
                            Else
                                dest.PublicUserSetting.FunctionLimit.IsEnablePrint = True
                            End If

                            If (.EnablePrintSend2 = "Off") Then
                                dest.PublicUserSetting.FunctionLimit.IsEnablePrintSend = False
                            Else
                                dest.PublicUserSetting.FunctionLimit.IsEnablePrintSend = True
                            End If

                            If (.EnableCopy2 = "Off") Then
                                dest.PublicUserSetting.FunctionLimit.IsEnableCopy = False
                            Else
                                dest.PublicUserSetting.FunctionLimit.IsEnableCopy = True
                            End If

                            If (.EnableScan2 = "Off") Then
                                dest.PublicUserSetting.FunctionLimit.IsEnableScan = False
                            Else
                                dest.PublicUserSetting.FunctionLimit.IsEnableScan = True
                            End If

                            If (.EnableFaxSend2 = "Off") Then
                                dest.PublicUserSetting.FunctionLimit.IsEnableFaxSend = False
                            Else
                                dest.PublicUserSetting.FunctionLimit.IsEnableFaxSend = True
                            End If


                            'カラー送信実行のコンバート変更 

                            If (.EnablePrint2 = "All") OrElse (.EnablePrintSend2 = "All") OrElse (.EnableCopy2 = "All") Then

                                ' Reached when any of print, print send or copy is "All". This
                                ' test runs before the "BlackOnly" one, so print "BlackOnly",
                                ' print send "Off" and copy "All" give both flags True.
                                dest.PublicUserSetting.ColorPrint.IsPrint = True
                                dest.PublicUserSetting.BwPrint.IsPrint = True

                            ElseIf (.EnablePrint2 = "BlackOnly") OrElse (.EnablePrintSend2 = "BlackOnly") OrElse (.EnableCopy2 = "BlackOnly") Then
                                ' Reached only when none of the three is "All" and at least one is
                                ' "BlackOnly". The result is black-and-white printing only.
                                dest.PublicUserSetting.ColorPrint.IsPrint = False
                                dest.PublicUserSetting.BwPrint.IsPrint = True
                            Else
                                ' None of the three is "All" or "BlackOnly", for example all
                                ' "Off", so both print flags are cleared even if the V50 public
                                ' user had them set. The scan and fax strings play no part in
                                ' these print flags.
                                dest.PublicUserSetting.ColorPrint.IsPrint = False
                                dest.PublicUserSetting.BwPrint.IsPrint = False

                            End If

                            ' This result replaces the IsSend copied from the V50 ColorSend
                            ' earlier. For example, scan "BlackOnly" with fax send "Off" gives
                            ' False, and scan "All" with fax send "Off" gives True.
                            If (.EnableScan2 = "Off" OrElse .EnableScan2 = "BlackOnly") AndAlso (.EnableFaxSend2 = "Off" OrElse .EnableFaxSend2 = "BlackOnly") Then
                                ' Colour send is off only when scan and fax send are each "Off" or
                                ' "BlackOnly". Any other value in either field turns it on.
                                dest.PublicUserSetting.ColorSend.IsSend = False
                            Else
                                dest.PublicUserSetting.ColorSend.IsSend = True
                            End If

                        End With

                    End With
                    'FunctionLimitの代入部分 ここまで

                End With

            End With

            Return dest

        End Function


        ''' <summary>
        ''' List変換関数
        ''' </summary>
        ''' <param name="source"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertList(ByVal source As DataObjectV50.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) _
                                               As DataObjectV512s.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

            ' Builds a new V512s domain entry from one V50 entry, copying Index, Entry and the
            ' domain name as they are, without renumbering Index.
            Dim dest As New DataObjectV512s.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo()
            With dest
                .Index = source.Index
                .Entry = source.Entry
                .ActiveDirectoryDomain = source.ActiveDirectoryDomain
            End With
            Return dest
        End Function
    End Class

End Namespace
