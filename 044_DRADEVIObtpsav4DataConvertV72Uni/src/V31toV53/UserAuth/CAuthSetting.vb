' Converts a V31 user-authentication settings object into its V53 form. ConvertItem walks the
' source section by section: common mode, auth mode with its server settings, track mode, then the
' public user. Strings are copied as they are, while flag strings go through CCommon.ChengeBoolean
' and the edit flag through CCommon.GetEditFlag. The three ConvertList overloads build the
' per-entry objects: a copy of one domain entry, the primary authentication server entry built
' from the server setting, and further Active Directory server entries built from domain entries.
' The V53 authentication server list always ends with exactly 20 entries, real ones first and
' blank padding after.
Imports DRADEVIO.bt.psa.v3
Imports DRADEVIO.bt.psa.v4.DataConvertV72.UnityToUnity.V31toV53.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common

Namespace V31toV53.UserAuth
    ''' <summary>
    ''' Only shared members are declared, so the class is used without an instance; ConvertItem is
    ''' the entry point and the other members serve it.
    ''' </summary>
    Public Class CAuthSetting
        ''' <summary>
        ''' クラスオブジェクトをコピーする
        ''' </summary>
        ''' <param name="source">コピー元となるクラスオブジェクト</param>
        ''' <param name="dest">コピー先となるクラスオブジェクト</param>
        ''' <remarks>成功した場合、dest にコピー先のインスタンスを返す</remarks>
        Public Overloads Shared Function ConvertItem(ByVal source As DataObjectV31.Device.UserAuth.CAuthSetting, ByRef dest As DataObjectV53.Device.UserAuth.CAuthSetting) As DataObjectV53.Device.UserAuth.CAuthSetting
            ' One counter is reused by the domain copy loop, the Active Directory server loop and
            ' the padding loop, so each loop resets it from its own start value.
            Dim cnt As Integer

            ' オブジェクト生成
            If dest Is Nothing Then dest = New DataObjectV53.Device.UserAuth.CAuthSetting

            ' Holds the source auth type so the later "Server" test, deep inside nested With
            ' blocks, compares the unchanged V31 value.
            Dim authType As String = Nothing
            With dest

                ''' <summary>編集フラグ</summary>
                .EditFlag = CCommon.GetEditFlag(source.EditFlag)


                With .CommonMode

                    ''' <summary>機能制限</summary>
                    .LimitAction = source.CommonMode.LimitAction

                    ''' <summary>認証なし出力許可フラグ</summary>
                    .IsNoAuthPrintOn = CCommon.ChengeBoolean(source.CommonMode.NoAuthPrintOn)

                    ''' <summary>認証なしPULLスキャン許可フラグ</summary>
                    .IsNoAuthPullScanOn = CCommon.ChengeBoolean(source.CommonMode.NoAuthPullScanOn)

                End With

                With .AuthMode
                    ''' <summary>認証タイプ</summary>
                    authType = source.AuthMode.AuthType
                    .AuthType = source.AuthMode.AuthType

                    ''' <summary>リストライン表示フラグ</summary>
                    .IsListOn = CCommon.ChengeBoolean(source.AuthMode.ListOn)

                    ''' <summary>指定認証ユーザ</summary>
                    .AssignedAuthUser = source.AuthMode.AssignedAuthUser

                    ''' <summary>パブリックユーザフラグ</summary>
                    .IsPublicUser = CCommon.ChengeBoolean(source.AuthMode.PublicUser)

                    ''' <summary>ボックス管理者権限</summary>
                    .IsBoxAdmin = CCommon.ChengeBoolean(source.AuthMode.BoxAdmin)

                    With .ServerSetting
                        ' The V31 string flags become V53 booleans through CCommon.ChengeBoolean;
                        ' EnableBox gets a boolean here but has no matching "2" field below.
                        .FunctionLimit.IsEnablePrint = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrint)                'プリント機能
                        .FunctionLimit.IsEnableScan = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableScan)                  'スキャン
                        .FunctionLimit.IsEnableFaxSend = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend)            'ファクス送信
                        .FunctionLimit.IsEnableCopy = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableCopy)                  'コピー
                        .FunctionLimit.IsEnablePrintSend = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend)        'プリントセンド
                        .FunctionLimit.IsEnableBox = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableBox)                    'ボックス
                        ' The "2" fields are driven by the source's IsEnable* properties, not by
                        ' the string fields converted above, and at server level they only take
                        ' "All" or "Off", never "BlackOnly".
                        If (source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = True) Then                                                    'コピー機能
                            .FunctionLimit.EnableCopy2 = "All"
                        Else
                            .FunctionLimit.EnableCopy2 = "Off"
                        End If
                        If (source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = True) Then                                                    'Scan/Fax機能
                            .FunctionLimit.EnableScan2 = "All"
                        Else
                            .FunctionLimit.EnableScan2 = "Off"
                        End If
                        If (source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = True) Then                                               'PrintSend機能
                            .FunctionLimit.EnablePrintSend2 = "All"
                        Else
                            .FunctionLimit.EnablePrintSend2 = "Off"
                        End If
                        If (source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = True) Then                                                 'Fax機能
                            .FunctionLimit.EnableFaxSend2 = "All"
                        Else
                            .FunctionLimit.EnableFaxSend2 = "Off"
                        End If
                        If (source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = True) Then                                                   'Print機能
                            .FunctionLimit.EnablePrint2 = "All"
                        Else
                            .FunctionLimit.EnablePrint2 = "Off"
                        End If
                        ''' <summary>サーバタイプ</summary>
                        .ServerType = source.AuthMode.ServerSetting.ServerType
                        ''' <summary>アクティブディレクトリドメイン名</summary>
                        .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain

                        ''' <summary>NTLM ドメイン</summary>
                        .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain

                        ''' <summary>NDS ツリー</summary>
                        .NdsTree = source.AuthMode.ServerSetting.NdsTree

                        ''' <summary>NDS コンテキスト</summary>
                        .NdsContext = source.AuthMode.ServerSetting.NdsContext

                        ''' <summary>パスワードで認証する</summary>
                        .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword

                        ''' <summary>デフォルトドメイン</summary>
                        .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain

                        ''' <summary>サーバ情報リスト</summary>
                        .ActiveDirectoryDomainInfoList = New DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList

                        ' Every source domain entry is copied into the new V53 domain list with no
                        ' cap, and passing Nothing makes ConvertList create a fresh object for
                        ' each entry.
                        For cnt = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                            .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(cnt), Nothing))
                        Next

                        ' count is the number of the next free slot in the authentication server
                        ' list; it starts at 1 and moves to 2 once the primary entry fills slot 1.
                        Dim count As Integer = 1
                        '認証サーバ情報リスト
                        .AuthenticationServerInfoList = New DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfoList

                        ' Real server entries are added only for the "Server" auth type; for any
                        ' other type DefaultServer is left unassigned and the list gets only blank
                        ' entries.
                        If authType = "Server" Then
                            '認証サーバ情報リスト
                            Select Case source.AuthMode.ServerSetting.ServerType
                                ' For Active Directory, the default server is the default domain
                                ' name, slot 1 is the primary domain, and the following slots take
                                ' the extra domains.
                                Case "ActiveDirectory"
                                    .DefaultServer = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
                                    .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                    count = 2
                                    For cnt = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                                        ' cnt runs 0 to 18 here, so at most 19 extra domains are
                                        ' taken and, with the primary entry, the list peaks at 20;
                                        ' for example 25 domains give 1 + 19 entries, count ends
                                        ' at 21 and no padding is added, while 3 domains give
                                        ' count 5 and 16 blank entries.
                                        If cnt <= 18 Then
                                            .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(cnt)))
                                            ' count moves only for domains that were actually
                                            ' added, so padding starts right after the last real
                                            ' entry.
                                            count = count + 1
                                        End If
                                    Next
                                ' For Nds the default server is "1", which is the Index that
                                ' ConvertList gives the single primary entry.
                                Case "Nds"
                                    .DefaultServer = "1"
                                    .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                    count = 2
                                ' Ntlm is handled the same way as Nds, with one primary entry at
                                ' slot 1; a ServerType that matches no Case adds nothing and
                                ' leaves count at 1.
                                Case "Ntlm"
                                    .DefaultServer = "1"
                                    .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                    count = 2
                            End Select
                        End If

                        ' Padding runs only while count is 20 or below and fills indices count
                        ' through 20. With Nds or Ntlm, count is 2, so indices 2 to 20 are added
                        ' as blank entries for 20 in all. Without a "Server" auth type, count
                        ' stays 1 and all 20 slots are blank.
                        If count <= 20 Then
                            For cnt = count To 20
                                Dim subAServer As New DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo
                                ' A padding entry gets only its slot number as a string, such as
                                ' "7", and its other fields keep the values the new object starts
                                ' with.
                                subAServer.Index = cnt.ToString()
                                .AuthenticationServerInfoList.Add(subAServer)
                            Next
                        End If

                    End With

                End With

                ' The track type is copied as it is, with no conversion.
                With .TrackMode
                    ''' <summary>トラックタイプ</summary>
                    .TrackType = source.TrackMode.TrackType
                End With

                'パブリックユーザ設定
                With .PublicUserSetting
                    ' The public user's identity, password and tracking fields are copied as they
                    ' are, with no boolean or edit-flag conversion.
                    .AuthNo = source.PublicUserSetting.AuthNo
                    .UserType = source.PublicUserSetting.UserType
                    .Address = source.PublicUserSetting.Address
                    .UserName = source.PublicUserSetting.UserName
                    .OverWritePassword = source.PublicUserSetting.OverWritePassword
                    .Password = source.PublicUserSetting.Password
                    .TargetTrackType = source.PublicUserSetting.TargetTrackType
                    .TrackID = source.PublicUserSetting.TrackID
                    .TrackName = source.PublicUserSetting.TrackName

                    With .FunctionLimit
                        ' These booleans come from the source string flags, while the "2" values
                        ' below are chosen from the source IsEnable*, IsPrint and IsSend
                        ' properties.
                        .IsEnablePrint = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrint)                          '印刷
                        .IsEnableScan = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableScan)                            'スキャン
                        .IsEnablePrintSend = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrintSend)                  'プリントセンド
                        .IsEnableCopy = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableCopy)                            'コピー
                        .IsEnableFaxSend = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableFaxSend)                      'ファックス送信
                        .IsEnableBox = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableBox)                              'ボックス
                        ' Print, PrintSend and Copy use the same rule: color printing gives "All",
                        ' otherwise black-and-white printing gives "BlackOnly", and disabled gives
                        ' "Off"; if the function is enabled but neither print flag is set, neither
                        ' branch assigns, so the field keeps the value dest already had.
                        If (source.PublicUserSetting.FunctionLimit.IsEnablePrint = True) Then                                                         '印刷機能
                            If (source.PublicUserSetting.ColorPrint.IsPrint = True) Then
                                .EnablePrint2 = "All"
                            ElseIf (source.PublicUserSetting.BwPrint.IsPrint = True) Then
                                .EnablePrint2 = "BlackOnly"
                            End If
                        Else
                            .EnablePrint2 = "Off"
                        End If
                        If (source.PublicUserSetting.FunctionLimit.IsEnablePrintSend = True) Then                                                    'プリントセンド機能
                            If (source.PublicUserSetting.ColorPrint.IsPrint = True) Then
                                .EnablePrintSend2 = "All"
                            ElseIf (source.PublicUserSetting.BwPrint.IsPrint = True) Then
                                .EnablePrintSend2 = "BlackOnly"
                            End If
                        Else
                            .EnablePrintSend2 = "Off"
                        End If
                        ' Scan and FaxSend depend on ColorSend instead: color sending gives "All"
                        ' and anything else gives "BlackOnly", so an enabled function always gets
                        ' a value.
                        If (source.PublicUserSetting.FunctionLimit.IsEnableScan = True) Then                                                         'スキャン機能
                            If (source.PublicUserSetting.ColorSend.IsSend = True) Then
                                .EnableScan2 = "All"
                            Else
                                .EnableScan2 = "BlackOnly"
                            End If
                        Else
                            .EnableScan2 = "Off"
                        End If
                        If (source.PublicUserSetting.FunctionLimit.IsEnableCopy = True) Then                                                         'コピー機能
                            If (source.PublicUserSetting.ColorPrint.IsPrint = True) Then
                                .EnableCopy2 = "All"
                            ElseIf (source.PublicUserSetting.BwPrint.IsPrint = True) Then
                                .EnableCopy2 = "BlackOnly"
                            End If
                        Else
                            .EnableCopy2 = "Off"
                        End If
                        If (source.PublicUserSetting.FunctionLimit.IsEnableFaxSend = True) Then                                                      'ファックス機能 
                            If (source.PublicUserSetting.ColorSend.IsSend = True) Then
                                .EnableFaxSend2 = "All"
                            Else
                                .EnableFaxSend2 = "BlackOnly"
                            End If
                        Else
                            .EnableFaxSend2 = "Off"
                        End If
                    End With

                    ' The total print limit is copied unchanged, and only its on/off flag is
                    ' converted to a boolean.
                    With .TotalPrint
                        .Limit = source.PublicUserSetting.TotalPrint.Limit
                        .IsLimitOn = CCommon.ChengeBoolean(source.PublicUserSetting.TotalPrint.LimitOn)
                    End With

                    ' The black-and-white and color print blocks are filled after the "2" values
                    ' above, but those values read the source's IsPrint, not these converted
                    ' fields, so this order does not change them.
                    With .BwPrint
                        .IsLimitOn = CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.LimitOn)
                        .IsPrint = CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.Print)
                        .Limit = source.PublicUserSetting.BwPrint.Limit
                    End With

                    With .ColorPrint
                        .IsLimitOn = CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.LimitOn)
                        .IsPrint = CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.Print)
                        .Limit = source.PublicUserSetting.ColorPrint.Limit
                    End With

                    ' The color send flag is the only field of this block that is carried over.
                    With .ColorSend
                        .IsSend = CCommon.ChengeBoolean(source.PublicUserSetting.ColorSend.Send)
                    End With

                End With

            End With

            ' Returns the same object that dest now refers to.
            Return dest
        End Function
        ''' <summary>
        ''' Copies one domain entry into dest, creating it when dest is Nothing; Index, Entry and
        ''' domain name are assigned directly, with no boolean conversion.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As DataObjectV31.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, ByRef dest As DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

            ' オブジェクト生成
            If dest Is Nothing Then dest = New DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

            With dest
                .Index = source.Index
                .Entry = source.Entry
                .ActiveDirectoryDomain = source.ActiveDirectoryDomain
            End With

            Return dest

        End Function

        ''' <summary>
        ''' Builds the primary authentication server entry, always at Index "1" and marked as
        ''' registered, with ServerName taken from the field that matches the server type.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As DataObjectV31.Device.UserAuth.Parameter.CServerSetting) As DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo

            Dim dest As New DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo
            With dest

                ' A ServerType matching none of the three cases returns an entry with none of
                ' these fields set; ConvertItem calls this only after matching the same three
                ' names.
                Select Case source.ServerType
                    Case "ActiveDirectory"
                        .Index = "1"
                        .IsEntryInfo = True
                        .ServerName = source.ActiveDirectoryDomain
                        .ServerType = "ActiveDirectory"
                        .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
                        ' Applied to the EditFlag that the newly created entry starts with, so the
                        ' result depends on that starting value; Registered is turned into
                        ' Appended.
                        SetEditFlag(.EditFlag)

                    Case "Nds"
                        .Index = "1"
                        .IsEntryInfo = True
                        .ServerType = "Nds"
                        .ServerName = source.NdsTree
                        .NdsInfo.NdsTree = source.NdsTree
                        .NdsInfo.NdsContext = source.NdsContext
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
        ''' Builds one extra Active Directory server entry; unlike the primary entry, it keeps the
        ''' source Index and converts the source Entry string into IsEntryInfo.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As DataObjectV31.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo

            Dim dest As New DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo
            With dest
                .Index = source.Index
                .IsEntryInfo = CCommon.ChengeBoolean(source.Entry)
                .ServerType = "ActiveDirectory"
                .ServerName = source.ActiveDirectoryDomain
                .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
                SetEditFlag(.EditFlag)
            End With

            Return dest

        End Function
        ''' <summary>
        ''' Changes the flag in place through ByRef; only Registered is rewritten to Appended, and
        ''' every other value passes through unchanged.
        ''' </summary>
        Private Shared Sub SetEditFlag(ByRef enmEditFlag As DataObjectV53.Device.Common.CEnumDefine.EEditFlag)
            Select Case enmEditFlag
                Case DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Registered
                    '元の真理表とは異なりますが
                    '変わっていないことを新規扱い(全て維持)にする
                    enmEditFlag = DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Appended
            End Select

        End Sub
    End Class
End Namespace
