' Converts a V65 user-authentication setting into a V72 one. ConvertItem fills or creates the
' destination and copies it section by section: access-limit behaviour, authentication mode with
' its server settings and function limits, track mode, and public-user settings. ConvertList
' copies one Active Directory domain entry and is called once per entry of the server's domain
' list. Most fields are copied unchanged, but three are translated: a DeviceAndServer auth type
' becomes the source's default auth type, and a UserSelect track type becomes a fixed value chosen
' by IsNeedTrack. Five server function-limit flags are also recomputed from string fields, where
' the value Off means disabled.
Imports DRADEVIO.bt.psa.v4.DataObjectV65.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV65.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth

Namespace V65toV72.UserAuth
Public Class CAuthSetting

#Region "9.Convert"

#Region "1.CAuthSetting"
    ''' <summary>
    ''' ユーザ認証設定変換処理
    ''' </summary>
    ''' <param name="source">変換元</param>
    ''' <param name="dest">変換先</param>
    ''' <returns>変換後</returns>
    ''' <remarks></remarks>
    Public Overloads Shared Function ConvertItem(ByVal source As DataObjectV65.Device.UserAuth.CAuthSetting, _
                                                 ByRef dest As DataObjectV72.Device.UserAuth.CAuthSetting, _
                                                 ByVal IsNeedTrack As Boolean) As DataObjectV72.Device.UserAuth.CAuthSetting

        ' 変数宣言
        Dim i As Integer = 0                                            ' カウンタ

        ' nothingチェック
        If dest Is Nothing Then
            ' When the caller passes Nothing, a fresh V72 object is created and, through ByRef,
            ' also handed back in dest; the nested sections written below through With must
            ' already exist on it.
            dest = New DataObjectV72.Device.UserAuth.CAuthSetting()

        End If

        ' Every value comes from source, so source and each nested section it reads must be
        ' non-Nothing.
        With dest

            ' アクセス制限時の動作
            With .CommonMode
                .LimitAction = source.CommonMode.LimitAction
                .IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn
                .IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn
            End With

            ' 認証設定
            With .AuthMode

                ' Exact string test: a source AuthType of DeviceAndServer yields whatever
                ' DefaultAuthType holds, while any other AuthType is copied unchanged.
                If (source.AuthMode.AuthType = "DeviceAndServer") Then
                    .AuthType = source.AuthMode.DefaultAuthType
                Else
                    .AuthType = source.AuthMode.AuthType
                End If

                .IsListOn = source.AuthMode.IsListOn
                .AssignedAuthUser = source.AuthMode.AssignedAuthUser
                .IsPublicUser = source.AuthMode.IsPublicUser
                .IsBoxAdmin = source.AuthMode.IsBoxAdmin

                ' サーバー設定情報
                With .ServerSetting
                    .ServerType = source.AuthMode.ServerSetting.ServerType
                    .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
                    .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
                    .NdsTree = source.AuthMode.ServerSetting.NdsTree
                    .NdsContext = source.AuthMode.ServerSetting.NdsContext
                    .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword
                    '規定アクティブディレクトリドメイン（7.で追加）
                    .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
                    'アクティブディレクトリドメイン情報（7.で追加）
                    .ActiveDirectoryDomainInfoList = New DataObjectV72.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList()
                    ' The list assigned just above is always new, so entries already in dest are
                    ' dropped; each source entry is copied into a new object by ConvertList in
                    ' source order, and an empty source list leaves the new list empty.
                    For i = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                        .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(i)))
                    Next

                    ' 機能制限
                    With .FunctionLimit
                        ' These Boolean copies only seed IsEnablePrint, IsEnableScan,
                        ' IsEnablePrintSend, IsEnableCopy and IsEnableFaxSend, which are
                        ' overwritten further down from the source string fields; the other flags
                        ' keep the value copied here.
                        .IsEnablePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint
                        .IsEnableScan = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan
                        .IsEnablePrintSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend
                        .IsEnableCopy = source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy
                        .IsEnableFaxSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend
                        .IsEnableBox = source.AuthMode.ServerSetting.FunctionLimit.IsEnableBox
                        .IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb
                        .EnableAddressManualInput = source.AuthMode.ServerSetting.FunctionLimit.EnableAddressManualInput
                        .IsEnableAuthDevice = source.AuthMode.ServerSetting.FunctionLimit.IsEnableAuthDevice
                        '(v2.7)追加項目
                        .IsEnableMobilePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnableMobilePrint
                        '(v7.2)追加項目
                        .IsEnableUsbRead = source.AuthMode.ServerSetting.FunctionLimit.IsEnableUsbRead
                        ' The flags copied here and the ones just above are not touched again, so
                        ' they keep their source values.
                        .IsEnableWebBrowser = source.AuthMode.ServerSetting.FunctionLimit.IsEnableWebBrowser
                        .IsEnableFileUpload = source.AuthMode.ServerSetting.FunctionLimit.IsEnableFileUpload
                        .IsEnableFileDownload = source.AuthMode.ServerSetting.FunctionLimit.IsEnableFileDownload

                        '2016/9/13 追加
                        '機能制限
                        With source.AuthMode.ServerSetting.FunctionLimit
                            'プリント
                            If .EnablePrint2 = "Off" Then
                                ' Inside this With the dot refers to the source limits, so the
                                ' destination is written out in full. Only the exact string Off
                                ' disables a function; any other value, including an empty string
                                ' or Nothing, gives True.
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = False
                            Else
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = True
                            End If
                            'プリント（プリントとともに送信）
                            If .EnablePrintSend2 = "Off" Then
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = False
                            Else
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = True
                            End If
                            'コピー
                            If .EnableCopy2 = "Off" Then
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = False
                            Else
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = True
                            End If
                            'スキャン
                            If .EnableScan2 = "Off" Then
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = False
                            Else
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = True
                            End If
                            'ファクスアドレス帳
                            If .EnableFaxSend2 = "Off" Then
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = False
                            Else
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = True
                            End If

                        End With

                    End With

                End With

            End With

            ' トラック設定
            With .TrackMode
                ' The source track type is copied first and then possibly rewritten, so the test
                ' below reads the copied value.
                .TrackType = source.TrackMode.TrackType

                '追加要件
                '要件:2141 ユーザー選択になっている場合、[ユーザー管理認証を追加する]を取得してトラック設定を変換する
                If .TrackType = "UserSelect" Then

                    ' A UserSelect track type becomes OnWithUserAuthentication when IsNeedTrack is
                    ' True and None otherwise; any other type stays as copied. CConvertDevice
                    ' passes the bulk user-select option here.
                    If (IsNeedTrack) Then
                        .TrackType = "OnWithUserAuthentication"
                    Else
                        .TrackType = "None"
                    End If

                End If

            End With

            ' (一律) ユーザー認証設定
            With .PublicUserSetting
                ' Public-user identity, password and track fields are copied unchanged, including
                ' the password value and its overwrite flag.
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

                ' トータルプリント設定(6.新たに追加)
                With .TotalPrint
                    ' Each limit group is copied value by value into the destination's existing
                    ' sub-objects rather than by assigning the source objects.
                    .Limit = source.PublicUserSetting.TotalPrint.Limit
                    .IsLimitOn = source.PublicUserSetting.TotalPrint.IsLimitOn
                End With

                ' 白黒プリント制限(6.新たに追加)
                With .BwPrint
                    .IsLimitOn = source.PublicUserSetting.BwPrint.IsLimitOn
                    .IsPrint = source.PublicUserSetting.BwPrint.IsPrint
                    .Limit = source.PublicUserSetting.BwPrint.Limit
                End With

                ' フルカラープリント制限(1.新たに追加)
                With .ColorPrint
                    .IsLimitOn = source.PublicUserSetting.ColorPrint.IsLimitOn
                    .IsPrint = source.PublicUserSetting.ColorPrint.IsPrint
                    .Limit = source.PublicUserSetting.ColorPrint.Limit
                End With

                ' カラー送信制限(6.新たに追加)
                With .ColorSend
                    .IsSend = source.PublicUserSetting.ColorSend.IsSend
                End With

                ' 機能制限
                With .FunctionLimit

                    ' Unlike the server limits above, these function-limit values are copied
                    ' directly, with no Off translation.
                    .EnablePrint = source.PublicUserSetting.FunctionLimit.EnablePrint
                    .EnableScan = source.PublicUserSetting.FunctionLimit.EnableScan
                    .EnablePrintSend = source.PublicUserSetting.FunctionLimit.EnablePrintSend
                    .EnableCopy = source.PublicUserSetting.FunctionLimit.EnableCopy
                    .EnableFaxSend = source.PublicUserSetting.FunctionLimit.EnableFaxSend

                    ' 上記以外は、(一律)所有者デバイス機能制限設定から流用
                    .IsEnableBox = source.PublicUserSetting.FunctionLimit.IsEnableBox
                    .EnableAddressManualInput = source.PublicUserSetting.FunctionLimit.EnableAddressManualInput
                    .IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb
                    .IsEnableAuthDevice = source.PublicUserSetting.FunctionLimit.IsEnableAuthDevice
                    '(v2.7)追加項目
                    .IsEnableMobilePrint = source.PublicUserSetting.FunctionLimit.IsEnableMobilePrint
                    '(v7.2)追加項目
                    .IsEnableUsbRead = source.PublicUserSetting.FunctionLimit.IsEnableUsbRead
                    .IsEnableWebBrowser = source.PublicUserSetting.FunctionLimit.IsEnableWebBrowser
                    .IsEnableFileUpload = source.PublicUserSetting.FunctionLimit.IsEnableFileUpload
                    .IsEnableFileDownload = source.PublicUserSetting.FunctionLimit.IsEnableFileDownload

                End With

            End With

        End With

        '正常終了
        Return dest

    End Function

#End Region

#Region "2.CActiveDirectoryDomainInfoList"
    '追加項目(V2.12)
    ''' <summary>
    ''' アクティブディレクトリ リスト変換処理
    ''' </summary>
    ''' <param name="source">変換元</param>
    ''' <returns>変換後</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertList(ByVal source As DataObjectV65.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) _
    As DataObjectV72.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

        ' Index, entry and domain are copied into a new object, so the V72 list shares no entry
        ' instances with the V65 list; source must not be Nothing.
        Dim dest As New DataObjectV72.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
        dest.Index = source.Index
        dest.Entry = source.Entry
        dest.ActiveDirectoryDomain = source.ActiveDirectoryDomain

        ' Called once per source entry by ConvertItem, which adds the returned object to the new
        ' domain list.
        Return dest

    End Function

#End Region

#End Region
End Class
End Namespace
