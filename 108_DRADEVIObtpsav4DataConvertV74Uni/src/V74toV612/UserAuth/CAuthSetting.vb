' Converts V74 user-authentication settings into the V612 form. ConvertItem fills the destination
' or creates it. It copies the common mode, the auth mode with its server and function-limit
' settings, the track mode and the public user setting, using ConvertList to copy each Active
' Directory domain entry. Most fields are copied as they are. The auth type, the track type and
' five server function-limit flags are remapped, and the track type depends on the IsNeedTrack
' argument.
Imports DataObjectV612 = DRADEVIO.bt.psa.v4.DataObjectV612
Imports DataObjectV74 = DRADEVIO.bt.psa.v4.DataObjectV74
Namespace V74toV612.UserAuth
    Public Class CAuthSetting

        ''' <summary>
        ''' The nested parts of dest are written in place and never created here. The code therefore
        ''' relies on dest already holding them, whether it was passed in or created below, and the
        ''' same object is returned.
        ''' </summary>
        Public Shared Function ConvertItem _
                (ByVal source As DataObjectV74.Device.UserAuth.CAuthSetting, _
                 ByRef dest As DataObjectV612.Device.UserAuth.CAuthSetting, _
                 ByVal IsNeedTrack As Boolean) As DataObjectV612.Device.UserAuth.CAuthSetting
            'カウンタ
            Dim index As Integer = 0
            ' Nothing yields a new CAuthSetting; otherwise the given object is overwritten field
            ' by field.
            If dest Is Nothing Then dest = New DataObjectV612.Device.UserAuth.CAuthSetting
            With dest
                '共通設定
                With .CommonMode
                    .LimitAction = source.CommonMode.LimitAction
                    .IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn
                    .IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn
                End With

                '認証モード
                With .AuthMode
                    ' Only "DeviceAndExtServer" is changed, to "Device". "DeviceAndServer" and any
                    ' other value, Nothing included, are copied unchanged.
                    If source.AuthMode.AuthType = "DeviceAndServer" Then
                        .AuthType = source.AuthMode.AuthType
                    ElseIf source.AuthMode.AuthType = "DeviceAndExtServer" Then
                        .AuthType = "Device"
                    Else
                        .AuthType = source.AuthMode.AuthType
                    End If

                    .IsListOn = source.AuthMode.IsListOn
                    '利用ユーザー設定
                    .AssignedAuthUser = source.AuthMode.AssignedAuthUser
                    '公開ユーザー設定
                    .IsPublicUser = source.AuthMode.IsPublicUser
                    .IsBoxAdmin = source.AuthMode.IsBoxAdmin

                    'サーバー連携設定
                    With .ServerSetting
                        '使用サーバー設定
                        .ServerType = source.AuthMode.ServerSetting.ServerType
                        '認証ドメイン
                        .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
                        .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
                        '認証コンテキスト情報
                        .NdsTree = source.AuthMode.ServerSetting.NdsTree
                        .NdsContext = source.AuthMode.ServerSetting.NdsContext
                        'パスワード付認証を行う
                        .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword
                        'デフォルト認証ドメイン設定時の初期値を追加
                        .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
                        'Activeディレクトリ ドメイン一覧情報（最新レコード群反映）
                        .ActiveDirectoryDomainInfoList = New DataObjectV612.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList
                        ' Each source entry is copied into a new V612 entry and appended in source
                        ' order. An empty source list leaves the new list empty.
                        For index = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                            .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(index)))
                        Next
                        '機能制限設定
                        With .FunctionLimit
                            ' These fourteen flags are copied directly. Print, Scan, PrintSend,
                            ' Copy and FaxSend are then set again from the string fields below, so
                            ' those five end up depending only on the strings.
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
                            ' The With now points at the source, which is why the dest fields
                            ' below are named in full.
                            With source.AuthMode.ServerSetting.FunctionLimit
                                ' A string of exactly "Off" gives False and any other value,
                                ' Nothing included, gives True. For example, EnableCopy2 "Off"
                                ' sets IsEnableCopy to False even when the source IsEnableCopy is
                                ' True.
                                If "Off".Equals(.EnablePrint2) Then dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = False Else dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = True
                                If "Off".Equals(.EnablePrintSend2) Then dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = False Else dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = True
                                If "Off".Equals(.EnableCopy2) Then dest.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = False Else dest.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = True
                                If "Off".Equals(.EnableScan2) Then dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = False Else dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = True
                                If "Off".Equals(.EnableFaxSend2) Then dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = False Else dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = True
                            End With
                        End With
                    End With
                End With

                'トラッキング設定
                With .TrackMode
                    ' The source track type is copied first, and only "UserSelect" is then
                    ' replaced; every other type passes through.
                    .TrackType = source.TrackMode.TrackType
                    ' With IsNeedTrack True, "UserSelect" becomes "OnWithUserAuthentication"; with
                    ' False it becomes "None".
                    If .TrackType = "UserSelect" Then
                        If IsNeedTrack Then
                            .TrackType = "OnWithUserAuthentication"
                        Else
                            .TrackType = "None"
                        End If
                    End If

                End With

                '公開ユーザー設定
                With .PublicUserSetting
                    '認証情報個別サーバー一覧順位
                    .AuthNo = source.PublicUserSetting.AuthNo
                    .UserType = source.PublicUserSetting.UserType
                    'アドレス
                    .Address = source.PublicUserSetting.Address
                    .UserName = source.PublicUserSetting.UserName
                    ' The password and OverWritePassword are copied as they are, with no change of
                    ' form.
                    .OverWritePassword = source.PublicUserSetting.OverWritePassword
                    .Password = source.PublicUserSetting.Password
                    .TargetTrackType = source.PublicUserSetting.TargetTrackType
                    ' The public user's track type, ID and name are copied unchanged, because the
                    ' UserSelect mapping above applies only to TrackMode.
                    .TrackID = source.PublicUserSetting.TrackID
                    .TrackName = source.PublicUserSetting.TrackName
                    .IconID = source.PublicUserSetting.IconID
                    'トータルプリント
                    With .TotalPrint
                        ' Limits and their on flags are copied for total, monochrome and color
                        ' printing alike, so a limit is carried over even when its flag is off.
                        .Limit = source.PublicUserSetting.TotalPrint.Limit
                        .IsLimitOn = source.PublicUserSetting.TotalPrint.IsLimitOn
                    End With
                    'モノクロプリント
                    With .BwPrint
                        .IsLimitOn = source.PublicUserSetting.BwPrint.IsLimitOn
                        .IsPrint = source.PublicUserSetting.BwPrint.IsPrint
                        .Limit = source.PublicUserSetting.BwPrint.Limit
                    End With
                    'カラープリント
                    With .ColorPrint
                        .IsLimitOn = source.PublicUserSetting.ColorPrint.IsLimitOn
                        .IsPrint = source.PublicUserSetting.ColorPrint.IsPrint
                        .Limit = source.PublicUserSetting.ColorPrint.Limit
                    End With
                    'カラー送信
                    .ColorSend.IsSend = source.PublicUserSetting.ColorSend.IsSend
                    '機能制限設定
                    With .FunctionLimit
                        'プリント
                        .EnablePrint = source.PublicUserSetting.FunctionLimit.EnablePrint
                        ' Unlike the server function limit above, these string values are copied
                        ' without any "Off" mapping, and the flags below are copied as booleans.
                        .EnableScan = source.PublicUserSetting.FunctionLimit.EnableScan
                        .EnablePrintSend = source.PublicUserSetting.FunctionLimit.EnablePrintSend
                        .EnableCopy = source.PublicUserSetting.FunctionLimit.EnableCopy
                        .EnableFaxSend = source.PublicUserSetting.FunctionLimit.EnableFaxSend


                        .IsEnableBox = source.PublicUserSetting.FunctionLimit.IsEnableBox
                        .EnableAddressManualInput = source.PublicUserSetting.FunctionLimit.EnableAddressManualInput
                        .IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb

                        ' 認証デバイス使用
                        .IsEnableAuthDevice = source.PublicUserSetting.FunctionLimit.IsEnableAuthDevice
                        ' mobile print 
                        .IsEnableMobilePrint = source.PublicUserSetting.FunctionLimit.IsEnableMobilePrint
                        ' usb 読込み
                        .IsEnableUsbRead = source.PublicUserSetting.FunctionLimit.IsEnableUsbRead
                        ' web browser
                        .IsEnableWebBrowser = source.PublicUserSetting.FunctionLimit.IsEnableWebBrowser
                        ' File upload
                        .IsEnableFileUpload = source.PublicUserSetting.FunctionLimit.IsEnableFileUpload
                        ' File download
                        .IsEnableFileDownload = source.PublicUserSetting.FunctionLimit.IsEnableFileDownload
                    End With
                End With
            End With
            Return dest
        End Function

        ''' <summary>
        ''' ADドメイン一覧をコンバート
        ''' </summary>
        ''' <param name="source">変換元オブジェクト</param>
        ''' <returns>変換先オブジェクト</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertList _
                (ByVal source As DataObjectV74.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) _
                As DataObjectV612.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            ' Returns a new entry with the index, entry and domain copied, so the V612 list holds
            ' no V74 objects.
            Dim oInfo As New DataObjectV612.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo()
            oInfo.Index = source.Index
            oInfo.Entry = source.Entry
            oInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
            Return oInfo
        End Function

    End Class
End Namespace
