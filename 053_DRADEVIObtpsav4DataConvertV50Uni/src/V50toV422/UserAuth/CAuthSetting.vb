' Converts a DataObjectV50 user authentication setting into its DataObjectV422 form. ConvertItem
' fills a given or newly created destination and calls ConvertList once per Active Directory
' domain entry. Where the source carries a string state per function, ConvertItem folds that state
' into the destination's boolean enable flags. It also folds it into the public user's colour
' print, black-and-white print and colour send flags. Several flags are written twice, first from
' the source boolean and then from the string state, so the string state decides. The IsNeedTrack
' argument matters only for a UserSelect track type.
Imports DataObjectV50 = DRADEVIO.bt.psa.v4.DataObjectV50
Imports DataObjectV422 = DRADEVIO.bt.psa.v4.DataObjectV422

Namespace V50toV422.UserAuth
    Public Class CAuthSetting
        ''' <summary>
        ''' V5.0メソッド
        ''' </summary>
        ''' <param name="source">V5.0</param>
        ''' <param name="dest">V4.22</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DataObjectV50.Device.UserAuth.CAuthSetting, ByRef dest As DataObjectV422.Device.UserAuth.CAuthSetting, ByVal IsNeedTrack As Boolean) As DataObjectV422.Device.UserAuth.CAuthSetting
            Dim LoopData As Integer = 0
            ' dest is ByRef, so when it is Nothing the new object reaches the caller's variable as
            ' well as the return value; a non-Nothing dest is updated in place, and fields this
            ' method does not set keep their values.
            If dest Is Nothing Then
                dest = New DataObjectV422.Device.UserAuth.CAuthSetting
            End If

            With dest
                'CommonMode
                'CCommonModeは全てのデータが前バージョンと同じ
                With .CommonMode
                    ' CommonMode, AuthMode, ServerSetting, FunctionLimit, TrackMode and the public
                    ' user's nested objects are written through, never created, so dest must
                    ' already hold them.
                    .LimitAction = source.CommonMode.LimitAction
                    .IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn
                    .IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn
                End With
                'AuthMode

                'CAuthModeは全てのデータが前バージョンと同じ
                With .AuthMode
                    ' A DeviceAndServer source is replaced by its DefaultAuthType, so the
                    ' destination gets that single type; for any other AuthType the value is
                    ' copied unchanged and DefaultAuthType is not read.
                    If source.AuthMode.AuthType = "DeviceAndServer" Then
                        '切替えれるのならタイプは変更しない
                        .AuthType = source.AuthMode.DefaultAuthType
                    Else
                        .AuthType = source.AuthMode.AuthType
                    End If
                    ' The list, assigned user, public user and box admin flags pass through
                    ' unchanged, whatever the auth type became.
                    .IsListOn = source.AuthMode.IsListOn
                    .AssignedAuthUser = source.AuthMode.AssignedAuthUser
                    .IsPublicUser = source.AuthMode.IsPublicUser
                    .IsBoxAdmin = source.AuthMode.IsBoxAdmin

                    'CServerSettingの設定はv4.0とv4.22では変更なし
                    With .ServerSetting
                        ' Server type, domain names and the password option are copied as they are
                        ' into the existing ServerSetting.
                        .ServerType = source.AuthMode.ServerSetting.ServerType
                        .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
                        .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
                        .NdsTree = source.AuthMode.ServerSetting.NdsTree
                        .NdsContext = source.AuthMode.ServerSetting.NdsContext
                        .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword
                        .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain

                        'CActiveDirectoryDomainInfoList
                        .ActiveDirectoryDomainInfoList = New DataObjectV422.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList
                        'ループ設定
                        For LoopData = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1 Step 1
                            ' The list was just replaced with a new empty one, so old entries are
                            ' dropped and the result holds one fresh entry per source entry in
                            ' order. Two source domains give items 0 and 1, and an empty source
                            ' leaves an empty list. The source list must not be Nothing, since its
                            ' Count is read directly.
                            .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Item(LoopData)))
                        Next

                        'FunctionLimitはv4.0とv4.22では変更なし
                        With .FunctionLimit
                            ' The print, scan, print-send, copy and fax-send values copied in this
                            ' group are provisional: the string-state block below overwrites all
                            ' five unconditionally.
                            .IsEnablePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint
                            .IsEnableScan = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan
                            .IsEnablePrintSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend
                            .IsEnableCopy = source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy
                            .IsEnableFaxSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend
                            .IsEnableBox = source.AuthMode.ServerSetting.FunctionLimit.IsEnableBox
                            .IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb
                            .EnableAddressManualInput = source.AuthMode.ServerSetting.FunctionLimit.EnableAddressManualInput

                            ' These four, along with box, scan-to-USB and manual address input
                            ' above, come only from the source booleans and are not touched again.
                            .IsEnableAuthDevice = source.AuthMode.ServerSetting.FunctionLimit.IsEnableAuthDevice
                            .IsEnableMobilePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnableMobilePrint
                            .IsEnableUsbRead = source.AuthMode.ServerSetting.FunctionLimit.IsEnableUsbRead
                            .IsEnableWebBrowser = source.AuthMode.ServerSetting.FunctionLimit.IsEnableWebBrowser

                            ' Inside this With the leading dot refers to the source limit, which
                            ' is why the destination is spelled out in full. Each of the five
                            ' flags is False only when its string equals "Off"; any other value,
                            ' including BlackOnly and All, makes it True. For example,
                            ' EnablePrint2 "BlackOnly" with a source IsEnablePrint of False still
                            ' yields True.
                            With source.AuthMode.ServerSetting.FunctionLimit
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

                        End With
                        'CServerSettingはのセットが終了
                    End With
                End With

                'TrackMode
                With .TrackMode
                    'データタイプをプライベートから共通型に変換する
                    .TrackType = source.TrackMode.TrackType
                    'プライベート＞>配布タイプの変更を行う
                    If .TrackType = "UserSelect" Then
                        ' Only UserSelect is rewritten: True gives OnWithUserAuthentication and
                        ' False gives None. Every other track type passes through as copied.
                        ' CConvertDevice supplies this flag from the app option's
                        ' BulkFunctionConvertUserSelect.
                        If IsNeedTrack = True Then
                            '【Mantis601対応】アプリオプションの"一括設定時にユーザ選択"設定がご返却で「使用する(プリントユーザに対する集計を必要とする)」
                            .TrackType = "OnWithUserAuthentication"
                        Else
                            '一括設定時にユーザ選択が"使用しない"
                            .TrackType = "None"
                        End If
                    End If
                End With

                'PublicUserSetting(全てがV50から変更)
                'CAuthUserSetting
                With .PublicUserSetting
                    ' The public user's identity, password and track fields are copied value for
                    ' value; OverWritePassword and Password are carried independently of each
                    ' other.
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

                    'CTotalPrint
                    With .TotalPrint
                        .Limit = source.PublicUserSetting.TotalPrint.Limit
                        ' The total print limit and its switch are copied as they are; unlike
                        ' BwPrint and ColorPrint, no later step changes them.
                        .IsLimitOn = source.PublicUserSetting.TotalPrint.IsLimitOn
                    End With

                    'CBwPrint
                    With .BwPrint
                        .IsLimitOn = source.PublicUserSetting.BwPrint.IsLimitOn
                        ' The IsPrint values copied here for BwPrint and ColorPrint, and
                        ' ColorSend.IsSend below, are always overwritten later from the string
                        ' states, so only IsLimitOn and Limit from these source objects reach the
                        ' result.
                        .IsPrint = source.PublicUserSetting.BwPrint.IsPrint
                        .Limit = source.PublicUserSetting.BwPrint.Limit
                    End With

                    'CColorPrint
                    With .ColorPrint
                        .IsLimitOn = source.PublicUserSetting.ColorPrint.IsLimitOn
                        .IsPrint = source.PublicUserSetting.ColorPrint.IsPrint
                        .Limit = source.PublicUserSetting.ColorPrint.Limit
                    End With

                    'CUserColorSend
                    With .ColorSend
                        .IsSend = source.PublicUserSetting.ColorSend.IsSend
                    End With

                    'UserFunctionLimit
                    With .FunctionLimit
                        ' As in the server limit, print, scan, print-send, copy and fax-send here
                        ' are replaced below from the string states.
                        .IsEnablePrint = source.PublicUserSetting.FunctionLimit.IsEnablePrint
                        .IsEnableScan = source.PublicUserSetting.FunctionLimit.IsEnableScan
                        .IsEnablePrintSend = source.PublicUserSetting.FunctionLimit.IsEnablePrintSend
                        .IsEnableCopy = source.PublicUserSetting.FunctionLimit.IsEnableCopy
                        .IsEnableFaxSend = source.PublicUserSetting.FunctionLimit.IsEnableFaxSend
                        .IsEnableBox = source.PublicUserSetting.FunctionLimit.IsEnableBox
                        .EnableAddressManualInput = source.PublicUserSetting.FunctionLimit.EnableAddressManualInput
                        .IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb

                        .IsEnableAuthDevice = source.PublicUserSetting.FunctionLimit.IsEnableAuthDevice
                        .IsEnableMobilePrint = source.PublicUserSetting.FunctionLimit.IsEnableMobilePrint
                        .IsEnableUsbRead = source.PublicUserSetting.FunctionLimit.IsEnableUsbRead
                        .IsEnableWebBrowser = source.PublicUserSetting.FunctionLimit.IsEnableWebBrowser

                        With source.PublicUserSetting.FunctionLimit
                            ' The same Off-only rule as the server function limit applies here.
                            ' The colour flags that follow read the same strings separately. For
                            ' example, EnablePrint2 "BlackOnly" gives IsEnablePrint True but
                            ' ColorPrint.IsPrint False unless PrintSend or Copy is All.
                            If .EnablePrint2 = "Off" Then
                                dest.PublicUserSetting.FunctionLimit.IsEnablePrint = False
                            Else
                                dest.PublicUserSetting.FunctionLimit.IsEnablePrint = True
                            End If
                            If .EnablePrintSend2 = "Off" Then
                                dest.PublicUserSetting.FunctionLimit.IsEnablePrintSend = False
                            Else
                                dest.PublicUserSetting.FunctionLimit.IsEnablePrintSend = True
                            End If
                            If .EnableCopy2 = "Off" Then
                                dest.PublicUserSetting.FunctionLimit.IsEnableCopy = False
                            Else
                                dest.PublicUserSetting.FunctionLimit.IsEnableCopy = True
                            End If
                            If .EnableScan2 = "Off" Then
                                dest.PublicUserSetting.FunctionLimit.IsEnableScan = False
                            Else
                                dest.PublicUserSetting.FunctionLimit.IsEnableScan = True
                            End If
                            If .EnableFaxSend2 = "Off" Then
                                dest.PublicUserSetting.FunctionLimit.IsEnableFaxSend = False
                            Else
                                dest.PublicUserSetting.FunctionLimit.IsEnableFaxSend = True
                            End If

                            'カラー印刷 black only単色 all カラー
                            If .EnablePrint2 = "All" OrElse .EnablePrintSend2 = "All" OrElse .EnableCopy2 = "All" Then
                                ' ColorPrint.IsPrint is True only when one of Print, PrintSend and
                                ' Copy is "All".
                                ' BwPrint.IsPrint is False only when none of Print, PrintSend and
                                ' Copy is "All" or "BlackOnly". For example "Off", "Off",
                                ' "BlackOnly" gives BwPrint True and ColorPrint False, and "Off",
                                ' "Off", "Off" gives False for both.
                                dest.PublicUserSetting.ColorPrint.IsPrint = True
                                dest.PublicUserSetting.BwPrint.IsPrint = True
                            ' All is tested across all three strings before BlackOnly, so one All
                            ' outweighs any BlackOnly: "BlackOnly", "All", "Off" for Print,
                            ' PrintSend and Copy gives ColorPrint True.
                            ElseIf .EnablePrint2 = "BlackOnly" OrElse .EnablePrintSend2 = "BlackOnly" OrElse .EnableCopy2 = "BlackOnly" Then
                                dest.PublicUserSetting.ColorPrint.IsPrint = False
                                dest.PublicUserSetting.BwPrint.IsPrint = True
                            Else
                                dest.PublicUserSetting.ColorPrint.IsPrint = False
                                dest.PublicUserSetting.BwPrint.IsPrint = False
                            End If

                            'カラー送信
                            If (.EnableScan2 = "Off" OrElse .EnableScan2 = "BlackOnly") AndAlso (.EnableFaxSend2 = "Off" OrElse .EnableFaxSend2 = "BlackOnly") Then
                                ' Colour send is off only when Scan and FaxSend are each "Off" or
                                ' "BlackOnly"; Scan "Off" with FaxSend "All" gives True.
                                dest.PublicUserSetting.ColorSend.IsSend = False
                            Else
                                ' Any string other than Off or BlackOnly in Scan or FaxSend, not
                                ' only All, counts as colour here.
                                dest.PublicUserSetting.ColorSend.IsSend = True
                            End If

                        End With

                    End With

                End With

            End With

            ' The returned object is the same one now held in the caller's dest.
            Return dest
        End Function

        ''' <summary>
        ''' V5Beta5以降のデータモデルをV4.2に変換する
        ''' </summary>
        ''' <param name="source"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertList(ByVal source As DataObjectV50.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectV422.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            ' Always builds a new info object rather than reusing one, copying Index, Entry and
            ' the domain name; source must not be Nothing.
            Dim Info As New DataObjectV422.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            With Info
                .Index = source.Index
                .Entry = source.Entry
                .ActiveDirectoryDomain = source.ActiveDirectoryDomain
            End With
            Return Info
        End Function
    End Class
End Namespace
