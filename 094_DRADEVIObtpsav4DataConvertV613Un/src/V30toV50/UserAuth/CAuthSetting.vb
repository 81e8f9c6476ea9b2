' Converts a V30 user authentication setting into the V50 form, copying common mode,
' authentication mode, tracking mode and public user settings field by field. ConvertItem drives
' the work. It creates the destination when none is passed and turns V30 string flags into
' booleans through the common helper. It also derives the newer three-state permission strings
' ("All", "BlackOnly", "Off") from the boolean permissions. For server authentication it builds
' the authentication server list through the ConvertList overloads: one main entry from the server
' setting, then Active Directory domain entries, then blank entries padded by index up to 20. Each
' converted server entry passes through SetEditFlag, which turns a Deleted flag into Appended.
Imports DRADEVIO.bt.psa.v3
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV50.Device
Imports _V50Parameter = DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataConvertV613.UnityToUnity.V30toV50.Common

Namespace V30toV50.UserAuth
    ''' <summary>
    ''' クラス:定型データから各データへの変換クラス(ユーザー認証クラス定義)
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CAuthSetting
        ''' <summary>
        ''' 型変換メソッド（CAuthSetting)
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns>変換先データ</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DataObjectV30.Device.UserAuth.CAuthSetting, _
                                      ByRef dest As DataObjectV50.Device.UserAuth.CAuthSetting) As DataObjectV50.Device.UserAuth.CAuthSetting

            ' One loop counter serves the domain copy loop, the domain-to-server loop and the
            ' padding loop, and each loop resets it.
            Dim i As Integer = 0
            ' Keeps the source authentication type for the server list step, which runs inside the
            ' nested With on the server setting.
            Dim authType As String
            ' When the caller passes an existing object it is filled in place: every field set
            ' below is overwritten, and any field this method does not set keeps its earlier
            ' value.
            If dest Is Nothing Then
                dest = New DataObjectV50.Device.UserAuth.CAuthSetting
            End If

            ' All assignments below write to dest, and the nested With blocks move that target
            ' down to sub-objects. Every read spells out its full source path instead.
            With dest
                '****************************************
                '  CAuthSetting
                '****************************************
                ' 編集フラグ
                .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

                '****************************************
                '  CCommonMode
                '****************************************
                With .CommonMode
                    ' 機能制限解除
                    .LimitAction = source.CommonMode.LimitAction

                    ' 認証なし印刷
                    .IsNoAuthPrintOn = Common.CCommon.ChengeBoolean(source.CommonMode.NoAuthPrintOn)

                    ' 認証なしスキャン
                    .IsNoAuthPullScanOn = Common.CCommon.ChengeBoolean(source.CommonMode.NoAuthPullScanOn)
                End With

                '****************************************
                ' CauthMode
                '****************************************
                With .AuthMode
                    ' 認証種別
                    authType = source.AuthMode.AuthType
                    ' Copied unchanged; authType above holds the same value for the later "Server"
                    ' test.
                    .AuthType = source.AuthMode.AuthType
                    ' ユーザリスト
                    .IsListOn = Common.CCommon.ChengeBoolean(source.AuthMode.ListOn)

                    ' 印刷専用ユーザー
                    .AssignedAuthUser = source.AuthMode.AssignedAuthUser
                    ' Public表示
                    .IsPublicUser = Common.CCommon.ChengeBoolean(source.AuthMode.PublicUser)

                    ' Box管理者
                    .IsBoxAdmin = Common.CCommon.ChengeBoolean(source.AuthMode.BoxAdmin)

                    '****************************************
                    ' ServerSetting
                    '****************************************
                    With .ServerSetting
                        ' Next free position in the authentication server list, counted from 1. It
                        ' moves up only when a main server entry or domain entries are added, and
                        ' the padding loop starts from it.
                        Dim entryNo As Integer
                        '****************************************
                        ' FunctionLimit
                        '****************************************
                        With .FunctionLimit
                            ' 印刷許可
                            .IsEnablePrint = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrint)

                            ' スキャン、FAX送信許可
                            .IsEnableScan = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableScan)

                            ' FAX送信許可
                            .IsEnableFaxSend = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend)

                            ' Copy許可
                            .IsEnableCopy = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableCopy)

                            ' PrintSend許可
                            .IsEnablePrintSend = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend)

                            ' １．Ｂｏｘ
                            .IsEnableBox = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableBox)

                            ' 2.2　印刷許可（Copy) 
                            If source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy Then
                                ' Server-setting permissions have two states only: a true source
                                ' flag gives "All" and a false one gives "Off". Unlike the public
                                ' user section, no "BlackOnly" value is produced here.
                                .EnableCopy2 = "All"
                            Else
                                .EnableCopy2 = "Off"
                            End If
                            ' 2.4　スキャン許可
                            If source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan Then
                                ' Scan follows the same two-state rule.
                                .EnableScan2 = "All"
                            Else
                                .EnableScan2 = "Off"
                            End If
                            ' 2.1　印刷許可（プリント)（PrintSend)
                            If source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend Then
                                ' Print-send follows the same two-state rule.
                                .EnablePrintSend2 = "All"
                            Else
                                .EnablePrintSend2 = "Off"
                            End If
                            ' 2.3　ＦＡＸ送信許可
                            If source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend Then
                                ' Fax send follows the same two-state rule.
                                .EnableFaxSend2 = "All"
                            Else
                                .EnableFaxSend2 = "Off"
                            End If
                            ' プリント制限選択に従う
                            If source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint Then
                                ' Print follows the same two-state rule, read from the source's
                                ' boolean IsEnablePrint rather than its string flag.
                                .EnablePrint2 = "All"
                            Else
                                .EnablePrint2 = "Off"
                            End If


                        End With

                        ' 選択サーバー
                        .ServerType = source.AuthMode.ServerSetting.ServerType
                        ' factive directory
                        .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
                        ' rntlm
                        .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
                        ' Nds
                        .NdsTree = source.AuthMode.ServerSetting.NdsTree
                        .NdsContext = source.AuthMode.ServerSetting.NdsContext
                        ' 権限確認に認証情報を使用する
                        .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword

                        'default active directory domain
                        .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain

                        'active directory domain info list
                        .ActiveDirectoryDomainInfoList = New _V50Parameter.CActiveDirectoryDomainInfoList
                        ' Copies every source domain, without the 19-domain cap used for the
                        ' server list below. The overload with a Nothing dest builds a new V50
                        ' domain object for each.
                        For i = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                            .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(i), Nothing))
                        Next i

                        '****************************************
                        ' 認証サーバー情報
                        '****************************************
                        entryNo = 1
                        ' The list is replaced rather than extended, so an existing dest never
                        ' keeps server entries from an earlier conversion.
                        .AuthenticationServerInfoList = New _V50Parameter.CAuthenticationServerInfoList
                        ' Server entries are built only for the "Server" authentication type.
                        If authType = "Server" Then
                            ' Any server type other than the three listed adds no entry and leaves
                            ' entryNo at 1, so only blank entries follow.
                            Select Case source.AuthMode.ServerSetting.ServerType
                                Case "ActiveDirectory"
                                    ' For Active Directory the default server is the default
                                    ' domain name itself, while Nds and Ntlm use "1", the index
                                    ' the main entry receives.
                                    .DefaultServer = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
                                    ' Main entry built from the server setting, always at index
                                    ' "1".
                                    .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                    entryNo = 2
                                    ' Domain entries follow the main entry, and entryNo counts
                                    ' them so the padding starts right after the last one.
                                    For i = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                                        ' Only the first 19 domains are taken, so the main entry
                                        ' plus domains fill at most 20 positions. Example: with 25
                                        ' domains, 19 are added, entryNo ends at 21, no padding
                                        ' runs, and the list holds 20 entries.
                                        If i < 19 Then
                                            ' The entry keeps the index stored in the source
                                            ' domain; entryNo is only counted and is not written
                                            ' into it.
                                            .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(i)))
                                            entryNo += 1
                                        End If
                                    Next i
                                ' Nds and Ntlm add a single main entry, so entryNo becomes 2,
                                ' padding fills indexes 2 to 20, and the list holds 20 entries.
                                Case "Nds"
                                    .DefaultServer = "1"
                                    .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                    entryNo = 2
                                Case "Ntlm"
                                    .DefaultServer = "1"
                                    .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                    entryNo = 2
                            End Select
                        End If

                        ' Blank entries fill indexes entryNo through 20. With no server entry,
                        ' entryNo is 1 and 20 blank entries are added. With the main server and 3
                        ' domain entries, entryNo is 5 and indexes 5 to 20 are added. When entryNo
                        ' is over 20, nothing is added.
                        If entryNo <= 20 Then
                            For i = entryNo To 20
                                ' Each blank entry is a new default object with only Index set, as
                                ' the decimal text of its position.
                                Dim info As New _V50Parameter.CAuthenticationServerInfo
                                info.Index = i.ToString
                                .AuthenticationServerInfoList.Add(info)
                            Next
                        End If

                    End With

                End With

                '****************************************
                ' CTrackMode
                '****************************************
                With .TrackMode
                    ' Track type is copied as-is with no conversion.
                    .TrackType = source.TrackMode.TrackType
                End With

                '****************************************
                ' CPublicUserSetting
                '****************************************
                With .PublicUserSetting
                    ' No
                    .AuthNo = source.PublicUserSetting.AuthNo

                    ' ユーザー種別
                    .UserType = source.PublicUserSetting.UserType

                    ' E-mailアドレス
                    .Address = source.PublicUserSetting.Address

                    ' ユーザー名
                    .UserName = source.PublicUserSetting.UserName

                    ' パスワード上書き
                    .OverWritePassword = source.PublicUserSetting.OverWritePassword

                    ' パスワードをセット
                    .Password = source.PublicUserSetting.Password

                    ' メニュー
                    .TargetTrackType = source.PublicUserSetting.TargetTrackType

                    ' ユーザＩＤ
                    .TrackID = source.PublicUserSetting.TrackID

                    ' トラック名
                    .TrackName = source.PublicUserSetting.TrackName

                    ' 2.1　プリント許可
                    ' 2.2　コピー許可
                    ' 2.3　ＦＡＸ送信許可
                    ' 2.4　スキャン許可 
                    With .FunctionLimit
                        ' 印刷許可
                        .IsEnablePrint = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrint)

                        ' スキャン、FAX送信許可
                        .IsEnableScan = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableScan)

                        ' PrintSend許可
                        .IsEnablePrintSend = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrintSend)

                        ' Copy許可
                        .IsEnableCopy = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableCopy)

                        ' FAX送信許可
                        .IsEnableFaxSend = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableFaxSend)

                        ' １．Ｂｏｘ
                        .IsEnableBox = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableBox)

                        ' プリント制限選択に従う
                        If source.PublicUserSetting.FunctionLimit.IsEnablePrint Then
                            ' 2.2　印刷許可（Copy) 
                            If source.PublicUserSetting.ColorPrint.IsPrint Then
                                ' With print allowed, the colour print flag gives "All", and the
                                ' black-and-white flag alone gives "BlackOnly". If neither flag is
                                ' set, the field keeps whatever value dest already had.
                                .EnablePrint2 = "All"
                            ElseIf source.PublicUserSetting.BwPrint.IsPrint Then
                                .EnablePrint2 = "BlackOnly"
                            End If
                        Else
                            ' A disabled permission gives "Off" regardless of the colour settings.
                            .EnablePrint2 = "Off"
                        End If

                        ' プリントセンド制限選択に従う
                        If source.PublicUserSetting.FunctionLimit.IsEnablePrintSend Then
                            ' 2.1　印刷許可（プリント)（PrintSend)
                            If source.PublicUserSetting.ColorPrint.IsPrint Then
                                ' Print-send uses the same colour and black-and-white print rule
                                ' as print, including keeping the old value when neither flag is
                                ' set.
                                .EnablePrintSend2 = "All"
                            ElseIf source.PublicUserSetting.BwPrint.IsPrint Then
                                .EnablePrintSend2 = "BlackOnly"
                            End If
                        Else
                            .EnablePrintSend2 = "Off"
                        End If

                        ' Scan reads the colour send flag instead of the print flags. With the
                        ' permission on, colour send gives "All" and anything else gives
                        ' "BlackOnly", so this field is always assigned.
                        If source.PublicUserSetting.FunctionLimit.IsEnableScan Then
                            ' 2.4　スキャン許可
                            If source.PublicUserSetting.ColorSend.IsSend Then
                                .EnableScan2 = "All"
                            Else
                                .EnableScan2 = "BlackOnly"
                            End If
                        Else
                            .EnableScan2 = "Off"
                        End If
                        ' Copy uses the same colour and black-and-white print rule as print.
                        If source.PublicUserSetting.FunctionLimit.IsEnableCopy Then
                            ' 2.2　印刷許可（Copy) 
                            If source.PublicUserSetting.ColorPrint.IsPrint Then
                                .EnableCopy2 = "All"
                            ElseIf source.PublicUserSetting.BwPrint.IsPrint Then
                                .EnableCopy2 = "BlackOnly"
                            End If
                        Else
                            .EnableCopy2 = "Off"
                        End If

                        ' Fax send follows the scan rule, driven by the colour send flag, so it is
                        ' always assigned.
                        If source.PublicUserSetting.FunctionLimit.IsEnableFaxSend Then
                            ' 2.3　ＦＡＸ送信許可
                            If source.PublicUserSetting.ColorSend.IsSend Then
                                .EnableFaxSend2 = "All"
                            Else
                                .EnableFaxSend2 = "BlackOnly"
                            End If
                        Else
                            .EnableFaxSend2 = "Off"
                        End If
                    End With

                    ' Page limits are copied unchanged; only the on flags go through the
                    ' string-to-boolean helper.
                    With .TotalPrint
                        '★　トータル印刷枚数制限
                        .Limit = source.PublicUserSetting.TotalPrint.Limit
                        .IsLimitOn = Common.CCommon.ChengeBoolean(source.PublicUserSetting.TotalPrint.LimitOn)
                    End With
                    With .BwPrint
                        '★　白黒印刷枚数制限
                        'イネーブル
                        .IsLimitOn = Common.CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.LimitOn)
                        '使用する
                        .IsPrint = Common.CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.Print)
                        '制限枚数
                        .Limit = source.PublicUserSetting.BwPrint.Limit
                    End With
                    ' The V50 IsPrint here comes from the source string flag, while the permission
                    ' levels above read the source's own IsPrint boolean.
                    With .ColorPrint
                        '★　カラー印刷枚数制限
                        '印刷許可
                        'イネーブル
                        .IsLimitOn = Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.LimitOn)

                        '使用する
                        .IsPrint = Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.Print)

                        '制限枚数
                        .Limit = source.PublicUserSetting.ColorPrint.Limit
                    End With
                    ' Only the send flag is carried over for colour send.
                    With .ColorSend
                        '★　カラー送信許可
                        '印刷許可
                        'イネーブル
                        .IsSend = Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorSend.Send)

                    End With

                End With
            End With
            ' Returns the same object the ByRef dest now refers to, so callers may use either.
            Return dest
        End Function

        ''' <summary>
        ''' Copies the index, entry flag and domain name of one Active Directory domain as they
        ''' stand, creating the target when dest is Nothing. This overload fills the domain info
        ''' list.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, _
                               ByRef dest As DataObjectV50.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectV50.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

            If dest Is Nothing Then
                dest = New DataObjectV50.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            End If

            With dest
                .Index = source.Index
                .Entry = source.Entry
                .ActiveDirectoryDomain = source.ActiveDirectoryDomain
            End With

            'Return
            Return dest

        End Function

        ''' <summary>
        ''' Builds the main authentication server entry from the server setting, always at index "1"
        ''' and marked as registered. ServerName takes the value that identifies the server for its
        ''' type: the Active Directory domain, the Nds tree or the Ntlm domain. For an unknown
        ''' server type, a default entry is returned with nothing set by this method.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As DataObjectV30.Device.UserAuth.Parameter.CServerSetting) As _V50Parameter.CAuthenticationServerInfo
            Dim Instance As New _V50Parameter.CAuthenticationServerInfo

            With Instance
                Select Case source.ServerType
                    Case "ActiveDirectory"
                        '認証サーバー
                        .Index = "1"
                        'サーバー登録されているか？
                        .IsEntryInfo = True
                        ' The same domain fills both the server name and the Active Directory
                        ' details.
                        .ServerName = source.ActiveDirectoryDomain
                        '認証タイプ
                        .ServerType = "ActiveDirectory"
                        'Active Directory
                        .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain

                        'Edit FLAG:Delete is not implement

                        SetEditFlag(.EditFlag)

                    Case "Nds"
                        '認証サーバー
                        .Index = "1"
                        'サーバー登録されているか？
                        .IsEntryInfo = True
                        '認証タイプ
                        .ServerType = "Nds"

                        ' For Nds the tree serves as the server name, and the context is carried
                        ' only in the Nds details.
                        .ServerName = source.NdsTree

                        'Nds Tree
                        .NdsInfo.NdsTree = source.NdsTree
                        'Nds Context
                        .NdsInfo.NdsContext = source.NdsContext

                        'Edit FLAG:Delete is not implement

                        SetEditFlag(.EditFlag)

                    Case "Ntlm"
                        '認証サーバー
                        .Index = "1"
                        'サーバー登録されているか？
                        .IsEntryInfo = True
                        '認証タイプ
                        .ServerType = "Ntlm"

                        ' For Ntlm the domain serves as the server name and is the only Ntlm
                        ' detail copied.
                        .ServerName = source.NtlmDomain

                        ' NTLM
                        .NtlmInfo.NtlmDomain = source.NtlmDomain

                        SetEditFlag(.EditFlag)


                End Select
            End With
            'Return
            Return Instance
        End Function

        ''' <summary>
        ''' Turns one Active Directory domain into a server list entry. Unlike the main entry, its
        ''' index comes from the source and its registered flag follows the source entry string.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As _V50Parameter.CAuthenticationServerInfo
            Dim Instance As _V50Parameter.CAuthenticationServerInfo
            Instance = New _V50Parameter.CAuthenticationServerInfo
            With Instance
                .Index = source.Index
                ' A domain is registered only as far as the source entry flag says, so
                ' unregistered domains still take a list position.
                .IsEntryInfo = Common.CCommon.ChengeBoolean(source.Entry)

                .ServerType = "ActiveDirectory"

                .ServerName = source.ActiveDirectoryDomain
                'Active Directory
                .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain

                'Edit FLAG:Delete is not implement

                SetEditFlag(.EditFlag)

            End With
            'Return
            Return Instance
        End Function

        ''' <summary>
        ''' Turns a Deleted flag into Appended and leaves every other value as it is. Because the
        ''' argument is ByRef, passing an entry's EditFlag writes the new value back to that entry.
        ''' </summary>
        Private Shared Sub SetEditFlag(ByRef enmEditFlag As DataObjectV50.Device.Common.CEnumDefine.EEditFlag)
            Select Case enmEditFlag
                Case DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Deleted
                    enmEditFlag = DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Appended
            End Select
        End Sub

    End Class
End Namespace
