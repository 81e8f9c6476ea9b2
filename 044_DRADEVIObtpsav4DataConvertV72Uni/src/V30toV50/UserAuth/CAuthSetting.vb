' Converts a V30 user-authentication settings object into its V50 form. Most fields are copied
' straight across, flag values become Booleans through the shared ChengeBoolean helper, and new
' All, BlackOnly or Off function-limit strings are derived from them. ConvertItem is the entry
' point and calls the ConvertList overloads to turn Active Directory domain entries and the server
' settings into V50 list items. The authentication server table it builds always holds 20 entries:
' a first row from the server settings, one row per domain, and blank padding. Each server row
' built here passes its EditFlag through SetEditFlag, which turns Registered into Appended.
Imports SrcDev = DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter
Imports DestDev = DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth
Imports DestDevParm = DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV50.Device.Common
Imports V30toV50Common = DRADEVIO.bt.psa.v4.DataConvertV72.UnityToUnity.V30toV50.Common

Namespace V30toV50.UserAuth
''' <summary>
''' All members are Shared and keep no state between calls, so they can be called in any order.
''' </summary>
Public Class CAuthSetting

    ''' <summary>
    ''' ユーザー認証設定情報を変換
    ''' </summary>
    ''' <param name="source">変換元</param>
    ''' <param name="dest">変換後情報(NULL:新規生成)</param>
    Public Shared Shadows Function ConvertItem(source As SrcDev.CAuthSetting, ByRef dest As DestDev.CAuthSetting) As DestDev.CAuthSetting

        ' i serves both loops over the domain list and the padding loop; each loop sets its own
        ' start value, so no count carries over between them.
        Dim i As Integer = 0             '添え字カウンタ

        ' When the caller passes an existing V50 object it is updated in place, and any field not
        ' assigned below keeps its earlier value. Because dest is ByRef, a newly created object is
        ' also handed back through the argument as well as through the return value.
        If dest Is Nothing Then dest = New DestDev.CAuthSetting

        With dest
            'EditFlag
            .EditFlag = V30toV50Common.CCommon.GetEditFlag(source.EditFlag)

            '//=========================================
            '// CommonMode
            '//=========================================
            With .CommonMode
                ' LimitAction is copied unchanged, while the two no-auth flags are turned into
                ' Booleans by ChengeBoolean.
                .LimitAction = source.CommonMode.LimitAction
                .IsNoAuthPrintOn = V30toV50Common.CCommon.ChengeBoolean(source.CommonMode.NoAuthPrintOn)
                .IsNoAuthPullScanOn = V30toV50Common.CCommon.ChengeBoolean(source.CommonMode.NoAuthPullScanOn)
            End With

            '//=========================================
            '// AuthMode
            '//=========================================
            Dim strAuthType As String = source.AuthMode.AuthType
            ' strAuthType, taken just above from the source, later decides whether the server
            ' table gets real rows or only blank ones.
            With .AuthMode
                .AuthType = source.AuthMode.AuthType
                .IsListOn = V30toV50Common.CCommon.ChengeBoolean(source.AuthMode.ListOn)
                .AssignedAuthUser = source.AuthMode.AssignedAuthUser
                .IsPublicUser = V30toV50Common.CCommon.ChengeBoolean(source.AuthMode.PublicUser)
                .IsBoxAdmin = V30toV50Common.CCommon.ChengeBoolean(source.AuthMode.BoxAdmin)

                '-----------------------------------------
                'AuthModeにより各auth modeの設定値が変わる
                '''-------------------------------
                '''サーバー設定
                '''-------------------------------
                With .ServerSetting
                    ' intVersion is the next position to fill in the authentication server table.
                    ' It ends one past the last real row, so the padding loop knows where to
                    ' start.
                    Dim intVersion As Integer
                    With .FunctionLimit
                        ' These Boolean limits come from the source's flag values, while the
                        ' EnableX2 strings below are derived from the source's separate IsEnableX
                        ' properties.
                        .IsEnablePrint = V30toV50Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrint)
                        .IsEnableScan = V30toV50Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableScan)
                        .IsEnableFaxSend = V30toV50Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend)
                        .IsEnableCopy = V30toV50Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableCopy)
                        .IsEnablePrintSend = V30toV50Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend)
                        .IsEnableBox = V30toV50Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableBox)
                        'add start driver V34
                        'EnableCopy2処理を追記
                        If (source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = True) Then
                            ' Server-mode limits make no color distinction, so each EnableX2
                            ' string here is only ever All or Off. For example, IsEnableCopy True
                            ' gives All, and any other value gives Off.
                            .EnableCopy2 = "All"
                        Else
                            .EnableCopy2 = "Off"
                        End If
                        'add end driver V34
                        'add start driver V34
                        'EnableScan2処理を追記
                        If (source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = True) Then
                            .EnableScan2 = "All"
                        Else
                            .EnableScan2 = "Off"
                        End If
                        'add end driver V34
                        'add start driver V34
                        'EnablePrintSend2処理を追記
                        If (source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = True) Then
                            .EnablePrintSend2 = "All"
                        Else
                            .EnablePrintSend2 = "Off"
                        End If
                        'add end driver V34
                        'add start driver V34
                        'EnableFaxSend2処理を追記
                        If (source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = True) Then
                            .EnableFaxSend2 = "All"
                        Else
                            .EnableFaxSend2 = "Off"
                        End If
                        'add end driver V34
                        'add start driver V34
                        'EnablePrint2処理を追記
                        If (source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = True) Then
                            .EnablePrint2 = "All"

                        Else
                            .EnablePrint2 = "Off"
                        End If


                        'add end driver V34
                    End With
                    ' The server connection fields are copied as-is, whatever the auth type.
                    .ServerType = source.AuthMode.ServerSetting.ServerType
                    .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
                    .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
                    .NdsTree = source.AuthMode.ServerSetting.NdsTree
                    .NdsContext = source.AuthMode.ServerSetting.NdsContext
                    .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword
                    .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
                    ' The domain list is replaced by a new list rather than merged, so entries
                    ' already in an existing dest are dropped. The literal Nothing passed as the
                    ' ByRef dest makes each ConvertList call create a new item.
                    .ActiveDirectoryDomainInfoList = New DestDevParm.CActiveDirectoryDomainInfoList
                    For i = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                        .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(i), Nothing))
                    Next
                    'サーバ情報は[V34仕様.docx "3. ServerSetting項目" ]参照（最大20）
                    intVersion = 1                      'サーバ情報テーブルは1番目（インデータ1）から組む
                    ' The server table is likewise replaced by a new list, so the 20 rows built
                    ' below never add to rows left from an earlier conversion.
                    .AuthenticationServerInfoList = New DestDevParm.CAuthenticationServerInfoList
                    'version2-5:
                    'AuthenticationTypeを取得
                    '・Serverの時、ServerTypeを取得。要素数1以上
                    '　ActiveDirectory→ServerTypeの値をセット、ServerInfoList()にActiveDirectoryDomain分の情報とget
                    '　Nds →index1にセット
                    '　Ndtlm →index1にセット
                    'version2-6,xxx:
                    'NtlmDomainで3つのKey追加  Windows Authentication に変更
                    If strAuthType = "Server" Then
                        Select Case source.AuthMode.ServerSetting.ServerType
                            Case "ActiveDirectory"
                                ' For Active Directory the default server is the source's default
                                ' domain name, whereas Nds and Ntlm point DefaultServer at row
                                ' "1".
                                .DefaultServer = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
                                ' The first row, indexed "1", is built from the server settings
                                ' themselves and carries the primary ActiveDirectoryDomain.
                                .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                '文字列パラメータの最大値に合わせ、ActiveDictoryの最大20
                                intVersion = 2
                                For i = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                                    ' The test caps added domains at the first 19 (i from 0 to
                                    ' 18), so together with the first row the table never exceeds
                                    ' 20. For example, 25 domains still loop 25 times but add only
                                    ' 19 rows, leaving intVersion at 21.
                                    If i < 19 Then
                                        .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(i)))
                                        ' intVersion counts rows added here. The row's own Index
                                        ' comes from the source domain entry, not from this
                                        ' counter.
                                        intVersion += 1
                                    End If
                                Next
                            Case "Nds"
                                ' Nds and Ntlm each contribute exactly one row, so padding starts
                                ' at index 2 and adds 19 blanks.
                                .DefaultServer = "1"
                                .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                intVersion = 2
                            Case "Ntlm"
                                .DefaultServer = "1"
                                .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                intVersion = 2
                        End Select
                    End If
                    ' Pads the server table with blank entries from intVersion up to index 20. For
                    ' example, with 3 AD domains, intVersion is 5, so indices 5 to 20 (16 entries)
                    ' are added, giving 1+3+16=20. A non-Server auth type, or an unmatched
                    ' ServerType, leaves intVersion at 1 and gives 20 blanks indexed 1 to 20. With
                    ' 19 or more domains, intVersion reaches 21, so this block adds nothing.
                    If intVersion <= 20 Then
                        ' Each padding row gets only its Index, in string form; every other field
                        ' keeps whatever a new object holds.
                        For i = intVersion To 20
                            Dim serverInfo As New DestDevParm.CAuthenticationServerInfo
                            serverInfo.Index = i.ToString
                            .AuthenticationServerInfoList.Add(serverInfo)
                        Next
                    End If
                End With
            End With

            '-----------------------------------------------------
            'Track認証
            .TrackMode.TrackType = source.TrackMode.TrackType

            '''-------------------------------
            '''Novell使用時のPublic User設定
            '''-------------------------------
            With .PublicUserSetting
                ' The public user's identity and track fields are copied unchanged; only flag
                ' values go through ChengeBoolean.
                .AuthNo = source.PublicUserSetting.AuthNo
                .UserType = source.PublicUserSetting.UserType                           'UserType 
                .Address = source.PublicUserSetting.Address
                .UserName = source.PublicUserSetting.UserName
                .OverWritePassword = source.PublicUserSetting.OverWritePassword         'OverwritePassword
                .Password = source.PublicUserSetting.Password                           'Password
                .TargetTrackType = source.PublicUserSetting.TargetTrackType
                .TrackID = source.PublicUserSetting.TrackID                             'TrackId
                .TrackName = source.PublicUserSetting.TrackName                         'TrackName
                With .FunctionLimit
                    ' As in server mode, the Boolean limits come from the flag values, but here
                    ' the EnableX2 strings below also depend on the public user's color settings.
                    .IsEnablePrint = V30toV50Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrint)
                    .IsEnableScan = V30toV50Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableScan)
                    .IsEnablePrintSend = V30toV50Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrintSend)
                    .IsEnableCopy = V30toV50Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableCopy)
                    .IsEnableFaxSend = V30toV50Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableFaxSend)
                    .IsEnableBox = V30toV50Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableBox)
                    'EnablePrint2処理を追記
                    If (source.PublicUserSetting.FunctionLimit.IsEnablePrint = True) Then
                        ' Print, PrintSend and Copy give All when color printing is allowed, and
                        ' BlackOnly when only black-and-white printing is. When the function is on
                        ' but neither print flag is set, the string is not assigned at all, so an
                        ' existing dest keeps its previous value.
                        If (source.PublicUserSetting.ColorPrint.IsPrint = True) Then
                            .EnablePrint2 = "All"
                        ElseIf (source.PublicUserSetting.BwPrint.IsPrint = True) Then
                            .EnablePrint2 = "BlackOnly"
                        End If
                    Else
                        ' Off whenever the function itself is disabled, whatever the color flags
                        ' say.
                        .EnablePrint2 = "Off"
                    End If
                    'EnablePrintSend2処理を追記
                    If (source.PublicUserSetting.FunctionLimit.IsEnablePrintSend = True) Then
                        ' Color is checked before black-and-white, so a source with both IsPrint
                        ' flags set gives All.
                        If (source.PublicUserSetting.ColorPrint.IsPrint = True) Then
                            .EnablePrintSend2 = "All"

                        ElseIf (source.PublicUserSetting.BwPrint.IsPrint = True) Then
                            'カラー設定がtureの時、Bw = false の場合あり
                            .EnablePrintSend2 = "BlackOnly"

                        End If
                    Else
                        .EnablePrintSend2 = "Off"

                    End If
                    'EnableScan2処理を追記
                    If (source.PublicUserSetting.FunctionLimit.IsEnableScan = True) Then
                        ' Scan and FaxSend look only at color sending: All when it is allowed,
                        ' otherwise BlackOnly. Unlike the print-based strings, they are always
                        ' assigned.
                        If (source.PublicUserSetting.ColorSend.IsSend = True) Then
                            .EnableScan2 = "All"

                        Else
                            .EnableScan2 = "BlackOnly"

                        End If
                    Else
                        .EnableScan2 = "Off"

                    End If

                    'EnableCopy2処理を追記
                    If (source.PublicUserSetting.FunctionLimit.IsEnableCopy = True) Then
                        'カラー設定がtureの時、Bw = false の場合あり
                        If (source.PublicUserSetting.ColorPrint.IsPrint = True) Then
                            ' Same rule as Print: color allowed gives All, and black-and-white
                            ' only gives BlackOnly.
                            .EnableCopy2 = "All"

                        ElseIf (source.PublicUserSetting.BwPrint.IsPrint = True) Then
                            .EnableCopy2 = "BlackOnly"

                        End If
                    Else
                        .EnableCopy2 = "Off"

                    End If
                    'EnableFaxSend2処理を追記
                    If (source.PublicUserSetting.FunctionLimit.IsEnableFaxSend = True) Then
                        ' Same rule as Scan, driven by ColorSend.IsSend alone.
                        If (source.PublicUserSetting.ColorSend.IsSend = True) Then
                            .EnableFaxSend2 = "All"

                        Else
                            .EnableFaxSend2 = "BlackOnly"

                        End If
                    Else
                        .EnableFaxSend2 = "Off"

                    End If
                End With

                'Total Print
                With .TotalPrint
                    ' Limit values are copied unchanged; only LimitOn goes through ChengeBoolean.
                    .Limit = source.PublicUserSetting.TotalPrint.Limit
                    .IsLimitOn = V30toV50Common.CCommon.ChengeBoolean(source.PublicUserSetting.TotalPrint.LimitOn)     'LimitOn
                End With

                'Bw Print
                With .BwPrint
                    ' These destination print settings are written after the EnableX2 strings but
                    ' do not affect them, since those strings read the source's IsPrint and IsSend
                    ' values.
                    .IsLimitOn = V30toV50Common.CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.LimitOn)         'LimitOn 
                    .IsPrint = V30toV50Common.CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.Print)             'Print
                    .Limit = source.PublicUserSetting.BwPrint.Limit
                End With

                'Color Print
                With .ColorPrint
                    .IsLimitOn = V30toV50Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.LimitOn)     'LimitOn 
                    .IsPrint = V30toV50Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.Print)         'Print
                    .Limit = source.PublicUserSetting.ColorPrint.Limit
                End With

                'Color Send
                With .ColorSend
                    ' Only the send flag is carried over for color sending; nothing else is
                    ' converted for it.
                    .IsSend = V30toV50Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorSend.Send)        'Send 
                End With

            End With

        End With

        ' Returns the same object that dest now references.
        Return dest

    End Function

    ' *********************************************************************************
    ' * <Summary>       : CActiveDirectoryDomainInfoListの内容変換
    ' *********************************************************************************
    Public Shared Shadows Function ConvertList(source As CActiveDirectoryDomainInfo, ByRef dest As DestDevParm.CActiveDirectoryDomainInfo) As DestDevParm.CActiveDirectoryDomainInfo
        ' Reuses a supplied destination item or creates one. Because dest is ByRef, a caller
        ' passing a variable ends up with it pointing at the returned object.
        If dest Is Nothing Then dest = New DestDevParm.CActiveDirectoryDomainInfo

        With dest
            ' Index and domain name are kept as the source gives them, with no renumbering.
            .Index = source.Index
            ' Entry is copied as-is here, unlike the server-entry overload, which converts it with
            ' ChengeBoolean.
            .Entry = source.Entry
            .ActiveDirectoryDomain = source.ActiveDirectoryDomain

        End With

        Return dest

    End Function

    ' *********************************************************************************
    ' * <Summary>       : AuthenticationServerInfoの内容変換
    ' * <Description>   : 空のAuthenticationServerInfoListに追加時のセットデータを生成
    ' *                 : 旧onlyの変換先はnew onlyに更新より追加する時は新規で１件分のデータが生成される
    ' *********************************************************************************
    Public Shared Shadows Function ConvertList(source As CServerSetting) As DestDevParm.CAuthenticationServerInfo

        ' Builds a fresh item on each call. ConvertItem adds it as the first row of a newly
        ' created server table.
        Dim item As New DestDevParm.CAuthenticationServerInfo

        With item
            ' The ServerType string picks which sub-settings are filled. A value matching none of
            ' the cases returns an item with no fields set and no EditFlag change.
            Select Case source.ServerType
                Case "ActiveDirectory"      'ActiveDirectory
                    ' The server-settings row is always indexed "1" and marked as an entry,
                    ' whichever type it is.
                    .Index = "1"
                    .IsEntryInfo = True
                    ' ServerName repeats the identifying value for each type: the domain for
                    ' Active Directory, the tree for Nds, and the domain for Ntlm.
                    .ServerName = source.ActiveDirectoryDomain
                    .ServerType = "ActiveDirectory"
                    .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain                   'ActiveDirectoryDomain
                    'add start driver V34
                    '新規の場合削除に該当するので修正
                    SetEditFlag(.EditFlag)
                    'add end driver V34

                Case "Nds"                  'NDS
                    .Index = "1"
                    .IsEntryInfo = True
                    .ServerType = "Nds"
                    .ServerName = source.NdsTree                                'ServerName(NdsTree情報の一意の識別名(Tree名）)
                    .NdsInfo.NdsTree = source.NdsTree                           'NdsTree
                    ' NdsContext is stored only inside NdsInfo; ServerName uses the tree alone.
                    .NdsInfo.NdsContext = source.NdsContext                     'NdsContext                    
                    'add start driver V34
                    '新規の場合削除に該当するので修正
                    SetEditFlag(.EditFlag)
                    'add end driver V34

                Case "Ntlm"                 'NTLM レガシー
                    .Index = "1"
                    .IsEntryInfo = True
                    .ServerType = "Ntlm"
                    .ServerName = source.NtlmDomain                             'ServerName(NtlmDomain情報の一意の識別名(Domain名))
                    ' Only the NTLM domain is carried over for this type.
                    .NtlmInfo.NtlmDomain = source.NtlmDomain                    'NtlmDomain
                    'add start driver V34
                    '新規の場合削除に該当するので修正
                    SetEditFlag(.EditFlag)
                    'add end driver V34
            End Select

        End With

        ' The item is returned on its own; the caller decides which list it joins.
        Return item

    End Function

    ''' <summary>
    ''' AuthenticationServerInfoの内容変換 ※onlyに統一後
    ''' </summary>
    Public Shared Shadows Function ConvertList(source As CActiveDirectoryDomainInfo) As DestDevParm.CAuthenticationServerInfo

        ' Index and the domain name are taken from the source entry rather than numbered by
        ' position. ChengeBoolean reads an empty Entry as False.
        Dim item As New DestDevParm.CAuthenticationServerInfo With
            {
                .Index = source.Index,
                .IsEntryInfo = V30toV50Common.CCommon.ChengeBoolean(source.Entry),
                .ServerType = "ActiveDirectory",
                .ServerName = source.ActiveDirectoryDomain
            }
        ' The domain is stored twice, as ServerName and inside ActiveDirectoryInfo, matching the
        ' layout of the server-settings row.
        item.ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain

        'add start driver V34
        '新規の場合削除に該当するので修正
        SetEditFlag(item.EditFlag)
        'add end driver V34
        Return item
    End Function

    'add start driver V34
    ''' <summary>
    '''EditFlag処理
    ''' </summary>
    Private Shared Sub SetEditFlag(ByRef enmEditFlag As CEnumDefine.EEditFlag)
        ' Passing a property such as .EditFlag ByRef makes VB copy the value in and write it back
        ' afterwards, so the item's property itself is updated. Only Registered is changed, to
        ' Appended; every other flag value, including Appended, is left as it is.
        Select Case enmEditFlag
            Case CEnumDefine.EEditFlag.Registered
                enmEditFlag = CEnumDefine.EEditFlag.Appended
        End Select
    End Sub
    'add end driver V34
End Class
End Namespace
