' Converts V34 user-authentication settings into the V521 model. ConvertItem works through the
' sections in turn (common mode, authentication mode with its server settings, track mode, public
' user), turning V34 text flags into Booleans with CCommon.ChengeBoolean and deriving V521 level
' strings such as EnablePrint2 from V34 Boolean flags. The ConvertList overloads build single
' domain entries and authentication-server entries, and each server entry's edit flag goes through
' SetEditFlag. The authentication type decides whether the server list gets real entries before
' blank ones pad it to twenty.
Namespace V34toV521.UserAuth
    ''' ------------------------------------------------------------------------------
    ''' <summary>
    '''      AuthSettingドメイン情報クラス
    ''' </summary>
    ''' <remarks></remarks>
    ''' ------------------------------------------------------------------------------
    Public Class CAuthSetting
        ''' <summary>
        ''' Fills dest from source and returns it; when dest is Nothing a new object is created and,
        ''' because dest is ByRef, it is also written back to the caller's variable. Nested sections
        ''' such as CommonMode, AuthMode and PublicUserSetting are written through With blocks, so
        ''' source and each of its sections must be non-Nothing, and dest must expose those
        ''' sections, or a NullReferenceException follows.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DataObjectV34.Device.UserAuth.CAuthSetting, ByRef dest As DataObjectV521.Device.UserAuth.CAuthSetting) As DataObjectV521.Device.UserAuth.CAuthSetting

            If dest Is Nothing Then
                dest = New DataObjectV521.Device.UserAuth.CAuthSetting()
            End If

            With dest
                ' The edit state is mapped by name through CCommon.GetEditFlag; unlike the server
                ' entries built below, no Appended-to-Modified rewrite happens here.
                .EditFlag = V34toV521.Common.CCommon.GetEditFlag(source.EditFlag)

                With .CommonMode
                    .LimitAction = source.CommonMode.LimitAction
                    ' V34 stores these switches as text, so each passes through ChengeBoolean: an
                    ' empty value gives False and "True" gives True.
                    .IsNoAuthPrintOn = Common.CCommon.ChengeBoolean(source.CommonMode.NoAuthPrintOn)
                    .IsNoAuthPullScanOn = Common.CCommon.ChengeBoolean(source.CommonMode.NoAuthPullScanOn)
                End With

                With .AuthMode
                    ' The authentication type is kept in a local for the later test that decides
                    ' whether real authentication-server entries are built.
                    Dim AuthTpye As String = source.AuthMode.AuthType
                    .AuthType = source.AuthMode.AuthType                    '//認証方式
                    .IsListOn = Common.CCommon.ChengeBoolean(source.AuthMode.ListOn)                         '//認証方式一覧
                    .AssignedAuthUser = source.AuthMode.AssignedAuthUser    '//個人認証ユーザー指定
                    .IsPublicUser = Common.CCommon.ChengeBoolean(source.AuthMode.PublicUser)                 '//パブリックユーザー利用
                    .IsBoxAdmin = Common.CCommon.ChengeBoolean(source.AuthMode.BoxAdmin)                     '//ボックス管理者権限

                    'サーバ設定を作成する。 
                    With .ServerSetting
                        ' ******** 【サーバー設定】機能制限 ****************
                        With .FunctionLimit
                            ' Server-level function limits are read from two kinds of source
                            ' field: the V34 text fields fill the IsEnable* Booleans, while the
                            ' V34 Boolean IsEnable* fields drive the EnableXxx2 strings below.
                            .IsEnablePrint = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrint)
                            .IsEnableScan = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableScan)
                            .IsEnableFaxSend = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend)
                            .IsEnableCopy = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableCopy)
                            .IsEnablePrintSend = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend)
                            .IsEnableBox = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableBox)
                            .IsEnableAddressManualInput = source.AuthMode.ServerSetting.FunctionLimit.IsEnableAddressManualInput
                            .IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb

                            '2022-07-21 自動応答テストエビデンス①_235
                            If source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = True Then
                                ' At server level each EnableXxx2 value has two states, "All" when
                                ' the V34 Boolean is True and "Off" otherwise; "BlackOnly" only
                                ' appears in the public user section.
                                .EnableCopy2 = "All"
                            Else
                                .EnableCopy2 = "Off"
                            End If
                            '2022-07-12 【バックアップ・復元】57_7
                            If source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = True Then
                                .EnableScan2 = "All"
                            Else
                                .EnableScan2 = "Off"
                            End If
                            '2022-07-12 【バックアップ・復元】57_9
                            If source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = True Then
                                .EnablePrintSend2 = "All"
                            Else
                                .EnablePrintSend2 = "Off"
                            End If
                            'CP130-3271
                            If source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = True Then
                                .EnableFaxSend2 = "All"
                            Else
                                .EnableFaxSend2 = "Off"
                            End If
                            'CP130-3271
                            'CP130-3269
                            If source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = True Then
                                .EnablePrint2 = "All"
                            Else
                                .EnablePrint2 = "Off"
                            End If
                            'CP130-3269
                        End With


                        ' 【サーバー設定】
                        ' オンラインアップグレード（2014/10/02）
                        .ServerType = source.AuthMode.ServerSetting.ServerType                          'サーバー種類
                        .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain    '使用するドメイン(Activr Directory)
                        .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain                          'ドメイン名(Windows ドメイン)
                        .NdsTree = source.AuthMode.ServerSetting.NdsTree                                'ツリー名(Novell NDS)
                        .NdsContext = source.AuthMode.ServerSetting.NdsContext                          'コンテキスト(Novell NDS)
                        .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword 'パスワードを指定して認証(Windows ドメイン)
                        .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain 'デフォルトのドメイン

                        '【サーバー設定】ドメイン（V2.3 追加）
                        'コレクション設定
                        .ActiveDirectoryDomainInfoList = New DataObjectV521.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList()
                        ' The domain list is always replaced by a new one, and each V34 entry is
                        ' copied through the two-argument ConvertList with Nothing, so every item
                        ' is a new object. An empty source list gives an empty list because the
                        ' loop runs from 0 to -1, but the source list itself must not be Nothing.
                        For index As Integer = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                            .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Item(index), Nothing))
                        Next

                        'ドメイン情報をコレクションに設定
                        Dim iLoopCounter As Integer = 1
                        ' iLoopCounter holds the index that the first blank padding entry will
                        ' get; it stays 1 when no real entries are added.
                        .AuthenticationServerInfoList = New DataObjectV521.Device.UserAuth.Parameter.CAuthenticationServerInfoList()

                        ' Real server entries are built only when the authentication type is
                        ' "Server"; with any other type, or a ServerType matching none of the
                        ' cases, the list gets twenty blank entries.
                        If AuthTpye = "Server" Then
                            'ActiveDirectoryの場合は使用するドメインをここで設定する。
                            Select Case (source.AuthMode.ServerSetting.ServerType)
                                ' Entry 1 is the primary server taken from the server setting
                                ' itself through the CServerSetting overload of ConvertList. For
                                ' Active Directory the default server is the default domain name,
                                ' while Nds and Ntlm use "1", the index of their single entry.
                                Case "ActiveDirectory"
                                    '使用するドメインを設定する
                                    .DefaultServer = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain

                                    'ここでドメイン１のデータを作成してコレクションに追加する。
                                    .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                    iLoopCounter = 2
                                    For index As Integer = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                                        ' Only the first 19 listed domains are taken, so together
                                        ' with entry 1 there are at most 20 real entries; each
                                        ' copy keeps its V34 Index rather than taking
                                        ' iLoopCounter.
                                        If index < 19 Then
                                            .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Item(index)))
                                            ' After the loop iLoopCounter is 2 plus the number of
                                            ' domains taken: 3 domains give 5, and 19 or more give
                                            ' 21.
                                            iLoopCounter += 1
                                        End If
                                    Next
                                Case "Nds"
                                    .DefaultServer = "1"
                                    .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                    iLoopCounter = 2
                                Case "Ntlm"
                                    .DefaultServer = "1"
                                    .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                    iLoopCounter = 2
                            End Select

                        End If

                        'ドメイン数が最大に達していない場合は、残数分の空情報を設定する
                        If iLoopCounter <= 20 Then
                            ' Padding always brings the list to 20 entries. With 3 Active
                            ' Directory domains, entries 1 to 4 are real and indexes 5 to 20 add
                            ' 16 blanks; with Nds or Ntlm, indexes 2 to 20 add 19; when
                            ' iLoopCounter is 21, nothing is added.
                            For index As Integer = iLoopCounter To 20
                                Dim setData As New DataObjectV521.Device.UserAuth.Parameter.CAuthenticationServerInfo()
                                ' A blank entry gets only an Index, as text, numbered on from the
                                ' real entries.
                                setData.Index = index.ToString()
                                .AuthenticationServerInfoList.Add(setData)
                            Next
                        End If

                    End With

                End With
                    'トラック設定を作成する。
                    With .TrackMode
                        .TrackType = source.TrackMode.TrackType
                    End With

                'パブリックユーザー設定を作成する。
                With .PublicUserSetting
                    ' Identity, password and track fields of the public user are copied unchanged.
                    .AuthNo = source.PublicUserSetting.AuthNo                           '認証番号
                    .UserType = source.PublicUserSetting.UserType                       '登録種類（登録済み認証機器、登録済みサーバーユーザー、自動登録）
                    .Address = source.PublicUserSetting.Address                         '認証機器アドレス
                    .UserName = source.PublicUserSetting.UserName                       'ユーザー名
                    .OverWritePassword = source.PublicUserSetting.OverWritePassword     'パスワード（上書き）
                    .Password = source.PublicUserSetting.Password                       'パスワード
                    .TargetTrackType = source.PublicUserSetting.TargetTrackType         'トラック(NotUsed,Track1,Track2,Track3)
                    .TrackID = source.PublicUserSetting.TrackID                         'ID
                    .TrackName = source.PublicUserSetting.TrackName                     '名前
                    .IconID = source.PublicUserSetting.IconID
                    With .FunctionLimit
                        '機能制限
                        .IsEnablePrint = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrint)                '印刷
                        .IsEnableScan = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableScan)                  'A4スキャン
                        .IsEnablePrintSend = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrintSend)        '印刷&送信
                        .IsEnableCopy = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableCopy)                  'コピー
                        .IsEnableFaxSend = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableFaxSend)            'FAX送信
                        .IsEnableBox = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableBox)                    'ボックス
                        .IsEnableAddressManualInput = source.PublicUserSetting.FunctionLimit.IsEnableAddressManualInput 'アドレス手入力
                        .IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb                   'スキャン to USBメモリー

                        ' The three-state levels for print, print-and-send and copy come from the
                        ' V34 Boolean IsPrint flags of ColorPrint and BwPrint, not from the text
                        ' Print fields converted further down. Colour is checked first: with
                        ' IsEnablePrint True, a True colour flag gives "All", and otherwise a True
                        ' black-and-white flag gives "BlackOnly". If neither flag is True,
                        ' EnablePrint2 is not assigned and keeps the value dest already held.
                        If (source.PublicUserSetting.FunctionLimit.IsEnablePrint = True) Then
                            If (source.PublicUserSetting.ColorPrint.IsPrint = True) Then
                                .EnablePrint2 = "All"
                            ElseIf (source.PublicUserSetting.BwPrint.IsPrint = True) Then
                                .EnablePrint2 = "BlackOnly"
                            End If
                        Else
                            .EnablePrint2 = "Off"
                        End If

                        ' Print-and-send follows the same colour-then-black-and-white order, using
                        ' the same print flags.
                        If (source.PublicUserSetting.FunctionLimit.IsEnablePrintSend = True) Then
                            If (source.PublicUserSetting.ColorPrint.IsPrint = True) Then
                                .EnablePrintSend2 = "All"
                            ElseIf (source.PublicUserSetting.BwPrint.IsPrint = True) Then
                                .EnablePrintSend2 = "BlackOnly"
                            End If
                        Else
                            .EnablePrintSend2 = "Off"
                        End If

                        ' Scan depends only on ColorSend.IsSend, so an enabled scan is always
                        ' "All" or "BlackOnly"; for example, IsEnableScan True with IsSend False
                        ' gives "BlackOnly".
                        If (source.PublicUserSetting.FunctionLimit.IsEnableScan = True) Then
                            If (source.PublicUserSetting.ColorSend.IsSend = True) Then
                                .EnableScan2 = "All"
                            Else
                                .EnableScan2 = "BlackOnly"
                            End If
                        Else
                            .EnableScan2 = "Off"
                        End If

                        ' Copy uses the print flags rather than the send flags, so a user allowed
                        ' to copy with only black-and-white printing gets "BlackOnly".
                        If (source.PublicUserSetting.FunctionLimit.IsEnableCopy = True) Then
                            If (source.PublicUserSetting.ColorPrint.IsPrint = True) Then
                                .EnableCopy2 = "All"
                            ElseIf (source.PublicUserSetting.BwPrint.IsPrint = True) Then
                                .EnableCopy2 = "BlackOnly"
                            End If
                        Else
                            .EnableCopy2 = "Off"
                        End If

                        ' Fax send, like scan, is decided by ColorSend.IsSend alone.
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
                    'トータルプリント 
                    With .TotalPrint
                        .Limit = source.PublicUserSetting.TotalPrint.Limit          '制限枚数 
                        .IsLimitOn = Common.CCommon.ChengeBoolean(source.PublicUserSetting.TotalPrint.LimitOn)            '制限 
                    End With
                    'モノクロ印刷・ここから
                    With .BwPrint
                        .IsLimitOn = Common.CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.LimitOn)              '制限 
                        .IsPrint = Common.CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.Print)                  ' 印刷 
                        .Limit = source.PublicUserSetting.BwPrint.Limit         '制限枚数 
                    End With
                    'カラー印刷
                    With .ColorPrint
                        .IsLimitOn = Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.LimitOn)              '制限 
                        .IsPrint = Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.Print)                  ' 印刷 
                        .Limit = source.PublicUserSetting.ColorPrint.Limit           '制限枚数 
                    End With
                    'カラースキャン・送信 
                    With .ColorSend
                        .IsSend = Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorSend.Send)      '送信 
                    End With
                End With
            End With

            Return dest

        End Function

        ''' <summary>
        ''' Copies one V34 Active Directory domain entry field by field into a V521 domain entry,
        ''' creating that entry when dest is Nothing; Entry is copied as it stands here, whereas the
        ''' server-entry overload below converts it to a Boolean.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As DataObjectV34.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, ByRef dest As DataObjectV521.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectV521.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

            If dest Is Nothing Then
                dest = New DataObjectV521.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo()
            End If

            With dest
                .Index = source.Index                           'インデックス
                .Entry = source.Entry                           '項目情報
                .ActiveDirectoryDomain = source.ActiveDirectoryDomain
            End With

            Return dest
        End Function

        ''' <summary>
        ''' Builds the primary authentication-server entry, always with Index "1" and marked active,
        ''' from the fields that match ServerType, then passes its edit flag through SetEditFlag.
        ''' For a ServerType other than the three handled cases, the entry is returned as
        ''' constructed with no fields set.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As DataObjectV34.Device.UserAuth.Parameter.CServerSetting) As DataObjectV521.Device.UserAuth.Parameter.CAuthenticationServerInfo
            Dim dest As New DataObjectV521.Device.UserAuth.Parameter.CAuthenticationServerInfo()

            With dest
                Select Case source.ServerType
                    Case "ActiveDirectory"
                        .Index = "1"                                'インデックス
                        .IsEntryInfo = True                         'true:有効、false:無効
                        .ServerName = source.ActiveDirectoryDomain  '認証サーバー名称
                        .ServerType = "ActiveDirectory"             'サーバー種類
                        .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
                        '認証サーバー名称  (サーバー設定におけるドメインのデフォルトを設定)
                        SetEditFlag(.EditFlag)                     '編集フラグ
                    Case "Nds"
                        .Index = "1"                                'インデックス
                        .IsEntryInfo = True                         'true:有効、false:無効
                        .ServerType = "Nds"                         'サーバー種類
                        .ServerName = source.NdsTree                '認証サーバー名称
                        .NdsInfo.NdsTree = source.NdsTree
                        .NdsInfo.NdsContext = source.NdsContext
                        SetEditFlag(.EditFlag)                     '編集フラグ
                    Case "Ntlm"
                        .Index = "1"                                'インデックス
                        .IsEntryInfo = True                         'true:有効、false:無効
                        .ServerType = "Ntlm"                        'サーバー種類
                        .ServerName = source.NtlmDomain             '認証サーバー名称
                        .NtlmInfo.NtlmDomain = source.NtlmDomain
                        SetEditFlag(.EditFlag)                     '編集フラグ
                End Select
            End With

            Return dest

        End Function

        Public Shared Function ConvertList(ByVal source As DataObjectV34.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectV521.Device.UserAuth.Parameter.CAuthenticationServerInfo
            Dim dest As New DataObjectV521.Device.UserAuth.Parameter.CAuthenticationServerInfo()

            With dest
                .Index = source.Index                           'インデックス
                ' Turns a listed domain into an additional Active Directory server entry that
                ' keeps its V34 Index; the Entry text becomes IsEntryInfo through ChengeBoolean,
                ' so an empty Entry means an inactive entry.
                .IsEntryInfo = Common.CCommon.ChengeBoolean(source.Entry)                     'true:有効、false:無効
                .ServerType = "ActiveDirectory"                 'サーバー種類
                .ServerName = source.ActiveDirectoryDomain      '認証サーバー名称
                .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
                SetEditFlag(.EditFlag)
            End With

            Return dest
        End Function

        ''' <summary>
        ''' Rewrites an Appended flag to Modified and leaves every other value as it is; the ByRef
        ''' parameter is how the caller's EditFlag receives the result.
        ''' </summary>
        Private Shared Sub SetEditFlag(ByRef enmEditFlag As DataObjectV521.Device.Common.CEnumDefine.EEditFlag)
            Select Case enmEditFlag
                Case DataObjectV521.Device.Common.CEnumDefine.EEditFlag.Appended     'V22
                    enmEditFlag = DataObjectV521.Device.Common.CEnumDefine.EEditFlag.Modified 'V22
                Case Else
            End Select
        End Sub
    End Class

End Namespace
