' Converts the V53 user authentication settings into the V422 layout. ConvertItem works through
' the sections in order: common mode, authentication mode with its server settings, track mode,
' and the public user. It copies most fields directly and rewrites the values V422 expresses
' differently: the combined authentication types, the "UserSelect" track type, and the
' string-valued EnableXxx2 function limits. Those limits are folded back into V422's Boolean flags
' and, for the public user, also into the color print and color send permissions. ConvertList
' converts one Active Directory domain entry and is called once per entry while the server
' settings are filled. Apart from source and dest, the caller's IsNeedTrack flag is the only input
' that changes the result.
Namespace V53toV422.UserAuth
    Public Class CAuthSetting

#Region "変換処理"
        ''' <summary>
        ''' AuthSettingを変換する
        ''' </summary>
        ''' <param name="source">5.3データ</param>
        ''' <param name="dest">4.2.2データ</param>
        ''' <param name="IsNeedTrack"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DataObjectV53.Device.UserAuth.CAuthSetting, _
                                           ByRef dest As DataObjectV422.Device.UserAuth.CAuthSetting, _
                                           ByVal IsNeedTrack As Boolean) As DataObjectV422.Device.UserAuth.CAuthSetting
            ' ConvertItem fills dest and also returns it. Within each FunctionLimit, the direct
            ' copies run first and the EnableXxx2-based rewrites after them. As a result, for
            ' Print, PrintSend, Copy, Scan and FaxSend, the string settings always win over the
            ' Boolean values copied from source; putting the rewrites before the copies would let
            ' the old Booleans through. Every source section read here must be non-null, as must
            ' the sub-objects dest already holds. i is the index of the Active Directory domain
            ' loop.
            Dim i As Integer = 0

            If dest Is Nothing Then
                ' A new dest is created only when the caller passes Nothing. A supplied dest keeps
                ' any fields this method does not set, and the caller's variable receives the new
                ' object through ByRef.
                dest = New DataObjectV422.Device.UserAuth.CAuthSetting
            End If

            With dest
                '###################################################
                '共通モード(CommonMode)
                '###################################################
                With .CommonMode
                    ' The values are written into the CommonMode object dest already holds;
                    ' LimitAction and the two no-authentication switches are copied unchanged.
                    .LimitAction = source.CommonMode.LimitAction
                    .IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn
                    .IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn
                End With

                '###################################################
                '認証モード(AuthMode)
                '###################################################
                With .AuthMode
                    '認証タイプ(AuthType)
                    If source.AuthMode.AuthType = "DeviceAndServer" Then
                        ' A source type of "DeviceAndServer" is replaced by whatever the source's
                        ' DefaultAuthType holds, and "DeviceAndExtServer" becomes "Device". Every
                        ' other type is copied as is, so only these two strings are ever changed
                        ' on the way to V422.
                        .AuthType = source.AuthMode.DefaultAuthType
                    ElseIf source.AuthMode.AuthType = "DeviceAndExtServer" Then
                        .AuthType = "Device"
                    Else
                        .AuthType = source.AuthMode.AuthType
                    End If

                    ' ユーザー一覧機能(IsListOn)
                    .IsListOn = source.AuthMode.IsListOn
                    '割当認証ユーザー(AssignedAuthUser)
                    .AssignedAuthUser = source.AuthMode.AssignedAuthUser
                    'パブリックユーザー(IsPublicUser)
                    .IsPublicUser = source.AuthMode.IsPublicUser
                    'ボックス管理者(IsBoxAdmin)
                    .IsBoxAdmin = source.AuthMode.IsBoxAdmin

                    'サーバー設定(ServerSetting)
                    With .ServerSetting
                        '認証サーバーの種類(ServerType)
                        .ServerType = source.AuthMode.ServerSetting.ServerType
                        'ActiveDirectoryドメイン選択(ActiveDirectoryDomain)
                        .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
                        'NTLMドメイン名(NtlmDomain)
                        .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
                        'NDSコンテキスト名(NdsContext)
                        .NdsTree = source.AuthMode.ServerSetting.NdsTree
                        .NdsContext = source.AuthMode.ServerSetting.NdsContext
                        '認証サーバー参照パスワード(AuthenticationWithPassword)
                        .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword

                        '新機能向け追加(BHC.V40.08.2.Patch.001)
                        'デフォルトドメイン(DefaultActiveDirectoryDomain)
                        .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
                        'ActiveDirectoryドメインリスト(ActiveDirectoryDomainInfoList)
                        .ActiveDirectoryDomainInfoList = New DataObjectV422.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList
                        ' The V422 domain list was just created anew, so any entries dest had are
                        ' dropped. Each source entry is converted by ConvertList and appended in
                        ' source order, and an empty source list leaves the new list empty.
                        For i = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                            .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Item(i)))
                        Next

                        '利用制限設定(FunctionLimit)
                        With .FunctionLimit
                            ' These Booleans are copied first. Five of them, Print, Scan,
                            ' PrintSend, Copy and FaxSend, are overwritten below from the
                            ' EnableXxx2 strings. Box, ScanToUsb, AddressManualInput, AuthDevice,
                            ' MobilePrint, UsbRead and WebBrowser keep the copied values.
                            .IsEnablePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint
                            .IsEnableScan = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan
                            .IsEnablePrintSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend
                            .IsEnableCopy = source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy
                            .IsEnableFaxSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend
                            .IsEnableBox = source.AuthMode.ServerSetting.FunctionLimit.IsEnableBox
                            '新機能向け追加(BHC.V40.08.2.Patch.001-001)
                            .IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb
                            '新機能向け追加(BHC.V40.08.2.Patch.002)
                            .EnableAddressManualInput = source.AuthMode.ServerSetting.FunctionLimit.EnableAddressManualInput
                            '新機能向け追加(BHC.V40.08.4.Patch.001)
                            .IsEnableAuthDevice = source.AuthMode.ServerSetting.FunctionLimit.IsEnableAuthDevice
                            '新機能向け追加(BHC.V40.08.4.Patch.002)
                            .IsEnableMobilePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnableMobilePrint
                            '新機能向け追加(BHC.V50.11.Patch.002)
                            .IsEnableUsbRead = source.AuthMode.ServerSetting.FunctionLimit.IsEnableUsbRead
                            '新機能向け追加(BHC50MARU)
                            .IsEnableWebBrowser = source.AuthMode.ServerSetting.FunctionLimit.IsEnableWebBrowser
                            '旧仕様 (IsEnableXxxxx) から新仕様 (EnableXxxxx2) に置き換える
                            ' - EnableXxxxx2 は IsEnableXxxxx を文字列対応で拡張したものになっているが処理上は Boolean 対応に限定する
                            With source.AuthMode.ServerSetting.FunctionLimit
                                'Print@New2 Boolean
                                If .EnablePrint2 = "Off" Then
                                    ' Only the exact string "Off" disables a function. Any other
                                    ' value, such as "All" or "BlackOnly", enables it, so the
                                    ' string setting collapses to a Boolean. The inner With refers
                                    ' to source, which is why dest is written out in full on these
                                    ' lines.
                                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = False
                                Else
                                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = True
                                End If
                                'PrintSend@New2 Boolean
                                If .EnablePrintSend2 = "Off" Then
                                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = False
                                Else
                                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = True
                                End If
                                'Copy@New2 Boolean
                                If .EnableCopy2 = "Off" Then
                                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = False
                                Else
                                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = True
                                End If
                                'Scan@New2 Boolean
                                If .EnableScan2 = "Off" Then
                                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = False
                                Else
                                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = True
                                End If
                                'FaxSend@New2 Boolean
                                If .EnableFaxSend2 = "Off" Then
                                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = False
                                Else
                                    ' Once this block ends, the five server-side flags depend only
                                    ' on the EnableXxx2 strings; the values read from source at
                                    ' the top of FunctionLimit no longer matter for them.
                                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = True
                                End If
                            End With
                        End With
                    End With

                End With

                '###################################################
                '部門管理モード(TrackMode)
                '###################################################
                With .TrackMode
                    '部門管理タイプ(TrackType)
                    .TrackType = source.TrackMode.TrackType
                    ' Only "UserSelect" is rewritten, and the outcome depends on the caller's
                    ' IsNeedTrack: True gives "OnWithUserAuthentication" and False gives "None".
                    ' Every other track type passes through unchanged.
                    If .TrackType = "UserSelect" Then
                        If IsNeedTrack Then
                            .TrackType = "OnWithUserAuthentication"
                        Else
                            .TrackType = "None"
                        End If
                    End If
                End With

                '###################################################
                'パブリックユーザー設定(PublicUserSetting) 
                '###################################################
                With .PublicUserSetting
                    '共用ユーザーID(AuthNo)
                    .AuthNo = source.PublicUserSetting.AuthNo
                    'ユーザータイプ(UserType)
                    .UserType = source.PublicUserSetting.UserType
                    'アドレスセキュリティー(Address)
                    .Address = source.PublicUserSetting.Address
                    'ユーザー名(UserName)
                    .UserName = source.PublicUserSetting.UserName
                    '上書き（パスワード）(OverWritePassword)
                    .OverWritePassword = source.PublicUserSetting.OverWritePassword
                    'パスワード(Password)
                    .Password = source.PublicUserSetting.Password
                    '部門名検索部門タイプ(TargetTrackType)
                    .TargetTrackType = source.PublicUserSetting.TargetTrackType
                    '部門ID(TrackID)
                    .TrackID = source.PublicUserSetting.TrackID
                    '部門名(TrackName)
                    .TrackName = source.PublicUserSetting.TrackName
                    'アイコン設定(IconID)
                    .IconID = source.PublicUserSetting.IconID

                    '######################
                    'トータルプリント(TotalPrint)
                    With .TotalPrint
                        '制限枚数(Limit)
                        .Limit = source.PublicUserSetting.TotalPrint.Limit
                        '制限枚数オン(IsLimitOn)
                        .IsLimitOn = source.PublicUserSetting.TotalPrint.IsLimitOn
                    End With

                    '######################
                    'Ｌ／Ｄプリント(BwPrint)
                    With .BwPrint
                        '制限枚数オン(IsLimitOn)
                        .IsLimitOn = source.PublicUserSetting.BwPrint.IsLimitOn
                        '印刷(IsPrint)
                        .IsPrint = source.PublicUserSetting.BwPrint.IsPrint
                        '制限枚数指定(Limit)
                        .Limit = source.PublicUserSetting.BwPrint.Limit
                    End With

                    '######################
                    'フルカラープリント(ColorPrint)
                    With .ColorPrint
                        '制限枚数オン(IsLimitOn)
                        .IsLimitOn = source.PublicUserSetting.ColorPrint.IsLimitOn
                        '印刷(IsPrint)
                        .IsPrint = source.PublicUserSetting.ColorPrint.IsPrint
                        '制限枚数指定(Limit)
                        .Limit = source.PublicUserSetting.ColorPrint.Limit
                    End With

                    '新機能向け追加(BHC.V40.09.0.Patch.001)
                    '######################
                    'フルカラー送信(ColorSend)
                    With .ColorSend
                        '送信(IsSend)
                        .IsSend = source.PublicUserSetting.ColorSend.IsSend
                    End With

                    '######################
                    '###利用制限設定(FunctionLimit)
                    With .FunctionLimit
                        '印刷を許可(IsEnablePrint)
                        .IsEnablePrint = source.PublicUserSetting.FunctionLimit.IsEnablePrint
                        'Scanに使用する場合(IsEnableScan)
                        .IsEnableScan = source.PublicUserSetting.FunctionLimit.IsEnableScan
                        '印刷時に送信蓄積する(IsEnablePrintSend)
                        .IsEnablePrintSend = source.PublicUserSetting.FunctionLimit.IsEnablePrintSend
                        'コピーを許可(IsEnableCopy)
                        .IsEnableCopy = source.PublicUserSetting.FunctionLimit.IsEnableCopy
                        'Faxを許可(IsEnableFaxSend)
                        .IsEnableFaxSend = source.PublicUserSetting.FunctionLimit.IsEnableFaxSend
                        'Boxを使用する場合(IsEnableBox)
                        .IsEnableBox = source.PublicUserSetting.FunctionLimit.IsEnableBox
                        '新機能向け追加(BHC.V40.08.2.Patch.002)
                        .EnableAddressManualInput = source.PublicUserSetting.FunctionLimit.EnableAddressManualInput
                        '#新機能向け追加(BHC.V40.08.2.Patch.001-001)
                        'ScanToUSB(IsEnableScanToUsb)
                        .IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb
                        '####新機能向け追加(BHC.V40.08.4.Patch.001)
                        'DevicePrint(IsEnableAuthDevice)
                        .IsEnableAuthDevice = source.PublicUserSetting.FunctionLimit.IsEnableAuthDevice
                        '####新機能向け追加(BHC.V40.08.4.Patch.002)
                        'MobilePrint(IsEnableMobilePrint)
                        .IsEnableMobilePrint = source.PublicUserSetting.FunctionLimit.IsEnableMobilePrint
                        '新機能向け追加(BHC.V50.11.Patch.002)
                        .IsEnableUsbRead = source.PublicUserSetting.FunctionLimit.IsEnableUsbRead
                        '新機能向け追加(BHC50MARU)
                        .IsEnableWebBrowser = source.PublicUserSetting.FunctionLimit.IsEnableWebBrowser
                        '旧仕様 (IsEnableXxxxx) から新仕様 (EnableXxxxx2) に置き換える
                        ' - EnableXxxxx2 は IsEnableXxxxx を文字列対応で拡張したものになっているが処理上は Boolean 対応に限定する
                        With source.PublicUserSetting.FunctionLimit
                            'Print@New2 Boolean
                            If .EnablePrint2 = "Off" Then
                                ' The same "Off" rule as for the server setting now applies to the
                                ' public user's FunctionLimit. The Booleans copied just above for
                                ' these five functions are overwritten, while the others keep
                                ' their copied values.
                                dest.PublicUserSetting.FunctionLimit.IsEnablePrint = False
                            Else
                                ' For example, EnablePrint2 "BlackOnly" lands here and sets
                                ' IsEnablePrint True even when source.IsEnablePrint was False.
                                dest.PublicUserSetting.FunctionLimit.IsEnablePrint = True
                            End If
                            'PrintSend@New2 Boolean
                            If .EnablePrintSend2 = "Off" Then
                                dest.PublicUserSetting.FunctionLimit.IsEnablePrintSend = False
                            Else
                                dest.PublicUserSetting.FunctionLimit.IsEnablePrintSend = True
                            End If
                            'Copy@New2 Boolean
                            If .EnableCopy2 = "Off" Then
                                dest.PublicUserSetting.FunctionLimit.IsEnableCopy = False
                            Else
                                dest.PublicUserSetting.FunctionLimit.IsEnableCopy = True
                            End If
                            'Scan@New2 Boolean
                            If .EnableScan2 = "Off" Then
                                dest.PublicUserSetting.FunctionLimit.IsEnableScan = False
                            Else
                                dest.PublicUserSetting.FunctionLimit.IsEnableScan = True
                            End If
                            'FaxSend@New2 Boolean
                            If .EnableFaxSend2 = "Off" Then
                                dest.PublicUserSetting.FunctionLimit.IsEnableFaxSend = False
                            Else
                                dest.PublicUserSetting.FunctionLimit.IsEnableFaxSend = True
                            End If
                            'PCカラープリントは、仕様変更を行う必要ない。
                            'PCカラー印刷の仕様は、
                            '「Print、Copyが全項目で、PrintSendが全項目、またはScanが全項目、FaxSendが全項目に許可されている場合、PCカラー印刷を許可」とする。
                            '「Print、Copyが、BlackOnly項目以上で、PrintSendが全項目、またはScanが全項目、FaxSendが全項目に許可されている場合、PCカラー印刷を許可」とする。

                            'プリント@New　フルカラーの仕様変更
                            If .EnablePrint2 = "All" OrElse .EnablePrintSend2 = "All" OrElse .EnableCopy2 = "All" Then
                                '「Faxを除くいずれか一つがAllならPrint@New2をすべてものにする」
                                dest.PublicUserSetting.ColorPrint.IsPrint = True
                                ' This block replaces the IsPrint flags that were copied from
                                ' BwPrint and ColorPrint earlier, while their Limit and IsLimitOn
                                ' fields stay as copied. ColorPrint.IsPrint comes out True only
                                ' on this branch, and BwPrint.IsPrint on this and the next.
                                ' FaxSend and Scan play no part here.
                                dest.PublicUserSetting.BwPrint.IsPrint = True
                            ' The "All" test runs first, so a mix such as Print "All" with Copy
                            ' "BlackOnly" is settled by the first branch.
                            ElseIf .EnablePrint2 = "BlackOnly" OrElse .EnablePrintSend2 = "BlackOnly" OrElse .EnableCopy2 = "BlackOnly" Then
                                '「AllはないがBlackOnly以上があればPrint@New2をBlackOnlyのものにする」
                                dest.PublicUserSetting.ColorPrint.IsPrint = False
                                ' Example: Print "Off", PrintSend "BlackOnly" and Copy "Off"
                                ' contain no "All" but one "BlackOnly", so this branch runs;
                                ' black-and-white printing is allowed and color printing is not.
                                dest.PublicUserSetting.BwPrint.IsPrint = True
                            Else
                                ' This branch is reached when none of Print, PrintSend or Copy is
                                ' "All" or "BlackOnly", for instance when all three are "Off".
                                ' Both print permissions are then turned off, while their Limit
                                ' and IsLimitOn values stay as copied.
                                dest.PublicUserSetting.ColorPrint.IsPrint = False
                                dest.PublicUserSetting.BwPrint.IsPrint = False
                            End If

                            'フルカラー放棄
                            'フルカラー送信の仕様変更
                            '「ScanとFaxのどちらかがOFF以外なら、全て許可」
                            If .EnableScan2 = "Off" AndAlso .EnableFaxSend2 = "Off" Then
                                ' Color send is refused only when both Scan and FaxSend are
                                ' exactly "Off". This replaces the IsSend value copied from source
                                ' in the ColorSend section above.
                                dest.PublicUserSetting.ColorSend.IsSend = False
                            Else
                                ' For example, Scan "Off" with FaxSend "BlackOnly" lands here and
                                ' gives IsSend True, as does any combination where either setting
                                ' is not "Off".
                                dest.PublicUserSetting.ColorSend.IsSend = True
                            End If

                        End With

                    End With

                End With

            End With

            ' Returning dest in addition to updating the ByRef argument lets callers such as
            ' DataDataToV422 pass Nothing and use the return value directly.
            ConvertItem = dest
        End Function
#End Region

#Region "ActiveDirectroyに使用するクラスの変換処理"
        ''' <summary>
        ''' ActiveDirectoryDomainInfoListを変換する
        ''' </summary>
        ''' <param name="source">5.3データ</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertList(ByVal source As DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectV422.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            ' Builds a new V422 domain entry from one V53 entry by copying Index, Entry and the
            ' domain name unchanged. A new object is made on every call, so the V422 list never
            ' shares entries with the source.
            Dim dest As New DataObjectV422.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            With dest
                .Index = source.Index
                .Entry = source.Entry
                .ActiveDirectoryDomain = source.ActiveDirectoryDomain
            End With

            ConvertList = dest
        End Function
#End Region

    End Class

End Namespace
