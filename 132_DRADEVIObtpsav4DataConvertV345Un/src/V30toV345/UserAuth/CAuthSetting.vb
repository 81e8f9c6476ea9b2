' Converts a V30 user-authentication setting into the V345 layout. ConvertItem fills or creates
' the destination and maps the edit flag through CCommon. It turns each V30 string flag into a
' Boolean with ChengeBoolean and copies the Active Directory domain list with the two-argument
' ConvertList. It then builds a 20-slot authentication server list from the auth and server types
' with the two one-argument ConvertList overloads, padding the list with blank entries. Each
' server entry built from data passes its edit flag through SetEditFlag, which rewrites Appended
' as Registered.
Imports DRADEVIO.bt.psa.v3

Namespace V30toV345.UserAuth
    ''' <summary>
    ''' AuthSetting クラス(V30⇒V345)
    ''' </summary>
    Public Class CAuthSetting
        ''' <summary>
        ''' AuthSetting コンバート
        ''' </summary>
        ''' <param name="source">変換元データ格納オブジェクト</param>
        ''' <param name="dest">変換先データ格納オブジェクト（更新用）</param>
        ''' <history>
        ''' 2011/04/27 スキーマVerUP    Chage Start
        ''' </history>
        Public Shared Function ConvertItem( _
                                   ByVal source As DataObjectV30.Device.UserAuth.CAuthSetting, _
                                   ByRef dest As DataObjectV345.Device.UserAuth.CAuthSetting) _
                                   As DataObjectV345.Device.UserAuth.CAuthSetting

            '1.情報取得
            Dim j As Integer = 0
            ' Holds the next Index number to give a blank padding entry. It starts at 1 and moves
            ' past each server entry built from data, so padding continues the numbering up to 20.
            Dim authenticationServeInfoIndex As Integer

            ''文字列格納変数　の宣言
            Dim strServerType As String     'サーバタイプ

            ' When a dest is passed in, its child objects (CommonMode, AuthMode, ServerSetting,
            ' PublicUserSetting and their parts) are written into rather than replaced, so they
            ' must already exist. The V30 source children are read without null checks, so they
            ' must exist too.
            If dest Is Nothing Then
                'ない場合は新規規作成する
                dest = New DataObjectV345.Device.UserAuth.CAuthSetting
            End If

            With dest

                '2.AuthSetting―イベント情報設定
                'EditFlag 編集フラグ

                '---------------------------------------------------------------
                'EditFlag 編集フラグ変換
                '---------------------------------------------------------------
                .EditFlag = DataConvertV345.UnityToUnity.V30toV345.Common.CCommon.GetEditFlag(source.EditFlag)

                '---------------------------------------------------------------
                'CommonMode 共通設定情報設定
                '---------------------------------------------------------------
                With .CommonMode
                    ' LimitAction is copied unchanged, while the V30 no-auth flags are strings and
                    ' become V345 Booleans through ChengeBoolean.
                    .LimitAction = source.CommonMode.LimitAction

                    .IsNoAuthPrintOn = DataConvertV345.UnityToUnity.V30toV345.Common.CCommon.ChengeBoolean(source.CommonMode.NoAuthPrintOn)
                    .IsNoAuthPullScanOn = DataConvertV345.UnityToUnity.V30toV345.Common.CCommon.ChengeBoolean(source.CommonMode.NoAuthPullScanOn)
                End With

                '---------------------------------------------------------------
                'AuthMode 認証モード設定
                '---------------------------------------------------------------
                With .AuthMode
                    ' strServerType actually keeps the V30 AuthType, and it decides below whether
                    ' any server entries are built: only the value "Server" builds them.
                    strServerType = source.AuthMode.AuthType

                    .AuthType = source.AuthMode.AuthType

                    ' Each of these flags goes through ChengeBoolean, so an empty value becomes
                    ' False and text that is not Boolean or numeric throws.
                    .IsListOn = Common.CCommon.ChengeBoolean(source.AuthMode.ListOn)
                    .AssignedAuthUser = source.AuthMode.AssignedAuthUser
                    .IsPublicUser = Common.CCommon.ChengeBoolean(source.AuthMode.PublicUser)
                    .IsBoxAdmin = Common.CCommon.ChengeBoolean(source.AuthMode.BoxAdmin)

                    'ServerSetting
                    With .ServerSetting
                        'FunctionLimit
                        With .FunctionLimit
                            ' The server-side function limits are six string flags converted one
                            ' by one; a new limit in the V345 object stays at its default unless
                            ' it is added here.
                            .IsEnablePrint = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrint)
                            .IsEnableScan = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableScan)
                            .IsEnableFaxSend = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend)
                            .IsEnableCopy = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableCopy)
                            .IsEnablePrintSend = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend)
                            .IsEnableBox = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableBox)
                        End With

                        ' This copies the ServerType string unchanged, and the same value later
                        ' picks which kind of entry becomes server 1.
                        .ServerType = source.AuthMode.ServerSetting.ServerType

                        'ActiveDirectory
                        .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain

                        '2009/05/22 Design Change
                        .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain

                        'Nds
                        .NdsTree = source.AuthMode.ServerSetting.NdsTree
                        ' The NDS, NTLM and Active Directory fields are all copied whatever the
                        ' server type, so values for unused server types are carried over as well.
                        .NdsContext = source.AuthMode.ServerSetting.NdsContext

                        'Common
                        .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword

                        'ActiveDirectoryDomainInfo
                        .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
                        ' A new list replaces any list dest already held, so converting into the
                        ' same dest twice does not pile up domains. Every V30 domain is copied
                        ' with no count limit, unlike the server list below, which takes at most
                        ' 19 domains.
                        .ActiveDirectoryDomainInfoList = New DataObjectV345.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList()
                        For j = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                            ' Passing Nothing makes the two-argument ConvertList create a new V345
                            ' domain item for each V30 entry.
                            .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(j), Nothing))
                        Next

                        ' Starting at 1 means that when no server entry is built (auth type not
                        ' "Server", or an unknown server type), padding fills all 20 slots from
                        ' "1".
                        authenticationServeInfoIndex = 1

                        'AuthenticationServerInfoList
                        .AuthenticationServerInfoList = New DataObjectV345.Device.UserAuth.Parameter.CAuthenticationServerInfoList
                        '2009/05/22
                        If strServerType = "Server" Then   'Server Auth
                            ' Only "ActiveDirectory", "Nds" and "Ntlm" build entries. Any other
                            ' server type adds nothing here, leaves DefaultServer unchanged, and
                            ' the list ends up as 20 blank entries.
                            Select Case source.AuthMode.ServerSetting.ServerType
                                'ActiveDirectory
                                Case "ActiveDirectory"

                                    ' For Active Directory, DefaultServer holds the default domain
                                    ' name, whereas the Nds and Ntlm cases set it to the slot
                                    ' number "1".
                                    .DefaultServer = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain

                                    ' The main domain from the server setting becomes entry 1,
                                    ' with Index "1", through the CServerSetting overload.
                                    .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                    ' Set to 2 because slot 1 is now taken, then raised once more
                                    ' for each domain entry added below.
                                    authenticationServeInfoIndex = 2

                                    ' Only domains 0 to 18 are added, so with the main entry the
                                    ' list holds at most 20 data entries. For example, 25 domains
                                    ' add 19 entries, the counter reaches 21, and no padding
                                    ' follows. These entries keep their own V30 Index strings, and
                                    ' the counter only tracks how many slots they use.
                                    For j = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                                        If j < 19 Then
                                            .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(j)))
                                            authenticationServeInfoIndex += 1
                                        End If
                                    Next

                                    'Nds
                                Case "Nds"

                                    ' Nds and Ntlm build a single server entry, so the default
                                    ' server is slot "1" and padding then adds "2" to "20".
                                    .DefaultServer = "1"

                                    .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))

                                    authenticationServeInfoIndex = 2

                                    'NTLM
                                Case "Ntlm"

                                    .DefaultServer = "1"

                                    .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))

                                    authenticationServeInfoIndex = 2

                            End Select

                        End If

                        ' Pads the server list with empty entries whose Index runs from
                        ' authenticationServeInfoIndex to 20. Example: three AD domains leave the
                        ' index at 5, so 16 entries "5" to "20" are added, and non-Server auth
                        ' adds "1" to "20". Nothing is padded once the index has passed 20.
                        If (authenticationServeInfoIndex <= 20) Then
                            For i As Integer = authenticationServeInfoIndex To 20
                                Dim objV345AuthenticationServerInfo As New DataObjectV345.Device.UserAuth.Parameter.CAuthenticationServerInfo
                                ' A padding entry sets only Index and keeps every other field at
                                ' the defaults of a new V345 server entry.
                                objV345AuthenticationServerInfo.Index = i.ToString
                                .AuthenticationServerInfoList.Add(objV345AuthenticationServerInfo)
                            Next
                        End If
                    End With
                End With

                '---------------------------------------------------------------
                'TrackMode 追跡モード設定項目
                '---------------------------------------------------------------
                '2009/08/18 Track Change
                .TrackMode.TrackType = source.TrackMode.TrackType

                '---------------------------------------------------------------
                'PublicUserSetting 一般ユーザ設定
                '---------------------------------------------------------------
                With .PublicUserSetting
                    ' The account, password and tracking fields are copied unchanged. Only the
                    ' flag fields below go through ChengeBoolean.
                    .AuthNo = source.PublicUserSetting.AuthNo
                    '2009/05/21 Design Change
                    .UserType = source.PublicUserSetting.UserType
                    .Address = source.PublicUserSetting.Address
                    .UserName = source.PublicUserSetting.UserName
                    .OverWritePassword = source.PublicUserSetting.OverWritePassword
                    .Password = source.PublicUserSetting.Password
                    .TargetTrackType = source.PublicUserSetting.TargetTrackType
                    .TrackID = source.PublicUserSetting.TrackID
                    .TrackName = source.PublicUserSetting.TrackName

                    'FunctionLimit
                    With .FunctionLimit
                        .IsEnablePrint = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrint)
                        .IsEnableScan = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableScan)
                        '2009/05/21 Design Change
                        .IsEnablePrintSend = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrintSend)
                        .IsEnableCopy = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableCopy)
                        .IsEnableFaxSend = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableFaxSend)
                        .IsEnableBox = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableBox)
                    End With

                    'TotalPrint
                    With .TotalPrint
                        ' Limit values are copied unchanged, while their on/off switches are V30
                        ' strings converted to Booleans.
                        .Limit = source.PublicUserSetting.TotalPrint.Limit
                        .IsLimitOn = Common.CCommon.ChengeBoolean(source.PublicUserSetting.TotalPrint.LimitOn)
                    End With

                    'BwPrint
                    With .BwPrint
                        .IsLimitOn = Common.CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.LimitOn)
                        .IsPrint = Common.CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.Print)
                        .Limit = source.PublicUserSetting.BwPrint.Limit
                    End With

                    'ColorPrint
                    With .ColorPrint
                        .IsLimitOn = Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.LimitOn)
                        .IsPrint = Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.Print)
                        .Limit = source.PublicUserSetting.ColorPrint.Limit
                    End With

                    'ColorSend
                    '2009/05/21 Design Change
                    With .ColorSend
                        ' ColorSend carries only the Send flag in this conversion.
                        .IsSend = Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorSend.Send)
                    End With
                End With
            End With

            '----------------------------------------
            '5.情報返却
            '----------------------------------------
            Return dest
        End Function

        ''' <summary>
        ''' ActiveDirectoryDomainInfo（ドメイン一覧）リスト データコンバート
        ''' </summary>
        ''' <param name="objV30ActiveDirectoryDomainInfo">変換元データ</param>
        ''' <param name="objV34ActiveDirectoryDomainInfo">変換先データ</param>
        ''' <returns>変換後データ</returns>
        Public Shared Function ConvertList( _
                                    ByVal objV30ActiveDirectoryDomainInfo As DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, _
                                    ByRef objV34ActiveDirectoryDomainInfo As DataObjectV345.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) _
                                    As DataObjectV345.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

            '1.情報取得
            If objV34ActiveDirectoryDomainInfo Is Nothing Then
                'ない場合は新規規作成する
                objV34ActiveDirectoryDomainInfo = New DataObjectV345.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            End If

            ' Copies Index and Entry into the V345 domain list as they are, unlike the server
            ' entries built from the domain list, which convert Entry with ChengeBoolean.
            With objV34ActiveDirectoryDomainInfo

                '2.ActiveDirectoryDomainInfo（ドメイン一覧）リスト―情報設定
                .Index = objV30ActiveDirectoryDomainInfo.Index
                ' Entry stays a string here, whereas the server entry built from the same domain
                ' holds it as the Boolean IsEntryInfo.
                .Entry = objV30ActiveDirectoryDomainInfo.Entry
                .ActiveDirectoryDomain = objV30ActiveDirectoryDomainInfo.ActiveDirectoryDomain
            End With

            ' The filled instance is both returned and left in the ByRef argument. ConvertItem
            ' passes Nothing, so each call gives a new item.
            Return objV34ActiveDirectoryDomainInfo
        End Function

        ''' <summary>
        ''' AuthenticationServerInfo（認証サーバー一覧）リスト データコンバート
        ''' </summary>
        ''' <param name="objV30ServerSetting">変換元データ</param>
        ''' <returns>変換後データ</returns>
        Public Shared Function ConvertList( _
                                    ByVal objV30ServerSetting As DataObjectV30.Device.UserAuth.Parameter.CServerSetting) _
                                    As DataObjectV345.Device.UserAuth.Parameter.CAuthenticationServerInfo

            '1.情報取得
            Dim objV34AuthenticationServerInfo As New DataObjectV345.Device.UserAuth.Parameter.CAuthenticationServerInfo

            ' Only ConvertItem calls this overload, to build the first server slot, so Index is
            ' always "1". A ServerType other than these three cases returns a blank entry with
            ' default fields.
            With objV34AuthenticationServerInfo

                '2.AuthenticationServerInfo（認証サーバー一覧）リスト―情報設定
                Select Case objV30ServerSetting.ServerType
                    'ActiveDirectory
                    Case "ActiveDirectory"
                        .Index = "1"
                        .IsEntryInfo = True
                        .ServerName = objV30ServerSetting.ActiveDirectoryDomain
                        .ServerType = "ActiveDirectory"
                        ' The Active Directory domain fills both the display ServerName and the
                        ' type-specific info, just as the NDS tree and NTLM domain do in the other
                        ' cases.
                        .ActiveDirectoryInfo.ActiveDirectoryDomain = objV30ServerSetting.ActiveDirectoryDomain

                        'OperatorをEditFlag(設定して上げる　制約あり　Operator の追加はないためAdd⇒None)
                        Call SetEditFlag(.EditFlag)
                        'EDS
                    Case "Nds"
                        .Index = "1"
                        .IsEntryInfo = True
                        .ServerType = "Nds"
                        .ServerName = objV30ServerSetting.NdsTree

                        .NdsInfo.NdsTree = objV30ServerSetting.NdsTree
                        .NdsInfo.NdsContext = objV30ServerSetting.NdsContext

                        'OperatorをEditFlag(設定して上げる　制約あり　Operator の追加はないためAdd⇒None)
                        Call SetEditFlag(.EditFlag)
                    Case "Ntlm"
                        .Index = "1"
                        .IsEntryInfo = True
                        .ServerType = "Ntlm"
                        .ServerName = objV30ServerSetting.NtlmDomain

                        .NtlmInfo.NtlmDomain = objV30ServerSetting.NtlmDomain

                        'OperatorをEditFlag(設定して上げる　制約あり　Operator の追加はないためAdd⇒None)
                        Call SetEditFlag(.EditFlag)
                End Select
            End With

            Return objV34AuthenticationServerInfo
        End Function

        ''' <summary>
        ''' AuthenticationServerInfo（認証サーバー一覧）リスト データコンバート
        ''' </summary>
        ''' <param name="objV30ActiveDirectoryDomainInfo">変換元データ</param>
        ''' <returns>変換後データ</returns>
        Public Shared Function ConvertList( _
                                    ByVal objV30ActiveDirectoryDomainInfo As DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) _
                                    As DataObjectV345.Device.UserAuth.Parameter.CAuthenticationServerInfo

            '1.情報取得
            Dim objV34AuthenticationServerInfo As New DataObjectV345.Device.UserAuth.Parameter.CAuthenticationServerInfo

            ' Each entry built by this overload stands for one extra Active Directory domain after
            ' slot 1. Its Index is the V30 domain's own Index string, not a number worked out
            ' here.
            With objV34AuthenticationServerInfo

                '2.AuthenticationServerInfo（認証サーバー一覧）リスト―情報設定
                .Index = objV30ActiveDirectoryDomainInfo.Index
                ' ChengeBoolean reads an empty Entry as False.
                .IsEntryInfo = DataConvertV345.UnityToUnity.V30toV345.Common.CCommon.ChengeBoolean(objV30ActiveDirectoryDomainInfo.Entry)

                ' ServerType is fixed because ConvertItem only calls this overload in its Active
                ' Directory branch.
                .ServerType = "ActiveDirectory"
                .ServerName = objV30ActiveDirectoryDomainInfo.ActiveDirectoryDomain
                .ActiveDirectoryInfo.ActiveDirectoryDomain = objV30ActiveDirectoryDomainInfo.ActiveDirectoryDomain

                'OperatorをEditFlag(設定して上げる　制約あり　Operator の追加はないためAdd⇒None)
                Call SetEditFlag(.EditFlag)
            End With

            Return objV34AuthenticationServerInfo
        End Function

        ''' <summary>
        ''' The three server-entry builders pass the EditFlag property ByRef, so VB copies the
        ''' property in and then writes the result back through its setter. Appended becomes
        ''' Registered, and every other value stays as it is.
        ''' </summary>
        Private Shared Sub SetEditFlag(ByRef enmEditFlag As DataObjectV345.Device.Common.CEnumDefine.EEditFlag)
            Select Case enmEditFlag
                Case DataObjectV345.Device.Common.CEnumDefine.EEditFlag.Appended
                    enmEditFlag = DataObjectV345.Device.Common.CEnumDefine.EEditFlag.Registered
            End Select
        End Sub
    End Class
End Namespace
