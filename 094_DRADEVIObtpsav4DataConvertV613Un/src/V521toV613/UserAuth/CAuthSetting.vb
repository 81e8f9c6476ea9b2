' Converts a V521 authentication setting into its V613 form. ConvertItem copies the common mode,
' the authentication mode with its server setting and function limits, the track type and the
' public-account setting into a new or caller-supplied V613 object. It uses ConvertList for each
' Active Directory domain entry. It also derives the V613 string fields ending in 2 from V521
' booleans. Server-level limits get only "All" or "Off", while public-account limits can also get
' "BlackOnly", depending on the colour and black-and-white print and colour-send permissions.
Namespace V521toV613.UserAuth

    Public Class CAuthSetting

        ''' <summary>
        ''' 認証設定情報の変換
        ''' </summary>
        ''' <param name="source">変換元データ</param>
        ''' <param name="dest">変換先データ nullならば新規に作成 過去のデータが移行されていいのなら referenceを渡す</param>
        ''' <returns>変換後データ</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV521.Device.UserAuth.CAuthSetting, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV613.Device.UserAuth.CAuthSetting) As DRADEVIO.bt.psa.v4.DataObjectV613.Device.UserAuth.CAuthSetting
            ' When dest is Nothing a new one is made, and because dest is ByRef the caller's
            ' variable receives it. Every nested object written below is filled in place, so
            ' CommonMode, AuthMode, ServerSetting, both FunctionLimits, PublicUserSetting and its
            ' counters must already exist on the destination.
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV613.Device.UserAuth.CAuthSetting
            End If

            Dim destItem As DRADEVIO.bt.psa.v4.DataObjectV613.Device.UserAuth.CAuthSetting = dest

            '共通設定
            With destItem.CommonMode
                .LimitAction = source.CommonMode.LimitAction
                .IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn
                .IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn
            End With

            '認証モード 
            With destItem.AuthMode

                .AuthType = source.AuthMode.AuthType
                .IsListOn = source.AuthMode.IsListOn
                .AssignedAuthUser = source.AuthMode.AssignedAuthUser
                .IsPublicUser = source.AuthMode.IsPublicUser
                .IsBoxAdmin = source.AuthMode.IsBoxAdmin

                'サーバー設定
                With .ServerSetting

                    .ServerType = source.AuthMode.ServerSetting.ServerType

                    .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain

                    .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
                    .NdsTree = source.AuthMode.ServerSetting.NdsTree
                    .NdsContext = source.AuthMode.ServerSetting.NdsContext
                    .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword
                    'Novellのパスワードは不明なため設定なし

                    'デフォルトドメイン
                    .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain

                    '複数ドメイン型式ヴァリュー登録
                    .ActiveDirectoryDomainInfoList = New DataObjectV613.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList

                    ' The domain list was just replaced by a new one, so entries in a reused dest
                    ' are dropped rather than merged. Each source entry is converted by
                    ' ConvertList and appended in source order, and the source list must not be
                    ' Nothing because its Count is read directly.
                    For count = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                        .ActiveDirectoryDomainInfoList.Add(CAuthSetting.ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(count)))
                    Next

                    'ログイン中の機器のサービスを制限する機能
                    With .FunctionLimit
                        ' These twelve flags are copied unchanged, and the source FunctionLimit is
                        ' read without a null check.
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


                        '10.3.1以降の強化カラー設定に対応するための項目をV613に一時的に用意した。
                        'V521以前のデータの場合でIsEnableCopyがtrueであればカラー設定も"All"とない、
                        'falseであれば"Off"とする。
                        If source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy Then
                            .EnableCopy2 = "All"
                        Else
                            .EnableCopy2 = "Off"
                        End If
                        ' Here each derived string depends on one boolean only, so it is never
                        ' "BlackOnly". For example, IsEnableScan True and IsEnableCopy False give
                        ' EnableScan2 "All" and EnableCopy2 "Off".
                        If source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan Then
                            .EnableScan2 = "All"
                        Else
                            .EnableScan2 = "Off"
                        End If
                        If source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend Then
                            .EnablePrintSend2 = "All"
                        Else
                            .EnablePrintSend2 = "Off"
                        End If
                        If source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend Then
                            .EnableFaxSend2 = "All"
                        Else
                            .EnableFaxSend2 = "Off"
                        End If
                        If source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint Then
                            .EnablePrint2 = "All"
                        Else
                            .EnablePrint2 = "Off"
                        End If
                    End With

                End With


            End With

            'トラック情報
            destItem.TrackMode.TrackType = source.TrackMode.TrackType

            '共有アカウント設定
            With destItem.PublicUserSetting

                ' Account identity, address, track assignment and icon are copied as-is. The
                ' password is carried over unchanged together with the OverWritePassword flag.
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

                '追加
                With .TotalPrint
                    ' Limits and flags for total, black-and-white and colour print are copied
                    ' without range checks. The ColorPrint.IsPrint, BwPrint.IsPrint and
                    ' ColorSend.IsSend values copied here also drive the derived strings below.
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

                .ColorSend.IsSend = source.PublicUserSetting.ColorSend.IsSend

                '機能制限
                With .FunctionLimit

                    .IsEnablePrint = source.PublicUserSetting.FunctionLimit.IsEnablePrint
                    .IsEnableScan = source.PublicUserSetting.FunctionLimit.IsEnableScan
                    .IsEnablePrintSend = source.PublicUserSetting.FunctionLimit.IsEnablePrintSend
                    .IsEnableCopy = source.PublicUserSetting.FunctionLimit.IsEnableCopy
                    'FAXSetting
                    .IsEnableFaxSend = source.PublicUserSetting.FunctionLimit.IsEnableFaxSend
                    .IsEnableBox = source.PublicUserSetting.FunctionLimit.IsEnableBox

                    '******************************************************************************
                    '追加に対する移行　直接Truueでデータが存在するので追加する
                    .EnableAddressManualInput = source.PublicUserSetting.FunctionLimit.EnableAddressManualInput
                    .IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb
                    .IsEnableAuthDevice = source.PublicUserSetting.FunctionLimit.IsEnableAuthDevice
                    .IsEnableMobilePrint = source.PublicUserSetting.FunctionLimit.IsEnableMobilePrint
                    .IsEnableUsbRead = source.PublicUserSetting.FunctionLimit.IsEnableUsbRead
                    .IsEnableWebBrowser = source.PublicUserSetting.FunctionLimit.IsEnableWebBrowser
                    '******************************************************************************

                    '利用可能サービス設定
                    If source.PublicUserSetting.FunctionLimit.IsEnablePrint Then
                        If source.PublicUserSetting.ColorPrint.IsPrint Then
                            .EnablePrint2 = "All"
                        ElseIf source.PublicUserSetting.BwPrint.IsPrint Then
                            .EnablePrint2 = "BlackOnly"
                        Else
                            .EnablePrint2 = "Off"
                        End If
                    Else
                        .EnablePrint2 = "Off"
                    End If

                    'IsEnablePrintSend		EnablePrintSend
                    If source.PublicUserSetting.FunctionLimit.IsEnablePrintSend Then
                        If source.PublicUserSetting.ColorPrint.IsPrint Then
                            .EnablePrintSend2 = "All"
                        ElseIf source.PublicUserSetting.BwPrint.IsPrint Then
                            .EnablePrintSend2 = "BlackOnly"
                        Else
                            .EnablePrintSend2 = "Off"
                        End If
                    Else
                        .EnablePrintSend2 = "Off"
                    End If

                    'IsEnableScan		EnableScan
                    If source.PublicUserSetting.FunctionLimit.IsEnableScan Then
                        If source.PublicUserSetting.ColorSend.IsSend Then
                            .EnableScan2 = "All"
                        Else
                            .EnableScan2 = "BlackOnly"
                        End If
                    Else
                        .EnableScan2 = "Off"
                    End If

                    'IsEnableCopy		EnableCopy
                    If source.PublicUserSetting.FunctionLimit.IsEnableCopy Then
                        If source.PublicUserSetting.ColorPrint.IsPrint Then
                            .EnableCopy2 = "All"
                        ElseIf source.PublicUserSetting.BwPrint.IsPrint Then
                            .EnableCopy2 = "BlackOnly"
                        Else
                            .EnableCopy2 = "Off"
                        End If
                    Else
                        .EnableCopy2 = "Off"
                    End If

                    'IsEnableFaxSend		EnableFaxSend
                    If source.PublicUserSetting.FunctionLimit.IsEnableFaxSend Then
                        If source.PublicUserSetting.ColorSend.IsSend Then
                            .EnableFaxSend2 = "All"
                        Else
                            .EnableFaxSend2 = "BlackOnly"
                        End If
                    Else
                        .EnableFaxSend2 = "Off"
                    End If


                End With

            End With

            ' The returned object is the same one the caller's dest variable now references.
            Return dest
        End Function

        ''' <summary>
        ''' リストの変換
        ''' </summary>
        ''' <param name="source">変換元データ</param>
        ''' <returns>変換後データ</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV521.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DRADEVIO.bt.psa.v4.DataObjectV613.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

            'ロード処理
            Dim destItem As New DataObjectV613.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo With {.Index = source.Index, .Entry = source.Entry, .ActiveDirectoryDomain = source.ActiveDirectoryDomain}
            ' Converts a single domain entry despite the name, copying Index, Entry and
            ' ActiveDirectoryDomain into a new V613 object rather than reusing the source entry.
            Return destItem
        End Function



    End Class

End Namespace
