' Converts the v3.2.2 user-authentication setting into the V5.3 form. ConvertItem copies the
' common, auth-mode, track and public-user sections field by field. It turns text flags into
' Booleans through CCommon.ChengeBoolean and derives the newer "All"/"BlackOnly"/"Off"
' function-limit strings from the source's Boolean flags. For the server settings it builds a
' fixed list of authentication-server rows with the ConvertList overloads, which choose by
' argument type between a domain-info copy, a row for the selected server and a row per Active
' Directory domain. SetEditFlag is applied to each row built from source data.
Imports DRADEVIO.bt.psa.v4.DataObjectV53
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device

Namespace V322toV53.UserAuth
    Public Class CAuthSetting
        ''' <summary>
        ''' The nested With blocks write into sub-objects of dest, such as CommonMode, AuthMode and
        ''' ServerSetting, without creating them, and they read source sections without null checks.
        ''' Both sides must therefore already have those parts in place. The method returns dest,
        ''' which the ByRef argument also receives.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DataObjectV322.Device.UserAuth.CAuthSetting, ByRef dest As DataObjectV53.Device.UserAuth.CAuthSetting) As DataObjectV53.Device.UserAuth.CAuthSetting
            ' CHK用変数
            Dim recordType As String
            ' Creating dest only when it is Nothing lets a caller pass an existing setting to be
            ' filled in place.
            If dest Is Nothing Then dest = New DataObjectV53.Device.UserAuth.CAuthSetting

            With dest

                ' 編集フラグ
                .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

                ' 共通設定
                With .CommonMode
                    .LimitAction = source.CommonMode.LimitAction
                    ' Each text flag goes through ChengeBoolean, so an empty or Nothing source
                    ' string becomes False and unparsable text throws.
                    .IsNoAuthPrintOn = Common.CCommon.ChengeBoolean(source.CommonMode.NoAuthPrintOn)
                    .IsNoAuthPullScanOn = Common.CCommon.ChengeBoolean(source.CommonMode.NoAuthPullScanOn)
                End With

                ' 認証モード
                With .AuthMode
                    ' レコードタイプ
                    recordType = source.AuthMode.AuthType
                    ' The auth type, also kept just above in recordType, decides further down
                    ' whether rows for the configured server are added: that happens only when it
                    ' equals "Server".
                    .AuthType = source.AuthMode.AuthType
                    .IsListOn = Common.CCommon.ChengeBoolean(source.AuthMode.ListOn)
                    .AssignedAuthUser = source.AuthMode.AssignedAuthUser
                    .IsPublicUser = Common.CCommon.ChengeBoolean(source.AuthMode.PublicUser)
                    .IsBoxAdmin = Common.CCommon.ChengeBoolean(source.AuthMode.BoxAdmin)

                    ' サーバ設定
                    With .ServerSetting
                        ' 機能制限
                        With .FunctionLimit
                            ' The Is* values are parsed from the source's text fields, whereas the
                            ' *2 strings below are taken from the source's separate Boolean
                            ' properties.
                            .IsEnablePrint = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrint)
                            .IsEnableScan = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableScan)
                            .IsEnableFaxSend = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend)
                            .IsEnableCopy = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableCopy)
                            .IsEnablePrintSend = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend)
                            .IsEnableBox = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableBox)
                            .IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb
                            .IsEnableAddressManualInput = source.AuthMode.ServerSetting.FunctionLimit.IsEnableAddressManualInput
                            ' Server-mode limits have only two states: a true source flag gives
                            ' "All" and a false one gives "Off"; "BlackOnly" is used only for the
                            ' public user.
                            If source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy Then
                                .EnableCopy2 = "All"
                            Else
                                .EnableCopy2 = "Off"
                            End If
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

                        ' The server type and the domain, tree and context strings are copied
                        ' verbatim, and they are also reused below to build the server rows.
                        .ServerType = source.AuthMode.ServerSetting.ServerType
                        .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
                        .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
                        .NdsTree = source.AuthMode.ServerSetting.NdsTree
                        .NdsContext = source.AuthMode.ServerSetting.NdsContext
                        .AuthenticationWithPassword = _
                            source.AuthMode.ServerSetting.AuthenticationWithPassword
                        .DefaultActiveDirectoryDomain = _
                            source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain

                        ' Every source domain is copied into this list with no cap, independent of
                        ' the 19-domain limit applied to the server rows below.
                        .ActiveDirectoryDomainInfoList = New DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList
                        ' Active Directory Domain
                        For intCnt As Integer = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                            ' Passing Nothing as the second argument selects the two-argument
                            ' ConvertList, which returns a new domain-info object.
                            .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(intCnt), Nothing))
                        Next

                        ' サーバ設定のバックアップレコードはV5.3では１行目
                        Dim intNum As Integer = 1
                        ' The server list is rebuilt from scratch. intNum tracks the next row
                        ' number so that the padding loop can fill the list to exactly 20 rows.
                        .AuthenticationServerInfoList = _
                            New DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfoList

                        ' For any auth type other than "Server", or an unknown server type, intNum
                        ' stays 1 and the list becomes 20 blank rows numbered 1 to 20.
                        If recordType = "Server" Then
                            Select Case source.AuthMode.ServerSetting.ServerType
                                Case "ActiveDirectory"
                                    ' Active Directory takes its default from the source's default
                                    ' domain, while NDS and NTLM below point at row "1".
                                    .DefaultServer = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
                                    ' Row 1 is the selected server itself, built by the
                                    ' CServerSetting overload.
                                    .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))

                                    ' 2行目にActive Directory 1行目の登録
                                    intNum = 2

                                    '3行目以降にActive Directory の2列目以降を登録
                                    For intCnt As Integer = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                                        ' 上限チェック
                                        If intCnt < 19 Then  ' Active DirectoryFrom Cntが2~20になるので注意(Index.Webページを使用)
                                            ' intCnt below 19 admits at most 19 domains, as rows 2
                                            ' to 20. With 25 domains the last 6 are dropped,
                                            ' intNum ends at 21 and the padding is skipped.
                                            .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(intCnt)))
                                            ' 行番号を加算
                                            intNum = intNum + 1
                                        End If
                                    Next intCnt

                                ' NDS and NTLM each add only the server row, leaving intNum at 2
                                ' so that the padding fills rows 2 to 20.
                                Case "Nds"
                                    .DefaultServer = "1"  ' 選択されているサーバのindex
                                    .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                    ' 2行目にNDS 1行目の登録
                                    intNum = 2

                                Case "Ntlm"
                                    .DefaultServer = "1"  ' 選択されているサーバのindex
                                    .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                    ' 2行目にNTLM 1行目の登録
                                    intNum = 2

                                Case Else
                                    ' 他はV5.3で存在しないため、レコードを追加しない
                            End Select
                        End If

                        ' 上位で情報が足りない場合
                        If intNum <= 20 Then
                            ' Padding adds blank rows numbered intNum to 20, and runs only while
                            ' intNum is 20 or below. Example: with 5 domains, rows 7 to 20 are added,
                            ' giving 1 + 5 + 14 = 20 rows.
                            For intCnt As Integer = intNum To 20
                                ' Padding rows are new objects with only Index set, and
                                ' SetEditFlag is not called on them.
                                Dim authServerInfo As DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo = _
                                    New DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo
                                ' 項目3対応
                                authServerInfo.Index = intCnt.ToString

                                ' For example, with Nds intNum is 2, so this loop adds rows
                                ' indexed "2" through "20": 19 rows after the server row.
                                .AuthenticationServerInfoList.Add(authServerInfo)
                            Next
                        End If

                    End With

                End With

                ' トラック設定
                With .TrackMode
                    .TrackType = source.TrackMode.TrackType
                End With


                ' パブリック
                With .PublicUserSetting
                    ' Public-user fields are copied as they are, including the password text; only
                    ' the text flags below go through ChengeBoolean.
                    .AuthNo = source.PublicUserSetting.AuthNo
                    .UserType = source.PublicUserSetting.UserType
                    .Address = source.PublicUserSetting.Address
                    .UserName = source.PublicUserSetting.UserName
                    .OverWritePassword = source.PublicUserSetting.OverWritePassword
                    .Password = source.PublicUserSetting.Password
                    .TargetTrackType = source.PublicUserSetting.TargetTrackType
                    .TrackID = source.PublicUserSetting.TrackID
                    .TrackName = source.PublicUserSetting.TrackName
                    ' トータル印刷
                    With .TotalPrint
                        .Limit = source.PublicUserSetting.TotalPrint.Limit
                        .IsLimitOn = Common.CCommon.ChengeBoolean(source.PublicUserSetting.TotalPrint.LimitOn)
                    End With

                    ' モノクロ印刷
                    With .BwPrint
                        .IsLimitOn = Common.CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.LimitOn)
                        .IsPrint = Common.CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.Print)
                        .Limit = source.PublicUserSetting.BwPrint.Limit
                    End With

                    ' フルカラー印刷
                    With .ColorPrint
                        .IsLimitOn = Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.LimitOn)
                        .IsPrint = Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.Print)
                        .Limit = source.PublicUserSetting.ColorPrint.Limit
                    End With

                    ' フルカラー送信
                    With .ColorSend
                        ' Colour send is stored here and also decides the scan and fax-send
                        ' strings below.
                        .IsSend = Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorSend.Send)
                    End With

                    ' 機能制限
                    With .FunctionLimit
                        .IsEnablePrint = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrint)
                        .IsEnableScan = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableScan)
                        .IsEnablePrintSend = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrintSend)
                        .IsEnableCopy = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableCopy)
                        .IsEnableFaxSend = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableFaxSend)
                        .IsEnableBox = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableBox)
                        .IsEnableAddressManualInput = source.PublicUserSetting.FunctionLimit.IsEnableAddressManualInput
                        .IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb
                        ' v3.2.2 プリント/スキャン(ブラック/フルカラー) フラグ
                        If source.PublicUserSetting.FunctionLimit.IsEnablePrint Then
                            ' Print depends on the colour and black print flags: colour allowed
                            ' gives "All" and only black gives "BlackOnly". If neither is set,
                            ' EnablePrint2 is not assigned and keeps whatever dest held.
                            If source.PublicUserSetting.ColorPrint.IsPrint Then
                                .EnablePrint2 = "All"
                            Else
                                If source.PublicUserSetting.BwPrint.IsPrint Then
                                    .EnablePrint2 = "BlackOnly"
                                End If
                            End If
                        Else
                            .EnablePrint2 = "Off"
                        End If
                        ' Print-send follows the same colour/black rule as print, including
                        ' leaving the value unassigned when neither print flag is set.
                        If source.PublicUserSetting.FunctionLimit.IsEnablePrintSend Then
                            If source.PublicUserSetting.ColorPrint.IsPrint Then
                                .EnablePrintSend2 = "All"
                            Else
                                If source.PublicUserSetting.BwPrint.IsPrint Then
                                    .EnablePrintSend2 = "BlackOnly"
                                End If
                            End If
                        Else
                            .EnablePrintSend2 = "Off"
                        End If
                        ' Scan and fax send depend on the colour-send flag instead and always get
                        ' a value: without colour send they become "BlackOnly".
                        If source.PublicUserSetting.FunctionLimit.IsEnableScan Then
                            If source.PublicUserSetting.ColorSend.IsSend Then
                                .EnableScan2 = "All"
                            Else
                                .EnableScan2 = "BlackOnly"
                            End If
                        Else
                            .EnableScan2 = "Off"
                        End If
                        ' Copy is judged by the print flags too, not by the send flag.
                        If source.PublicUserSetting.FunctionLimit.IsEnableCopy Then
                            If source.PublicUserSetting.ColorPrint.IsPrint Then
                                .EnableCopy2 = "All"
                            Else
                                If source.PublicUserSetting.BwPrint.IsPrint Then
                                    .EnableCopy2 = "BlackOnly"
                                End If
                            End If
                        Else
                            .EnableCopy2 = "Off"
                        End If
                        ' Fax send mirrors scan: colour send true gives "All", otherwise
                        ' "BlackOnly", and "Off" when the function is disabled.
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

            End With
            ' The same dest object is returned, and it was already written through the ByRef
            ' argument.
            Return (dest)

        End Function

        ''' <summary>
        ''' Copies the index, entry text and domain name one to one; the entry stays text here,
        ''' unlike the server-row overload, which parses it. Like ConvertItem, it creates dest when
        ''' it is Nothing and returns it.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As DataObjectV322.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, ByRef dest As DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            If dest Is Nothing Then dest = New DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            With dest
                .Index = source.Index
                .Entry = source.Entry
                .ActiveDirectoryDomain = source.ActiveDirectoryDomain
            End With
            Return (dest)
        End Function


        ''' <summary>
        ''' Builds row 1 of the server list from the selected server type and fills only the
        ''' sub-info for that type. ServerName takes the domain for Active Directory and NTLM, and
        ''' the tree name for NDS.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As DataObjectV322.Device.UserAuth.Parameter.CServerSetting) As DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo
            ' V5.3の項目「サーバ設定」用
            Dim newValue As New DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo
            With newValue
                Select Case source.ServerType
                    Case "ActiveDirectory"
                        .Index = "1"  ' 選択されているサーバのindex
                        .IsEntryInfo = True   '    設定の場合、無条件に有効にする
                        .ServerName = source.ActiveDirectoryDomain ' v3.2.2でのサーバ名はドメイン名
                        .ServerType = "ActiveDirectory"
                        .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
                        ' SetEditFlag receives the property ByRef, so VB copies the value out and
                        ' writes it back to newValue.EditFlag after the call.
                        SetEditFlag(newValue.EditFlag)

                        '  それ以外は暫定対処（DCMでフォーマットバージョンがV5.3である、E-MANUALも判別が不可のため
                    Case "Nds"
                        .Index = "1"  ' 選択されているサーバのindex
                        .IsEntryInfo = True   '    設定の場合、無条件に有効にする
                        .ServerType = "Nds"
                        .ServerName = source.NdsTree
                        .NdsInfo.NdsTree = source.NdsTree
                        .NdsInfo.NdsContext = source.NdsContext
                        SetEditFlag(newValue.EditFlag)

                        '     e-MANUAL上 項目「NDSツリー名」 にのみ指定した場合は、
                        '     項目「NDSコンテキスト名」の長さは0バイトを設定します。
                    Case "Ntlm"
                        .Index = "1"  ' 選択されているサーバのindex
                        .IsEntryInfo = True   '    設定の場合、無条件に有効にする
                        .ServerType = "Ntlm"
                        .ServerName = source.NtlmDomain
                        .NtlmInfo.NtlmDomain = source.NtlmDomain
                        SetEditFlag(newValue.EditFlag)

                    ' An unknown type returns a row with no field set here. ConvertItem never
                    ' calls this for such types, because its own Select skips them.
                    Case Else
                        ' 他はV3.2.2に登録できるサーバではないため、都度DCM回収限定仕様が存在する
                        '   システムエラーとする、とした場合、DCMでelseで判定しシステムエラーとなる
                        '   エラーにならない仕様(v3.2.2はバックアップデータ作成できないというもの）である、
                        '   とした場合、DCMベースで確認しないと判定すべきことが判定できない可能性アリ
                End Select

            End With

            Return newValue

        End Function

        ''' <summary>
        ''' Turns one Active Directory domain entry into a server row. It keeps the source Index as
        ''' the row number and parses its Entry text with ChengeBoolean, so an empty entry gives an
        ''' inactive row.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As DataObjectV322.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo
            ' V5.3の項目「サーバ設定」用
            Dim newValue As New DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo
            With newValue
                .Index = source.Index
                .IsEntryInfo = Common.CCommon.ChengeBoolean(source.Entry)
                .ServerType = "ActiveDirectory"
                .ServerName = source.ActiveDirectoryDomain ' v3.2.2でのサーバ名はドメイン名
                .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
                SetEditFlag(newValue.EditFlag)

            End With

            Return newValue

        End Function


        ''' <summary>
        ''' Only Registered is changed, to Appended, and every other flag is left as it is. The
        ''' ByRef parameter writes the result back to the caller's value.
        ''' </summary>
        Private Shared Sub SetEditFlag(ByRef enmEditFlag As DataObjectV53.Device.Common.CEnumDefine.EEditFlag)
            ' v5.3のv3.2.2レコードタイプを修正時は、編集フラグを無しに変更する
            '   他レコードタイプ且つ「なし」の場合 、「なし」にする。
            Select Case enmEditFlag
                Case DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Registered
                    enmEditFlag = DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Appended
            End Select
        End Sub


    End Class
End Namespace
