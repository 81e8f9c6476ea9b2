' Converts the device authentication settings from the V511s model to the V72 model. ConvertItem
' fills a caller-supplied or new V72 setting block by block: common mode, authentication mode with
' its server settings, track mode, and the public-user settings. It calls ConvertList once per
' Active Directory domain entry. Most values are copied unchanged. The exceptions are the V72
' string permissions (EnablePrint2, EnableScan2 and the like), which are derived from the source's
' boolean function limits and, for the public user, from its colour print and send settings as
' well.
Imports DRADEVIO.bt.psa.v4.DataConvertV72.UnityToUnity.V511stoV72.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV511s.Device.UserAuth.Parameter
Imports V72 = DRADEVIO.bt.psa.v4.DataObjectV72
Imports V511s = DRADEVIO.bt.psa.v4.DataObjectV511s

Namespace V511stoV72.UserAuth
    Public Class CAuthSetting

        ''' <summary>
        ''' 認証設定を変換する
        ''' </summary>
        ''' <param name="source">変換元:認証設定</param>
        ''' <param name="dest">変換先:認証設定</param>
        ''' <returns>変換後:認証設定</returns>
        ''' <remarks></remarks>
        Public Shared Shadows Function ConvertItem( _
                                               ByVal source As V511s.Device.UserAuth.CAuthSetting _
                                             , ByRef dest As V72.Device.UserAuth.CAuthSetting _
                                            ) As V72.Device.UserAuth.CAuthSetting

            ' Passing Nothing creates a new V72 setting, which is written back to the caller
            ' through the ByRef parameter and returned. Otherwise the given object is updated in
            ' place.
            If dest Is Nothing Then
                dest = New V72.Device.UserAuth.CAuthSetting
            End If

            '共通認証設定の変換
            With dest.CommonMode
                .LimitAction = source.CommonMode.LimitAction
                .IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn
                .IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn
            End With

            '認証設定の変換
            With dest.AuthMode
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

                    '2010/03/12 ActiveDirectory複数登録対応 ここから
                    .ActiveDirectoryDomainInfoList = New V72.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList
                    ' The domain list was replaced with a new empty list just before this loop, so
                    ' repeated calls on the same dest do not pile up entries. Source entries are
                    ' converted in index order, so the result keeps the source's count and order.
                    For lp As Integer = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                        .ActiveDirectoryDomainInfoList.Add( _
                                ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(lp)))
                    Next
                    '2010/03/12 ActiveDirectory複数登録対応 ここまで

                    With .FunctionLimit
                        ' All the server-side booleans are copied first; the string permissions
                        ' set below are then derived from the same source flags.
                        .IsEnablePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint
                        .IsEnableScan = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan
                        .IsEnablePrintSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend
                        .IsEnableCopy = source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy
                        .IsEnableFaxSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend
                        .IsEnableBox = source.AuthMode.ServerSetting.FunctionLimit.IsEnableBox
                        .IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb
                        .IsEnableAddressManualInput = source.AuthMode.ServerSetting.FunctionLimit.IsEnableAddressManualInput
                        .IsEnableAuthDevice = source.AuthMode.ServerSetting.FunctionLimit.IsEnableAuthDevice
                        .IsEnableMobilePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnableMobilePrint                 '#1575
                        .IsEnableUsbRead = source.AuthMode.ServerSetting.FunctionLimit.IsEnableUsbRead                           '#1582
                        .IsEnableWebBrowser = source.AuthMode.ServerSetting.FunctionLimit.IsEnableWebBrowser                  '#1483
                        ' The server settings carry no colour information, so each string
                        ' permission here has two states: a true flag gives "All" and a false one
                        ' gives "Off". For example, IsEnableCopy True gives EnableCopy2 "All".
                        ' "BlackOnly" is never produced in this block.
                        If (source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = True) Then
                            .EnableCopy2 = "All"
                        Else
                            .EnableCopy2 = "Off"
                        End If
                        If (source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = True) Then
                            .EnableScan2 = "All"
                        Else
                            .EnableScan2 = "Off"
                        End If
                        If (source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = True) Then
                            .EnablePrintSend2 = "All"
                        Else
                            .EnablePrintSend2 = "Off"
                        End If
                        If (source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = True) Then
                            .EnableFaxSend2 = "All"
                        Else
                            .EnableFaxSend2 = "Off"
                        End If
                        If (source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = True) Then
                            .EnablePrint2 = "All"
                        Else
                            .EnablePrint2 = "Off"
                        End If


                    End With
                End With
            End With

            '集計モードの変換
            With dest.TrackMode
                ' Only TrackType is carried over for the track mode.
                .TrackType = source.TrackMode.TrackType
            End With

            '公開ユーザ
            With dest.PublicUserSetting
                ' Public-user identity values, including Password and the OverWritePassword flag,
                ' are copied unchanged.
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
                '印刷枚数制限
                With .TotalPrint
                    ' Each counter copies its limit value and its on/off flag. BwPrint and
                    ' ColorPrint also carry IsPrint, which the string permissions below read.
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
                ' ColorSend carries only IsSend, which decides between colour and black-only for
                ' scan and fax below.
                With .ColorSend
                    .IsSend = source.PublicUserSetting.ColorSend.IsSend
                End With

                With .FunctionLimit
                    .IsEnablePrint = source.PublicUserSetting.FunctionLimit.IsEnablePrint
                    .IsEnableScan = source.PublicUserSetting.FunctionLimit.IsEnableScan
                    .IsEnablePrintSend = source.PublicUserSetting.FunctionLimit.IsEnablePrintSend
                    .IsEnableCopy = source.PublicUserSetting.FunctionLimit.IsEnableCopy
                    .IsEnableFaxSend = source.PublicUserSetting.FunctionLimit.IsEnableFaxSend
                    .IsEnableBox = source.PublicUserSetting.FunctionLimit.IsEnableBox
                    .IsEnableAddressManualInput = source.PublicUserSetting.FunctionLimit.IsEnableAddressManualInput
                    .IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb
                    .IsEnableAuthDevice = source.PublicUserSetting.FunctionLimit.IsEnableAuthDevice
                    .IsEnableMobilePrint = source.PublicUserSetting.FunctionLimit.IsEnableMobilePrint        '#1575
                    .IsEnableUsbRead = source.PublicUserSetting.FunctionLimit.IsEnableUsbRead                '#1582
                    .IsEnableWebBrowser = source.PublicUserSetting.FunctionLimit.IsEnableWebBrowser          '#1483

                    ' Print permission has three outcomes. Disabled gives "Off", enabled with
                    ' colour printing gives "All", and enabled with only black-and-white printing
                    ' gives "BlackOnly". For example, IsEnablePrint True, ColorPrint.IsPrint False
                    ' and BwPrint.IsPrint True give "BlackOnly". When print is enabled but neither
                    ' IsPrint flag is set, no branch assigns EnablePrint2, so it keeps whatever
                    ' dest already held.
                    If (source.PublicUserSetting.FunctionLimit.IsEnablePrint = True) Then
                        If (source.PublicUserSetting.ColorPrint.IsPrint = True) Then
                            .EnablePrint2 = "All"
                        ElseIf (source.PublicUserSetting.BwPrint.IsPrint = True) Then
                            .EnablePrint2 = "BlackOnly"
                        End If
                    Else
                        .EnablePrint2 = "Off"
                    End If

                    ' Print-and-send follows the same rule as print and reads the ColorPrint and
                    ' BwPrint flags, not ColorSend. When it is enabled with neither flag set,
                    ' EnablePrintSend2 is left as it was.
                    If (source.PublicUserSetting.FunctionLimit.IsEnablePrintSend = True) Then
                        If (source.PublicUserSetting.ColorPrint.IsPrint = True) Then
                            .EnablePrintSend2 = "All"
                        ElseIf (source.PublicUserSetting.BwPrint.IsPrint = True) Then
                            .EnablePrintSend2 = "BlackOnly"
                        End If
                    Else
                        .EnablePrintSend2 = "Off"
                    End If

                    ' Scan reads ColorSend.IsSend instead. When scan is enabled it always gets a
                    ' value: "All" if colour sending is on, otherwise "BlackOnly".
                    If (source.PublicUserSetting.FunctionLimit.IsEnableScan = True) Then
                        If (source.PublicUserSetting.ColorSend.IsSend = True) Then
                            .EnableScan2 = "All"
                        Else
                            .EnableScan2 = "BlackOnly"
                        End If
                    Else
                        .EnableScan2 = "Off"
                    End If

                    ' Copy reads the print flags, so colour copy follows ColorPrint.IsPrint and
                    ' black-only copy follows BwPrint.IsPrint. When copy is enabled with neither
                    ' flag set, EnableCopy2 is not assigned.
                    If (source.PublicUserSetting.FunctionLimit.IsEnableCopy = True) Then
                        If (source.PublicUserSetting.ColorPrint.IsPrint = True) Then
                            .EnableCopy2 = "All"
                        ElseIf (source.PublicUserSetting.BwPrint.IsPrint = True) Then
                            .EnableCopy2 = "BlackOnly"
                        End If
                    Else
                        .EnableCopy2 = "Off"
                    End If

                    ' Like scan, fax send reads ColorSend.IsSend, so when it is enabled it always
                    ' ends up as "All" or "BlackOnly".
                    If (source.PublicUserSetting.FunctionLimit.IsEnableFaxSend = True) Then
                        If (source.PublicUserSetting.ColorSend.IsSend = True) Then
                            .EnableFaxSend2 = "All"
                        Else
                            .EnableFaxSend2 = "BlackOnly"
                        End If
                    Else
                        .EnableFaxSend2 = "Off"
                    End If

                End With
            End With

            ' The returned reference is the same object the caller's dest variable now points to.
            Return dest
        End Function


        ''' <summary>
        ''' ActiveDirectoryドメインリストを変換する(v3.5.0.0にて追加)
        ''' </summary>
        ''' <param name="source">CActiveDirectoryDomainInfo</param>
        ''' <returns>CActiveDirectoryDomainInfo</returns>
        ''' <remarks></remarks>
        Public Shared Shadows Function ConvertList( _
                                             ByVal source As V511s.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo _
                                            ) As V72.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

            ' Each domain entry becomes a new V72 object with Index, Entry and
            ' ActiveDirectoryDomain copied unchanged; the source entry is only read.
            Return New V72.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo With {
                .Index = source.Index,
                .Entry = source.Entry,
                .ActiveDirectoryDomain = source.ActiveDirectoryDomain
            }
        End Function

    End Class
End Namespace
