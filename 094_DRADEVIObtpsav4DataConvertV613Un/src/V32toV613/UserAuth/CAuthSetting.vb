' Converts a V32 user-authentication settings object into the V613 model, filling a destination
' the caller supplies or a new one, and returning it. ConvertItem walks the settings section by
' section, copying plain values and turning V32 string switches into Booleans through
' CCommon.ChengeBoolean. It also derives the V613 "2" function-limit strings ("All", "BlackOnly",
' "Off") from the source's Boolean flags. It builds the V613 authentication server list as well:
' the ConvertList overloads create its entries, and SetEditFlag turns a Registered edit flag on a
' new entry into Add. The source AuthType is saved while the AuthMode section is copied, because
' the later server-list step depends on it.
Imports DRADEVIO.bt.psa.v4.DataConvertV613.UnityToUnity.V32toV613.Common

Namespace V32toV613.UserAuth

    ''' <summary>
    ''' CAuthSetting
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CAuthSetting

        ''' <summary>
        ''' ユーザー認証設定のオブジェクトの変換
        ''' </summary>
        ''' <param name="source">変換元オブジェクト</param>
        ''' <param name="dest">変換先オブジェクト CAuthSettingクラス</param>
        ''' <returns></returns>
        Public Shared Function ConvertItem(ByVal source As v3.DataObjectV32.Device.UserAuth.CAuthSetting, _
                                           ByRef dest As DataObjectV613.Device.UserAuth.CAuthSetting) As DataObjectV613.Device.UserAuth.CAuthSetting
            ' intCnt drives every loop, and intServerCnt is the next server-list position still to
            ' fill, counting from 1.
            Dim intCnt As Integer
            Dim strAuthType As String
            Dim intServerCnt As Integer

            'CAuthSettingオブジェクトが未生成状態であれば、CAuthSettingオブジェクトを生成
            If dest Is Nothing Then dest = New DataObjectV613.Device.UserAuth.CAuthSetting

            With dest
                '編集フラグ
                .EditFlag = CCommon.GetEditFlag(source.EditFlag)

                ' 公開ユーザログイン時の設定
                With .CommonMode
                    .LimitAction = source.CommonMode.LimitAction
                    ' The V32 side stores these switches as strings, so an empty value becomes
                    ' False and text that is neither Boolean nor numeric throws.
                    .IsNoAuthPrintOn = CCommon.ChengeBoolean(source.CommonMode.NoAuthPrintOn)
                    .IsNoAuthPullScanOn = CCommon.ChengeBoolean(source.CommonMode.NoAuthPullScanOn)
                End With

                ' ログインサービス設定
                With .AuthMode
                    ' Kept in a local so the server-list step further down can test the login type
                    ' from inside the nested ServerSetting block.
                    strAuthType = source.AuthMode.AuthType
                    .AuthType = source.AuthMode.AuthType
                    .IsListOn = CCommon.ChengeBoolean(source.AuthMode.ListOn)
                    .AssignedAuthUser = source.AuthMode.AssignedAuthUser
                    .IsPublicUser = CCommon.ChengeBoolean(source.AuthMode.PublicUser)
                    .IsBoxAdmin = CCommon.ChengeBoolean(source.AuthMode.BoxAdmin)

                    ' 外部サーバーログイン設定
                    With .ServerSetting

                        'ファンクション制限（公開ユーザ利用可能な機能）
                        With .FunctionLimit

                            .IsEnablePrint = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrint)                 ' プリント有効
                            .IsEnableScan = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableScan)                   ' スキャン有効
                            .IsEnableFaxSend = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend)         ' ファクス送信有効
                            .IsEnableCopy = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableCopy)                   ' コピー有効
                            .IsEnablePrintSend = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend) ' プリント/送信有効
                            .IsEnableBox = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableBox)                     ' ボックス有効

                            ' This flag is already a Boolean on the V32 side, so it is copied
                            ' without conversion.
                            .IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb                                  ' USBへのスキャン

                            '.EnableXXXつ2に設定しておく。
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

                        'サーバー設定種別
                        .ServerType = source.AuthMode.ServerSetting.ServerType
                        .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
                        .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
                        .NdsTree = source.AuthMode.ServerSetting.NdsTree
                        .NdsContext = source.AuthMode.ServerSetting.NdsContext
                        .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword

                        ' ActiveDirectoryドメイン情報の設定
                        .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
                        ' A fresh list replaces whatever dest held, so a reused dest does not keep
                        ' old domains. Every source domain is copied, with no cap.
                        .ActiveDirectoryDomainInfoList = New DataObjectV613.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList
                        For intCnt = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                            .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(intCnt), Nothing))
                        Next

                        ' サーバーリスト情報の設定
                        intServerCnt = 1
                        .AuthenticationServerInfoList = New DataObjectV613.Device.UserAuth.Parameter.CAuthenticationServerInfoList
                        ' Only login type "Server" puts real servers into the list. Any other
                        ' type, or a server type not matched below, leaves intServerCnt at 1, so
                        ' all 20 entries become blanks.
                        If (strAuthType = "Server") Then
                            Select Case source.AuthMode.ServerSetting.ServerType
                                Case "ActiveDirectory"
                                    ' The main domain becomes entry "1", and up to 19 extra
                                    ' domains follow from the source list. With 3 domains the
                                    ' counter ends at 5 and blanks 5 to 20 fill the rest. With 25
                                    ' domains only the first 19 are added, the counter reaches 21
                                    ' and no blank is added.
                                    .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                    intServerCnt = 2
                                    For intCnt = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                                        If intCnt < 19 Then
                                            .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(intCnt)))
                                            intServerCnt += 1
                                        End If
                                    Next
                                Case "Nds"
                                    ' NDS adds one entry built by ConvertList, which leaves its
                                    ' Index unset and marks it as not holding entry information.
                                    .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                    intServerCnt = 2
                                Case "Ntlm"
                                    .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                    intServerCnt = 2
                            End Select
                        End If
                        ' Each blank carries its position as its Index string, for example "2"
                        ' through "20" after an NTLM server, so the list length always ends at 20.
                        If (intServerCnt <= 20) Then
                            For intCnt = intServerCnt To 20
                                Dim obj As New DataObjectV613.Device.UserAuth.Parameter.CAuthenticationServerInfo
                                obj.Index = intCnt.ToString
                                .AuthenticationServerInfoList.Add(obj)
                            Next
                        End If

                    End With

                End With

                ' ICカードログイン設定
                .TrackMode.TrackType = source.TrackMode.TrackType

                ' 公開ユーザ設定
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

                    ' ファンクション制限（公開ユーザ利用可能な機能）
                    With .FunctionLimit
                        .IsEnablePrint = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrint)                 ' プリント有効
                        .IsEnableScan = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableScan)                   ' スキャン有効
                        .IsEnablePrintSend = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrintSend) ' プリント/送信有効
                        .IsEnableCopy = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableCopy)                    ' コピー有効
                        .IsEnableFaxSend = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableFaxSend)          ' ファクス送信有効
                        .IsEnableBox = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableBox)                      ' ボックス有効

                        .IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb                                    ' USBへのスキャン

                        '.EnableXXXつ2に設定しておく。
                        If (source.PublicUserSetting.FunctionLimit.IsEnablePrint = True) Then
                            If (source.PublicUserSetting.ColorPrint.IsPrint = True) Then
                                .EnablePrint2 = "All"
                            ElseIf (source.PublicUserSetting.BwPrint.IsPrint = True) Then
                                ' If the function is enabled but neither colour nor
                                ' black-and-white printing is on, no branch runs and EnablePrint2
                                ' keeps whatever dest already held. The same holds for
                                ' EnablePrintSend2 and EnableCopy2.
                                .EnablePrint2 = "BlackOnly"
                            End If
                        Else
                            .EnablePrint2 = "Off"
                        End If
                        If (source.PublicUserSetting.FunctionLimit.IsEnablePrintSend = True) Then
                            If (source.PublicUserSetting.ColorPrint.IsPrint = True) Then
                                .EnablePrintSend2 = "All"
                            ElseIf (source.PublicUserSetting.BwPrint.IsPrint = True) Then
                                .EnablePrintSend2 = "BlackOnly"
                            End If
                        Else
                            .EnablePrintSend2 = "Off"
                        End If
                        If (source.PublicUserSetting.FunctionLimit.IsEnableScan = True) Then
                            ' Scan and fax send depend only on colour sending: without it an
                            ' enabled function falls back to BlackOnly, so unlike the print cases
                            ' a value is always set.
                            If (source.PublicUserSetting.ColorSend.IsSend = True) Then
                                .EnableScan2 = "All"
                            Else
                                .EnableScan2 = "BlackOnly"
                            End If
                        Else
                            .EnableScan2 = "Off"
                        End If
                        If (source.PublicUserSetting.FunctionLimit.IsEnableCopy = True) Then
                            If (source.PublicUserSetting.ColorPrint.IsPrint = True) Then
                                .EnableCopy2 = "All"
                            ElseIf (source.PublicUserSetting.BwPrint.IsPrint = True) Then
                                .EnableCopy2 = "BlackOnly"
                            End If
                        Else
                            .EnableCopy2 = "Off"
                        End If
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

                    ' 総印刷枚数上限
                    With .TotalPrint
                        ' Limit values are copied as they are; only the on/off switches pass
                        ' through ChengeBoolean.
                        .Limit = source.PublicUserSetting.TotalPrint.Limit
                        .IsLimitOn = CCommon.ChengeBoolean(source.PublicUserSetting.TotalPrint.LimitOn)
                    End With

                    ' モノクロ印刷
                    With .BwPrint
                        .IsLimitOn = CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.LimitOn)
                        .IsPrint = CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.Print)
                        .Limit = source.PublicUserSetting.BwPrint.Limit
                    End With

                    ' カラー印刷
                    With .ColorPrint
                        .IsLimitOn = CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.LimitOn)
                        .IsPrint = CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.Print)
                        .Limit = source.PublicUserSetting.ColorPrint.Limit
                    End With

                    ' カラースキャン
                    .ColorSend.IsSend = CCommon.ChengeBoolean(source.PublicUserSetting.ColorSend.Send)

                End With

            End With

            Return dest

        End Function

        ''' <summary>
        ''' 外部サーバーログイン設定 ActiveDirectoryドメイン情報のオブジェクトの変換
        ''' </summary>
        ''' <param name="source">変換元オブジェクト</param>
        ''' <param name="dest">変換先オブジェクト</param>
        ''' <returns></returns>
        Public Shared Function ConvertList(ByVal source As v3.DataObjectV32.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, _
                                           ByRef dest As DataObjectV613.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) _
                                           As DataObjectV613.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

            ' When called from ConvertItem, dest is Nothing, so each domain gets its own new
            ' object.
            If (dest Is Nothing) Then dest = New DataObjectV613.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

            With dest
                ' All three values are copied as they are. Entry stays in its source form here,
                ' while the server-list overload turns it into a Boolean.
                .Index = source.Index                                                                                                   ' 番号
                .Entry = source.Entry                                                                                                   ' 登録
                .ActiveDirectoryDomain = source.ActiveDirectoryDomain                                                           ' Windowsドメイン名
            End With

            Return dest

        End Function

        ''' <summary>
        ''' 外部サーバーログイン設定 サーバーリスト情報のオブジェクトの変換
        ''' </summary>
        ''' <param name="source">変換元オブジェクト</param>
        ''' <returns></returns>
        Public Shared Function ConvertList(ByVal source As v3.DataObjectV32.Device.UserAuth.Parameter.CServerSetting) As DataObjectV613.Device.UserAuth.Parameter.CAuthenticationServerInfo

            ' The server type decides which fields are filled; any type other than the three below
            ' yields an entry with only its defaults.
            Dim dest As New DataObjectV613.Device.UserAuth.Parameter.CAuthenticationServerInfo

            With dest
                Select Case source.ServerType
                    Case "ActiveDirectory"
                        ' The main server always takes index "1"; domain entries added after it
                        ' carry their own indices from the source.
                        .Index = "1"
                        .IsEntryInfo = True
                        .ServerName = source.ActiveDirectoryDomain
                        .ServerType = "ActiveDirectory"
                        .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
                        ' Passing the EditFlag member ByRef lets SetEditFlag write the changed
                        ' value back to dest.
                        SetEditFlag(.EditFlag)
                    Case "Nds"
                        ' NDS gets no index, name or type here; only its entry flag and edit flag
                        ' are set.
                        .IsEntryInfo = False
                        SetEditFlag(.EditFlag)
                    Case "Ntlm"
                        .Index = "1"
                        .IsEntryInfo = True
                        .ServerType = "Ntlm"
                        .ServerName = source.NtlmDomain
                        .NtlmInfo.NtlmDomain = source.NtlmDomain
                        SetEditFlag(.EditFlag)
                End Select
            End With

            Return dest

        End Function


        ''' <summary>
        ''' 外部サーバーログイン設定 サーバーリスト情報のオブジェクトの変換
        ''' </summary>
        ''' <param name="source">変換元オブジェクト</param>
        ''' <returns></returns>
        Public Shared Function ConvertList(ByVal source As v3.DataObjectV32.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectV613.Device.UserAuth.Parameter.CAuthenticationServerInfo

            ' Index and domain come from the source as they are. Entry is a string switch, so ""
            ' gives False.
            Dim dest As New DataObjectV613.Device.UserAuth.Parameter.CAuthenticationServerInfo() With { _
                .Index = source.Index, _
                .IsEntryInfo = CCommon.ChengeBoolean(source.Entry), _
                .ServerType = "ActiveDirectory", _
                .ServerName = source.ActiveDirectoryDomain}
            ' The domain name is stored both as the server name and in the ActiveDirectoryInfo
            ' block.
            dest.ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
            SetEditFlag(dest.EditFlag)

            Return dest

        End Function

        ''' <summary>
        ''' 編集フラグを設定する
        ''' </summary>
        ''' <param name="enmEditFlag"></param>
        ''' <remarks></remarks>
        Private Shared Sub SetEditFlag(ByRef enmEditFlag As DataObjectV613.Device.Common.CEnumDefine.EEditFlag)
            ' Only a Registered flag changes, to Add, and every other value is written back
            ' unchanged. Callers pass the flag of a freshly created CAuthenticationServerInfo, so
            ' the incoming value is that object's initial flag.
            Select Case enmEditFlag
                Case DataObjectV613.Device.Common.CEnumDefine.EEditFlag.Registered
                    enmEditFlag = DataObjectV613.Device.Common.CEnumDefine.EEditFlag.Add
            End Select
        End Sub
    End Class
End Namespace
