' Converts a user-authentication and department-management settings object from the v3 model into
' the v5 model, copying it field by field through nested With blocks that follow the two object
' trees. ConvertItem is the entry point: it fills or creates the destination, turns string flags
' into booleans through CCommon.ChengeBoolean, and derives the *2 function-limit strings "All",
' "BlackOnly" or "Off". It also builds two lists through the ConvertList overloads, and the
' overload used depends on argument count and source type. The two-argument form copies an Active
' Directory domain entry into the v5 domain list, while the one-argument forms turn a server
' setting or a domain entry into an authentication server entry. Server entries filled from source
' data pass through SetEditFlag, which turns a Deleted flag into Modified.
Option Strict On

Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device
Imports System.Linq
Imports DRADEVIO.bt.psa.v4.DataObjectV50.Device
Imports DRADEVIO.bt.psa.v4.DataConvertV70.UnityToUnity.V30toV50.Common

Namespace V30toV50.UserAuth

    ''' <summary>
    ''' Copies each group of settings from the older model onto the newer one. The authentication
    ''' server list always ends up padded with blank entries. An Active Directory list with 19 or
    ''' more domains gets no padding.
    ''' </summary>
    Public Class CAuthSetting

        ''' <summary>
        ''' ユーザー認証/部門管理の設定をコンバートする
        ''' </summary>
        ''' <param name="source">コンバート元オブジェクト</param>
        ''' <param name="dest">コンバート先オブジェクト</param>
        Public Shared Function ConvertItem( _
                                  ByVal source As v3.DataObjectV30.Device.UserAuth.CAuthSetting, _
                                  ByRef dest As v4.DataObjectV50.Device.UserAuth.CAuthSetting _
                                  ) As v4.DataObjectV50.Device.UserAuth.CAuthSetting
            ' Counter shared by three loops: the domain-list copy, the Active Directory server
            ' loop and the blank-entry padding. Each loop sets its own start value, so no loop
            ' depends on what an earlier one left in it.
            Dim intLoopCnt As Integer = 0

            ' dest is ByRef, so when the caller passes Nothing, the object created here is written
            ' back into the caller's variable as well as returned.
            If dest Is Nothing Then 'nullの場合new
                dest = New v4.DataObjectV50.Device.UserAuth.CAuthSetting
            End If
            ' The sections below read source members such as CommonMode, AuthMode, ServerSetting,
            ' TrackMode and PublicUserSetting without null checks. They also write into dest's
            ' nested objects in place, so all of these must already exist before the call.
            With dest
                '==============================================================
                '編集フラグ
                .EditFlag = CCommon.GetEditFlag(source.EditFlag)

                '==============================================================
                'CCommonMode
                With .CommonMode
                    .LimitAction = source.CommonMode.LimitAction
                    .IsNoAuthPrintOn = CCommon.ChengeBoolean(source.CommonMode.NoAuthPrintOn)
                    .IsNoAuthPullScanOn = CCommon.ChengeBoolean(source.CommonMode.NoAuthPullScanOn)
                End With

                '==============================================================
                'CAuthMode
                With .AuthMode
                    ' Keeps the source mode for the "Server" test further down, which decides
                    ' whether real authentication server entries are built at all.
                    Dim strAuthType As String
                    '認証モード種別
                    strAuthType = source.AuthMode.AuthType
                    .AuthType = source.AuthMode.AuthType 'CommonSettingLast.AuthModeTypeと同じ認証モードの切り分けのために、認証モードを保持

                    .IsListOn = CCommon.ChengeBoolean(source.AuthMode.ListOn)
                    .AssignedAuthUser = source.AuthMode.AssignedAuthUser
                    .IsPublicUser = CCommon.ChengeBoolean(source.AuthMode.PublicUser)
                    .IsBoxAdmin = CCommon.ChengeBoolean(source.AuthMode.BoxAdmin)
                    With .ServerSetting
                        Dim intFunction As Integer
                        'CFunctionLimit
                        With .FunctionLimit
                            ' The Is* flags come from the source's Enable* values through
                            ' ChengeBoolean. EnableBox is converted here but has no matching *2
                            ' value below.
                            .IsEnablePrint = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrint)
                            .IsEnableScan = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableScan)
                            .IsEnableFaxSend = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend)
                            .IsEnableCopy = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableCopy)
                            .IsEnablePrintSend = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend)
                            .IsEnableBox = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableBox)

                            '同時指定が可能              
                            If (source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = True) Then
                                ' For the server-side limit each *2 value has two states: "All"
                                ' when the source IsEnable* property is True, otherwise "Off".
                                ' Unlike the public user block, no "BlackOnly" value is produced
                                ' here.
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

                        .ServerType = source.AuthMode.ServerSetting.ServerType
                        .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
                        .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
                        .NdsTree = source.AuthMode.ServerSetting.NdsTree
                        .NdsContext = source.AuthMode.ServerSetting.NdsContext
                        .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword
                        .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain


                        ' A new list replaces any list already on dest, so converting into an
                        ' existing object never appends to old entries. Passing Nothing to the
                        ' ByRef overload makes it create each entry. A source count of 0 gives a
                        ' loop from 0 to -1, which adds nothing.
                        .ActiveDirectoryDomainInfoList = New v4.DataObjectV50.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList
                        For intLoopCnt = 0 To CInt(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1)
                            .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Item(intLoopCnt), Nothing))
                        Next intLoopCnt


                        '認証モードが"Nds、Ntlm、None"では認証サーバー情報を生成する

                        intFunction = 1
                        ' intFunction, set to 1 just above, is the next free 1-based slot. Each
                        ' server entry added below advances it, and the padding loop then fills
                        ' slots intFunction to 20 with blank entries.
                        .AuthenticationServerInfoList = New v4.DataObjectV50.Device.UserAuth.Parameter.CAuthenticationServerInfoList
                        'AuthenticationServerInfoListには認証モードが'Server'の場合、Versa3の並びに、ServerType、ServerSettingの順番で情報を格納する必要がある
                        'サーバー以外の場合はそのモードのみ保持すれば良い
                        If (strAuthType = "Server") Then
                            ' A server type other than these three cases adds nothing and leaves
                            ' intFunction at 1, so the result is again 20 blank entries.
                            Select Case source.AuthMode.ServerSetting.ServerType
                                Case "ActiveDirectory"
                                    ' For Active Directory the default server is the source's
                                    ' default domain, while Nds and Ntlm use slot "1".
                                    .DefaultServer = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
                                    ' Slot 1 holds the entry built from the server setting itself,
                                    ' which that overload labels Index "1". The domain entries
                                    ' follow from slot 2.
                                    .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                    intFunction = 2
                                    '本来ならコンバート処理してからSourceに入れるべきだが、情報を入れる数は必ず最大 20である
                                    For intLoopCnt = 0 To (CInt(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1))
                                        ' Worked example: with 5 domains the loop adds 5 entries
                                        ' and intFunction goes from 2 to 7, so padding adds slots
                                        ' 7 to 20, giving 1+5+14 = 20 entries. With 25 domains
                                        ' only indexes 0 to 18 are taken, intFunction reaches 21,
                                        ' no padding runs, and the remaining domains are dropped.
                                        If intLoopCnt < 19 Then 'ADは最大で０～19の２０件
                                            ' The added entry keeps the domain's own source Index
                                            ' rather than the slot number held in intFunction.
                                            .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(intLoopCnt)))
                                            intFunction = intFunction + 1
                                        End If
                                    Next

                                Case "Nds"
                                    .DefaultServer = "1"
                                    ' Nds and Ntlm fill only slot 1, so padding supplies slots 2
                                    ' to 20, which is 19 blank entries.
                                    .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                    intFunction = 2
                                Case "Ntlm"
                                    .DefaultServer = "1"

                                    .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                    intFunction = 2
                            End Select
                        End If
                        ' Only the Active Directory path with 19 or more domains pushes
                        ' intFunction to 21 and skips this padding. Every other path ends with a
                        ' list of 20 entries.
                        If intFunction <= 20 Then '20は認証サーバー最大数
                            For intLoopCnt = intFunction To 20
                                Dim entry As New v4.DataObjectV50.Device.UserAuth.Parameter.CAuthenticationServerInfo
                                ' A blank entry gets only its slot number as Index. Every other
                                ' member keeps the value a new CAuthenticationServerInfo starts
                                ' with.
                                entry.Index = intLoopCnt.ToString
                                .AuthenticationServerInfoList.Add(entry)
                            Next intLoopCnt
                        End If
                    End With
                End With

                '==============================================================
                .TrackMode.TrackType = source.TrackMode.TrackType

                'パブリックユーザー設定に関連する項目を追加
                '==============================================================
                'CAuthUserSetting
                With .PublicUserSetting
                    .AuthNo = source.PublicUserSetting.AuthNo 'ユーザー数カウントに必要だが固定値の為コンバートせず
                    .UserType = source.PublicUserSetting.UserType   '入力は無く固定値「Public」が入っている
                    .Address = source.PublicUserSetting.Address
                    .UserName = source.PublicUserSetting.UserName
                    ' The password and its overwrite flag are copied unchanged, with no
                    ' conversion.
                    .OverWritePassword = source.PublicUserSetting.OverWritePassword
                    .Password = source.PublicUserSetting.Password
                    .TargetTrackType = source.PublicUserSetting.TargetTrackType
                    .TrackID = source.PublicUserSetting.TrackID
                    .TrackName = source.PublicUserSetting.TrackName
                    'CFunctionLimit
                    With .FunctionLimit
                        ' The Is* flags come from the source's Enable* values. The *2 strings
                        ' below are chosen from the source's IsEnable* properties together with
                        ' its colour and black-and-white IsPrint or IsSend properties.
                        .IsEnablePrint = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrint)
                        .IsEnableScan = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableScan)
                        .IsEnablePrintSend = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrintSend)
                        .IsEnableCopy = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableCopy)
                        .IsEnableFaxSend = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableFaxSend)
                        .IsEnableBox = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableBox)

                        '同時指定が可能              
                        If (source.PublicUserSetting.FunctionLimit.IsEnablePrint = True) Then
                            ' Print, print-send and copy use a three-way choice. Colour printing
                            ' gives "All"; otherwise black-and-white printing gives "BlackOnly".
                            ' If the function is on but neither kind of printing is, the *2 value
                            ' is not assigned and keeps whatever dest already held.
                            If source.PublicUserSetting.ColorPrint.IsPrint = True Then
                                .EnablePrint2 = "All"
                            ElseIf source.PublicUserSetting.BwPrint.IsPrint = True Then
                                .EnablePrint2 = "BlackOnly"
                            End If
                        Else
                            .EnablePrint2 = "Off"
                        End If

                        '同時指定が可能              
                        If (source.PublicUserSetting.FunctionLimit.IsEnablePrintSend = True) Then
                            If source.PublicUserSetting.ColorPrint.IsPrint = True Then
                                .EnablePrintSend2 = "All"
                            ElseIf source.PublicUserSetting.BwPrint.IsPrint = True Then
                                .EnablePrintSend2 = "BlackOnly"
                            End If
                        Else
                            .EnablePrintSend2 = "Off"
                        End If

                        '同時指定が可能              
                        If (source.PublicUserSetting.FunctionLimit.IsEnableScan = True) Then
                            ' Scan and fax depend only on ColorSend. With the function on,
                            ' anything other than colour sending gives "BlackOnly", so both of
                            ' these always receive one of the three values.
                            If source.PublicUserSetting.ColorSend.IsSend = True Then
                                .EnableScan2 = "All"
                            Else
                                .EnableScan2 = "BlackOnly"
                            End If
                        Else
                            .EnableScan2 = "Off"
                        End If

                        If (source.PublicUserSetting.FunctionLimit.IsEnableCopy = True) Then
                            ' Copy follows the print rule and tests the print flags, not the send
                            ' flags.
                            If source.PublicUserSetting.ColorPrint.IsPrint = True Then
                                .EnableCopy2 = "All"
                            ElseIf source.PublicUserSetting.BwPrint.IsPrint = True Then
                                .EnableCopy2 = "BlackOnly"
                            End If
                        Else
                            .EnableCopy2 = "Off"
                        End If

                        If (source.PublicUserSetting.FunctionLimit.IsEnableFaxSend = True) Then
                            If source.PublicUserSetting.ColorSend.IsSend = True Then
                                .EnableFaxSend2 = "All"
                            Else
                                .EnableFaxSend2 = "BlackOnly"
                            End If
                        Else
                            .EnableFaxSend2 = "Off"
                        End If

                    End With
                    'CTotalPrint
                    With .TotalPrint
                        ' Limits are copied as they stand, and only the LimitOn and Print flags go
                        ' through ChengeBoolean.
                        .Limit = source.PublicUserSetting.TotalPrint.Limit
                        .IsLimitOn = CCommon.ChengeBoolean(source.PublicUserSetting.TotalPrint.LimitOn)
                    End With
                    'Print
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
                    'Send
                    .ColorSend.IsSend = CCommon.ChengeBoolean(source.PublicUserSetting.ColorSend.Send)
                End With
            End With

            ' Returns the same object that dest now refers to, so callers may use either the
            ' return value or their ByRef variable.
            Return dest

        End Function

        ''' <summary>
        ''' Adサーバー情報コンバート処理を行う
        ''' </summary>
        ''' <param name="source">コンバート元オブジェクト</param>
        ''' <param name="dest">コンバート先オブジェクト</param>
        Public Shared Function ConvertList( _
                                  ByVal source As v3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, _
                                  ByRef dest As v4.DataObjectV50.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo _
                                  ) As v4.DataObjectV50.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

            ' As in ConvertItem, a Nothing dest is replaced by a new object that also flows back
            ' to the caller's variable. A non-null dest has these three fields overwritten.
            If dest Is Nothing Then 'nullの場合new
                dest = New v4.DataObjectV50.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            End If
            With dest
                ' Index, Entry and domain are copied without conversion, unlike the one-argument
                ' overload, which turns Entry into a boolean.
                .Index = source.Index                             '設定順
                .Entry = source.Entry                             'ドメイン設定
                .ActiveDirectoryDomain = source.ActiveDirectoryDomain
            End With
            Return dest
        End Function
        ''' <summary>
        ''' 認証サーバー情報コンバート処理を行う
        ''' </summary>
        ''' <param name="source">コンバート元オブジェクト</param>
        Public Shared Function ConvertList(ByVal source As v3.DataObjectV30.Device.UserAuth.Parameter.CServerSetting) As v4.DataObjectV50.Device.UserAuth.Parameter.CAuthenticationServerInfo
            ' Always returns a new entry. If ServerType matches none of the three cases, the entry
            ' comes back with no member set and SetEditFlag is not called. ConvertItem calls this
            ' only for those three types.
            Dim listinfo As New v4.DataObjectV50.Device.UserAuth.Parameter.CAuthenticationServerInfo

            With listinfo
                Select Case source.ServerType
                    Case "ActiveDirectory"
                        '本機はコンバート先に、サーバー情報が持てない（コンバートの情報量に違いがある）
                        '共通情報のためコンバート先の追加ステップは本機では不要。　ADログオン設定、AD管理者認証ユーザー設定に依存する
                        '情報を持っていると判断するために編集フラグは「Change」とする
                        .Index = "1"
                        ' IsEntryInfo is forced True here, while domain entries built by the other
                        ' one-argument overload take it from the source's Entry value.
                        .IsEntryInfo = True
                        .ServerName = source.ActiveDirectoryDomain
                        .ServerType = "ActiveDirectory"
                        .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
                        ' EditFlag is passed ByRef, so any change SetEditFlag makes is written
                        ' back to the entry.
                        SetEditFlag(.EditFlag)

                    Case "Nds"
                        '本機はコンバート先に、サーバー情報が持てない（コンバートの情報量に違いがある）
                        '共通情報のためコンバート先の追加ステップは本機では不要。　NDSユーザー認証設定に依存する
                        .Index = "1"
                        .IsEntryInfo = True
                        .ServerType = "Nds"
                        ' For Nds only the tree becomes the server name; the context is stored
                        ' only in NdsInfo.
                        .ServerName = source.NdsTree
                        .NdsInfo.NdsTree = source.NdsTree
                        .NdsInfo.NdsContext = source.NdsContext
                        SetEditFlag(.EditFlag)

                    Case "Ntlm"
                        '本機はコンバート先に、サーバー情報が持てない（コンバートの情報量に違いがある）
                        '共通情報のためコンバート先の追加ステップは本機では不要。　NTLMドメインユーザー認証設定に依存する
                        .Index = "1"
                        .IsEntryInfo = True
                        .ServerType = "Ntlm"
                        ' The NTLM domain fills both ServerName and NtlmInfo, in the same way as
                        ' the Active Directory case.
                        .ServerName = source.NtlmDomain
                        .NtlmInfo.NtlmDomain = source.NtlmDomain
                        SetEditFlag(.EditFlag)

                End Select
            End With

            Return listinfo
        End Function

        ''' <summary>
        ''' 認証サーバー情報、Adサーバー情報コンバート処理を行う
        ''' </summary>
        ''' <param name="source">コンバート元オブジェクト</param>
        Public Shared Function ConvertList(ByVal source As v3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As v4.DataObjectV50.Device.UserAuth.Parameter.CAuthenticationServerInfo
            ' Chosen instead of the two-argument overload when only a domain entry is passed. It
            ' builds an authentication server entry rather than a domain entry.
            Dim infoDtl As New v4.DataObjectV50.Device.UserAuth.Parameter.CAuthenticationServerInfo
            With infoDtl

                .Index = source.Index                             '設定順
                ' ChengeBoolean reads an empty Entry as False.
                .IsEntryInfo = CCommon.ChengeBoolean(source.Entry)                             'ドメイン設定
                ' ServerType is fixed because this source type only carries Active Directory
                ' domains. The domain name fills both ServerName and ActiveDirectoryInfo.
                .ServerType = "ActiveDirectory"
                .ServerName = source.ActiveDirectoryDomain             'ドメイン名
                .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain             'ドメイン名

            End With
            ' Runs after the With block and changes the flag only if the new entry's EditFlag is
            ' Deleted.
            SetEditFlag(infoDtl.EditFlag)

            Return infoDtl
        End Function


        ''' <summary>
        ''' 編集フラグをセット
        ''' </summary>
        ''' <param name="enmEditFlag">編集フラグ</param>
        ''' <remarks></remarks>
        Private Shared Sub SetEditFlag(ByRef enmEditFlag As v4.DataObjectV50.Device.Common.CEnumDefine.EEditFlag)
            ' Only Deleted is mapped, to Modified. Every other value is left as it is, so a second
            ' call never changes the result again.
            Select Case enmEditFlag
                Case v4.DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Deleted
                    enmEditFlag = v4.DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Modified
            End Select
        End Sub

    End Class

End Namespace
