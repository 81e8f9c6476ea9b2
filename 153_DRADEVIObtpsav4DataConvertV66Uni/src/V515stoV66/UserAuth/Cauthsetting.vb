' Converts the 5.1.5 authentication setting into the 6.6 form. ConvertItem walks the setting group
' by group: common mode, authentication mode with its server setting, track mode, and the public
' user setting. It copies each value into the matching member of the destination, which it creates
' only when the caller passes Nothing. The domain list is rebuilt entry by entry through
' ConvertList. The 6.6 side also has string-valued permissions ending in 2 that have no 5.1.5
' counterpart. ConvertItem derives them from the old Boolean function flags and, for the public
' user, also from the colour print, black-and-white print and colour send settings.
Namespace V515stoV66.UserAuth
'-----------------------------------------------------------------------------
' クラス名 : CAuthSetting
'
' 機能.
'   認証設定情報の下位互換処理を行います.
'   変換元はUnityのバージョン5.1.5-〇です.
'
' 備考.
'
' 構文.
' Public Class CAuthSetting
'-----------------------------------------------------------------------------
Public Class CAuthSetting

#Region "認証設定"
    '-----------------------------------------------------------------------------
    ' 関数名 : ConvertItem
    '
    ' 機能.
    '   認証設定のデータを変換する.
    '
    '-----------------------------------------------------------------------------
    '@param[in]  source      Unity旧バージョン(Version 5.1.5-〇)のデータオブジェクト
    '@param[out] dest        Unityの新データを格納するデータオブジェクト
    '@return データオブジェクト
    '-----------------------------------------------------------------------------
    Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV515s.Device.UserAuth.CAuthSetting, _
                                                        ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV66.Device.UserAuth.CAuthSetting _
                                                        ) As DRADEVIO.bt.psa.v4.DataObjectV66.Device.UserAuth.CAuthSetting

        '-------------------------------------------------------------------
        ' 共通設定
        '-------------------------------------------------------------------
        Dim i As Integer = 0
        'メモリ制御
        If dest Is Nothing Then dest = New DRADEVIO.bt.psa.v4.DataObjectV66.Device.UserAuth.CAuthSetting

        ' Source and each nested group read below are used without checks, so none of them may be
        ' Nothing. On the destination side the nested groups are filled in place and never
        ' recreated, except the domain list.
        With dest
            With .CommonMode
                .LimitAction = source.CommonMode.LimitAction
                .IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn
                .IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn
            End With

            With .AuthMode
                ' The authentication mode values, including server type, domain names and the
                ' password option, are copied unchanged; only the members ending in 2 further down
                ' are computed.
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
                    '◎デフォルト認証ドメイン
                    .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain

                    '◎認証用ドメインリスト
                    .ActiveDirectoryDomainInfoList = New DRADEVIO.bt.psa.v4.DataObjectV66.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList
                    ' A new list replaces whatever dest held, and each source entry goes through
                    ' ConvertList in index order, so an empty source list gives an empty list. The
                    ' counter i declared at the top is reused here.
                    For i = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                        .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Item(i)))
                    Next

                    ' The twelve Boolean function flags of the server setting are copied one for
                    ' one before the string values are derived from them.
                    With .FunctionLimit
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
                        ' For the server setting only two values are produced: a permitted
                        ' function becomes "All" and a forbidden one "Off". "BlackOnly" never
                        ' comes from this path.
                        If source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = True Then
                            .EnableCopy2 = "All"
                        Else
                            .EnableCopy2 = "Off"
                        End If
                        If source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = True Then
                            .EnableScan2 = "All"
                        Else
                            .EnableScan2 = "Off"
                        End If
                        If source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = True Then
                            .EnablePrintSend2 = "All"
                        Else
                            .EnablePrintSend2 = "Off"
                        End If
                        If source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = True Then
                            .EnableFaxSend2 = "All"
                        Else
                            .EnableFaxSend2 = "Off"
                        End If
                        If source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = True Then
                            .EnablePrint2 = "All"
                        Else
                            .EnablePrint2 = "Off"
                        End If
                    End With

                End With
            End With

            ' Only the track type is copied for the track mode.
            With .TrackMode
                .TrackType = source.TrackMode.TrackType
            End With

            ' The public user's identity, track and password fields are copied as they are, with
            ' no re-encoding.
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

                ' Limits and their on flags for total, black-and-white and colour printing are
                ' copied unchanged.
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
                    ' Print uses the print settings. A permitted function gives "All" when colour
                    ' printing is allowed, or else "BlackOnly" when black-and-white printing is
                    ' allowed; a forbidden one gives "Off". For example, IsEnablePrint True,
                    ' ColorPrint.IsPrint False and BwPrint.IsPrint True give "BlackOnly". When the
                    ' function is permitted but neither print flag is set, no branch runs, and
                    ' EnablePrint2 keeps the value dest already had.
                    If (source.PublicUserSetting.FunctionLimit.IsEnablePrint = True) Then
                        If (source.PublicUserSetting.ColorPrint.IsPrint = True) Then
                            .EnablePrint2 = "All"
                        ElseIf (source.PublicUserSetting.BwPrint.IsPrint = True) Then
                            .EnablePrint2 = "BlackOnly"
                        End If
                    Else
                        .EnablePrint2 = "Off"
                    End If
                    ' Print-send follows the same rule as print and is driven by the print flags,
                    ' not by the send flag.
                    If (source.PublicUserSetting.FunctionLimit.IsEnablePrintSend = True) Then
                        If (source.PublicUserSetting.ColorPrint.IsPrint = True) Then
                            .EnablePrintSend2 = "All"
                        ElseIf (source.PublicUserSetting.BwPrint.IsPrint = True) Then
                            .EnablePrintSend2 = "BlackOnly"
                        End If
                    Else
                        .EnablePrintSend2 = "Off"
                    End If
                    ' Scan uses ColorSend.IsSend instead. There is no separate black-and-white
                    ' send flag, so a permitted scan is "BlackOnly" whenever colour sending is
                    ' off; IsEnableScan True with IsSend False gives "BlackOnly".
                    If (source.PublicUserSetting.FunctionLimit.IsEnableScan = True) Then
                        If (source.PublicUserSetting.ColorSend.IsSend = True) Then
                            .EnableScan2 = "All"
                        Else
                            .EnableScan2 = "BlackOnly"
                        End If
                    Else
                        .EnableScan2 = "Off"
                    End If
                    ' Copy follows the print rule, so whether colour copying is allowed depends on
                    ' ColorPrint.IsPrint.
                    If (source.PublicUserSetting.FunctionLimit.IsEnableCopy = True) Then
                        If (source.PublicUserSetting.ColorPrint.IsPrint = True) Then
                            .EnableCopy2 = "All"
                        ElseIf (source.PublicUserSetting.BwPrint.IsPrint = True) Then
                            .EnableCopy2 = "BlackOnly"
                        End If
                    Else
                        .EnableCopy2 = "Off"
                    End If
                    ' Fax send follows the scan rule, so a permitted fax is "All" only when colour
                    ' sending is allowed.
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
        End With

        ' Returns the same object the ByRef dest now refers to, including when it was created at
        ' the top of this function.
        Return dest
    End Function

    '-----------------------------------------------------------------------------
    ' 関数名 : ConvertList
    '
    ' 機能.
    '   Unityの使用するドメイン情報リストを変換する
    '
    '-----------------------------------------------------------------------------
    '@param[in]      source                  変換元のパラメータ
    '@return 変換後の設定値
    '-----------------------------------------------------------------------------
    Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV515s.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DRADEVIO.bt.psa.v4.DataObjectV66.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
        ' Each call makes a new domain entry, so the 6.6 list shares no entry objects with the
        ' source; the index, entry value and domain name are copied unchanged.
        Dim dest As New DRADEVIO.bt.psa.v4.DataObjectV66.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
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
