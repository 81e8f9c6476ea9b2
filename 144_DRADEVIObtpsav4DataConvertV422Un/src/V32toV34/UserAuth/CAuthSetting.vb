' Converts a v3.2 user-authentication setting into a v3.4 one, filling a caller-supplied or newly
' created target. Most fields are copied straight across, while the v3.2 string flags go through
' ChengeBoolean to become the v3.4 Boolean properties. It also builds an authentication-server
' list of up to 20 entries. The first entry comes from the main server setting when the auth type
' is "Server". For ActiveDirectory, up to 19 domain entries follow, and blank entries fill the
' list up to index 20. Three ConvertList overloads build the list items, and SetEditFlag turns a
' Registered flag on each new server entry into Modified.
Option Strict On

Imports V32 = DRADEVIO.bt.psa.v3.DataObjectV32
Imports V34 = DRADEVIO.bt.psa.v4.DataObjectV34
Imports CUtility = DRADEVIO.bt.psa.v4.DataConvertV422.UnityToUnity.V32toV34.Common.CCommon

Namespace V32toV34.UserAuth
    ''' <summary>
    '''　認証設定クラスV34
    ''' </summary>
    ''' <remarks>[V41]</remarks>
    Public Class CAuthSetting

#Region "コンバート"


        ''' <summary>
        ''' CAuthSettingクラス（v32->v34）
        ''' </summary>
        ''' <param name="source">コンバート元データ（v32)</param>
        ''' <param name="dest">コンバート後データ（v34)</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        ''' <history>
        '''    2012/02/15 v3.4 [V41]
        '''    2012/08/21 v3.4.2 [Finechoice別Backup/Restore対応]
        ''' </history>
        Public Shared Function ConvertItem(ByVal source As V32.Device.UserAuth.CAuthSetting, ByRef dest As V34.Device.UserAuth.CAuthSetting) As V34.Device.UserAuth.CAuthSetting
            ' The same counter is reused by every loop below. Each For resets it, so none of them
            ' depends on the value another left behind.
            Dim i As Integer = 0

            ' dest is ByRef, so a target created here also reaches the caller; an existing target
            ' is updated in place.
            If dest Is Nothing = True Then

                dest = New V34.Device.UserAuth.CAuthSetting
            End If
            ' The auth type is kept in a local so that the server-list branch further down can
            ' test it after the nested With blocks.
            Dim strAuthMode As String
            ' Holds the first Index number that the padding loop will create. It starts at 1 for
            ' an empty list and rises as entries are added.
            Dim iActiveDirectoryDomainCount As Integer
            Dim objAuthenticationServerInfo As V34.Device.UserAuth.Parameter.CAuthenticationServerInfo
            With dest

                ' The edit flag goes through the enum mapping rather than a cast, so members are
                ' matched by name.
                .EditFlag = CUtility.GetEditFlag(source.EditFlag)


#Region "CCommonMode"
                ' 'V34に定義の無い共通項目に値を設定
                With .CommonMode
                    ' LimitAction is copied unchanged. The two NoAuth flags below are strings in
                    ' v3.2 and become Booleans, with an empty string giving False.
                    .LimitAction = source.CommonMode.LimitAction

                    'データ変換
                    .IsNoAuthPrintOn = CUtility.ChengeBoolean(source.CommonMode.NoAuthPrintOn)
                    .IsNoAuthPullScanOn = CUtility.ChengeBoolean(source.CommonMode.NoAuthPullScanOn)


                End With

#End Region

#Region " CAuthMode"

                With .AuthMode
                    'v34,v41共通項目
                    strAuthMode = source.AuthMode.AuthType
                    ' The same source value is stored both in the target and in strAuthMode; only
                    ' the local copy drives the server-list decision.
                    .AuthType = source.AuthMode.AuthType
                    'データ変換
                    .IsListOn = CUtility.ChengeBoolean(source.AuthMode.ListOn)

                    .AssignedAuthUser = source.AuthMode.AssignedAuthUser

                    'データ変換
                    .IsPublicUser = CUtility.ChengeBoolean(source.AuthMode.PublicUser)

                    'データ変換
                    .IsBoxAdmin = CUtility.ChengeBoolean(source.AuthMode.BoxAdmin)
                    'v34,v41共通項目
                    With .ServerSetting
                        'v34,v41共通項目
                        With .FunctionLimit
                            'データ変換
                            .IsEnablePrint = CUtility.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrint)

                            'データ変換
                            .IsEnableScan = CUtility.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableScan)

                            'データ変換
                            .IsEnableFaxSend = CUtility.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend)

                            'データ変換
                            .IsEnableCopy = CUtility.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableCopy)

                            'データ変換
                            .IsEnablePrintSend = CUtility.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend)

                            'データ変換
                            .IsEnableBox = CUtility.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableBox)


                            ' Unlike the other function limits, the ScanToUsb value is assigned
                            ' directly, without ChengeBoolean.
                            .IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb

                        End With 'FunctionLimit

                        'Function変換

                        .ServerType = source.AuthMode.ServerSetting.ServerType

                        'データ変換

                        .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain


                        'データ変換
                        .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain

                        'Nds情報
                        .NdsTree = source.AuthMode.ServerSetting.NdsTree
                        'Nds情報
                        .NdsContext = source.AuthMode.ServerSetting.NdsContext
                        ' // cwm v2.2アップグレード時追加
                        '// CAuthMode    ServerSettingを取り扱う場合に設定読込に使用
                        .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword

                        '2012/6 v3.4(2.4) [ManageCompatibility]
                        .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
                        ' A fresh list replaces whatever the target held, so converting into an
                        ' existing dest does not append to old entries. ConvertList is given
                        ' Nothing, so each source domain becomes a new v3.4 object.
                        .ActiveDirectoryDomainInfoList = New V34.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList
                        ' With an empty source list, Count - 1 is -1 and the loop body never runs.
                        For i = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                            .ActiveDirectoryDomainInfoList.Add(CAuthSetting.ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(i), Nothing))
                        Next

                        ' CAuthenticationServerInfoの設定（19個まで）
                        iActiveDirectoryDomainCount = 1

                        ' Also rebuilt from scratch. The code below fills it so that, in every
                        ' branch, the padding brings it to 20 entries in total.
                        .AuthenticationServerInfoList = New V34.Device.UserAuth.Parameter.CAuthenticationServerInfoList

                        ' For any auth type other than "Server", no server entry is added, the
                        ' counter stays 1, and the padding creates 20 blank entries numbered 1 to
                        ' 20.
                        If strAuthMode = "Server" Then
                            ' A ServerType outside these three cases adds nothing, so the list
                            ' ends up as 20 blank padded entries, the same as the non-server case.
                            Select Case source.AuthMode.ServerSetting.ServerType
                                Case "ActiveDirectory"

                                    ' コンバート初期データ部分を設定
                                    .DefaultServer = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
                                    ' The first entry is built from the main ServerSetting.
                                    ' ConvertList gives it Index "1" and marks it as an entry.
                                    .AuthenticationServerInfoList.Add(CAuthSetting.ConvertList(source.AuthMode.ServerSetting))
                                    ' Set to 2 because slot 1 is now used; each domain added below
                                    ' raises the counter by one.
                                    iActiveDirectoryDomainCount = 2

                                    ' Only the first 19 domains are added. For example, 3 domains
                                    ' leave the counter at 5, and padding then adds indices 5 to
                                    ' 20, for 1 + 3 + 16 = 20 entries. With 25 domains the counter
                                    ' reaches 21, no padding is added, and the other 6 domains are
                                    ' dropped from this list.
                                    For i = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                                        If i < 19 Then
                                            ' This overload keeps each domain's own Index string
                                            ' from the source. Padding, by contrast, numbers its
                                            ' entries from the counter.
                                            .AuthenticationServerInfoList.Add(CAuthSetting.ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(i)))
                                            iActiveDirectoryDomainCount += 1
                                        End If
                                    Next


                                Case "Nds"

                                    ' Nds and Ntlm have only the single server from ServerSetting,
                                    ' so the default points at the Index "1" that ConvertList
                                    ' gives that entry.
                                    .DefaultServer = "1"
                                    .AuthenticationServerInfoList.Add(CAuthSetting.ConvertList(source.AuthMode.ServerSetting))
                                    iActiveDirectoryDomainCount = 2

                                Case "Ntlm"

                                    .DefaultServer = "1"
                                    .AuthenticationServerInfoList.Add(CAuthSetting.ConvertList(source.AuthMode.ServerSetting))
                                    iActiveDirectoryDomainCount = 2
                            End Select
                        End If
                        'AuthInfo番号が２０個未満の場合残りを補完する
                        If iActiveDirectoryDomainCount <= 20 Then
                            For i = iActiveDirectoryDomainCount To 20
                                ' Each padding entry is a new default server-info object whose
                                ' only set field is its Index, as a string.
                                objAuthenticationServerInfo = New V34.Device.UserAuth.Parameter.CAuthenticationServerInfo()
                                objAuthenticationServerInfo.Index = i.ToString()
                                .AuthenticationServerInfoList.Add(objAuthenticationServerInfo)
                            Next
                        End If

                    End With 'entry ServerSetting

                End With

                'データ変換
                With .TrackMode
                    ' Only TrackType is carried over for the track mode.
                    .TrackType = source.TrackMode.TrackType
                End With

#End Region

#Region " CPublicUserSetting"
                '' CPublicUserSetting 
                With .PublicUserSetting
                    '        'v34,v41共通項目
                    .AuthNo = source.PublicUserSetting.AuthNo

                    '        'v34,v41共通項目
                    .UserType = source.PublicUserSetting.UserType
                    '        'v34,v41共通項目
                    .Address = source.PublicUserSetting.Address

                    '        'v34,v41共通項目
                    .UserName = source.PublicUserSetting.UserName

                    '        'v34,v41共通項目
                    .OverWritePassword = source.PublicUserSetting.OverWritePassword

                    '        'v34,v41共通項目
                    .Password = source.PublicUserSetting.Password
                    ' // cwm v2.1アップグレード時追加
                    '// CPublicUserSetting   OverWritePassword追加に伴う追加
                    '        'v34,v41共通項目
                    .TargetTrackType = source.PublicUserSetting.TargetTrackType

                    ' // cwm v2.2アップグレード時追加
                    '// CPublicUserSetting   Track情報の設定読込に使用
                    '        'v34,v41共通項目
                    .TrackID = source.PublicUserSetting.TrackID
                    '        'v34,v41共通項目
                    .TrackName = source.PublicUserSetting.TrackName


                    ' Same pattern as the server FunctionLimit: the string flags go through
                    ' ChengeBoolean, and ScanToUsb is copied as is.
                    With .FunctionLimit
                        'データ変換
                        .IsEnablePrint = CUtility.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrint)

                        'データ変換
                        .IsEnableScan = CUtility.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableScan)

                        'データ変換
                        .IsEnablePrintSend = CUtility.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrintSend)

                        'データ変換
                        .IsEnableCopy = CUtility.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableCopy)

                        'データ変換
                        .IsEnableFaxSend = CUtility.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableFaxSend)

                        'データ変換
                        .IsEnableBox = CUtility.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableBox)

                        .IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb

                    End With 'FunctionLimit

                    ' Limit values are copied unchanged, and only the LimitOn flags are converted
                    ' to Boolean. The same applies to the BwPrint and ColorPrint blocks below.
                    With .TotalPrint

                        'v34,v41共通項目
                        .Limit = source.PublicUserSetting.TotalPrint.Limit

                        'データ変換
                        .IsLimitOn = CUtility.ChengeBoolean(source.PublicUserSetting.TotalPrint.LimitOn)

                    End With

                    With .BwPrint


                        'データ変換
                        .IsLimitOn = CUtility.ChengeBoolean(source.PublicUserSetting.BwPrint.LimitOn)

                        'データ変換
                        .IsPrint = CUtility.ChengeBoolean(source.PublicUserSetting.BwPrint.Print)

                        'v34,v41共通項目
                        .Limit = source.PublicUserSetting.BwPrint.Limit
                    End With

                    With .ColorPrint


                        'データ変換
                        .IsLimitOn = CUtility.ChengeBoolean(source.PublicUserSetting.ColorPrint.LimitOn)

                        'データ変換
                        .IsPrint = CUtility.ChengeBoolean(source.PublicUserSetting.ColorPrint.Print)

                        'v34,v41共通項目
                        .Limit = source.PublicUserSetting.ColorPrint.Limit
                    End With


                    ' ColorSend carries only the Send flag, converted with ChengeBoolean.
                    With .ColorSend


                        'データ変換
                        .IsSend = CUtility.ChengeBoolean(source.PublicUserSetting.ColorSend.Send)

                    End With
                End With
#End Region 'FunctionLimit

            End With


            ' Returns the same instance that dest now refers to.
            Return dest
        End Function
#Region "Private Function"


        ''' <summary>
        ''' item convert AuthenticationServerInfo-->ActiveDirectoryDomainInfo
        ''' </summary>
        ''' <param name="objV32ActiveDirectoryDomainInfo">ico32 ActiveDirectoryDomainInfo entity</param>
        ''' <remarks></remarks>
        ''' <history>
        '''    2012/03/02 v3.4[V42]
        ''' </history> 
        Public Shared Function ConvertList(ByVal objV32ActiveDirectoryDomainInfo As V32.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, ByRef objV34ActiveDirectoryDomainInfo As V34.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As V34.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

            ' Same ByRef pattern as ConvertItem. The first loop over the domain list passes
            ' Nothing, so there a new object is always created.
            If objV34ActiveDirectoryDomainInfo Is Nothing Then
                objV34ActiveDirectoryDomainInfo = New V34.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            End If

            With objV34ActiveDirectoryDomainInfo
                ' Index and Entry are copied unchanged here; the authentication-server overload
                ' below converts Entry with ChengeBoolean instead.
                .Index = objV32ActiveDirectoryDomainInfo.Index
                .Entry = objV32ActiveDirectoryDomainInfo.Entry

                .ActiveDirectoryDomain = objV32ActiveDirectoryDomainInfo.ActiveDirectoryDomain
            End With

            Return objV34ActiveDirectoryDomainInfo
        End Function

        ''' <summary>
        ''' item convert V32 AuthServerList Instance(ServerSetting)-->V34 AuthServerInfo Instance
        ''' </summary>
        ''' <param name="objV30ServerSetting">ico32 CServerSetting entity</param>
        ''' <remarks></remarks>
        ''' <history>
        '''    2012/03/02 v3.4[V42]
        ''' </history> 
        Public Shared Function ConvertList(ByVal objV30ServerSetting As V32.Device.UserAuth.Parameter.CServerSetting) As V34.Device.UserAuth.Parameter.CAuthenticationServerInfo

            ' A ServerType other than the three cases below returns a new object with none of
            ' these fields set, not Nothing.
            Dim objV34AuthenticationServerInfo As New V34.Device.UserAuth.Parameter.CAuthenticationServerInfo
            With objV34AuthenticationServerInfo
                Select Case objV30ServerSetting.ServerType
                    Case "ActiveDirectory"
                        ' The main server always becomes Index "1" and is always marked as an
                        ' entry. The DefaultServer value "1" set for Nds and Ntlm relies on this.
                        .Index = "1"
                        .IsEntryInfo = True
                        .ServerName = objV30ServerSetting.ActiveDirectoryDomain
                        .ServerType = "ActiveDirectory"
                        .ActiveDirectoryInfo.ActiveDirectoryDomain = objV30ServerSetting.ActiveDirectoryDomain

                        ' EditFlag is a property passed ByRef. VB therefore passes a copy of its
                        ' value and writes the result back after the call, so a Registered flag on
                        ' the new object becomes Modified.
                        SetEditFlag(.EditFlag)

                    Case "Nds"
                        .Index = "1"
                        .IsEntryInfo = True
                        .ServerType = "Nds"
                        ' For Nds the tree name serves as the server name, and the context is
                        ' stored only in NdsInfo.
                        .ServerName = objV30ServerSetting.NdsTree
                        .NdsInfo.NdsTree = objV30ServerSetting.NdsTree
                        .NdsInfo.NdsContext = objV30ServerSetting.NdsContext

                        SetEditFlag(.EditFlag)

                    Case "Ntlm"
                        .Index = "1"
                        .IsEntryInfo = True
                        .ServerType = "Ntlm"
                        ' For Ntlm the domain name serves as both the server name and the NtlmInfo
                        ' domain.
                        .ServerName = objV30ServerSetting.NtlmDomain
                        .NtlmInfo.NtlmDomain = objV30ServerSetting.NtlmDomain

                        SetEditFlag(.EditFlag)

                End Select
            End With

            Return objV34AuthenticationServerInfo
        End Function

        ''' <summary>
        ''' item convert V32 AuthServerList Instance(ActiveDirectoryDomainInfo)-->V34 AuthServerInfo Instance
        ''' </summary>
        ''' <param name="objV30ActiveDirectoryDomainInfo">ico32 CActiveDirectoryDomainInfo entity</param>
        ''' <remarks></remarks>
        ''' <history>
        '''    2012/03/02 v3.4[V42]
        ''' </history> 
        Public Shared Function ConvertList(ByVal objV30ActiveDirectoryDomainInfo As V32.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As V34.Device.UserAuth.Parameter.CAuthenticationServerInfo

            ' Builds one ActiveDirectory server entry per v3.2 domain. The ConvertItem loop calls
            ' it for at most 19 domains.
            Dim objV34AuthenticationServerInfo As New V34.Device.UserAuth.Parameter.CAuthenticationServerInfo()
            With objV34AuthenticationServerInfo
                .Index = objV30ActiveDirectoryDomainInfo.Index
                ' ChengeBoolean reads an empty Entry as False.
                .IsEntryInfo = CUtility.ChengeBoolean(objV30ActiveDirectoryDomainInfo.Entry)
                ' ServerType is fixed here because the v3.2 domain entry has no server-type field
                ' of its own.
                .ServerType = "ActiveDirectory"
                .ServerName = objV30ActiveDirectoryDomainInfo.ActiveDirectoryDomain

                .ActiveDirectoryInfo.ActiveDirectoryDomain = objV30ActiveDirectoryDomainInfo.ActiveDirectoryDomain

                ' As in the other overload, a Registered flag on the new entry becomes Modified.
                SetEditFlag(.EditFlag)
            End With

            Return objV34AuthenticationServerInfo

        End Function

        ''' <summary>
        ''' Enumの置換(Set削除して1つ前に詰める)
        ''' </summary>
        ''' <param name="enmEditFlag">設定情報</param>
        ''' <remarks></remarks>
        ''' <history>
        '''    2012/03/02 v3.4[V42]
        ''' </history> 
        Private Shared Sub SetEditFlag(ByRef enmEditFlag As DataObjectV34.Device.Common.CEnumDefine.EEditFlag)
            ' Only Registered changes, to Modified. Every other flag value, including Appended and
            ' Deleted, is left as it was.
            Select Case enmEditFlag
                Case V34.Device.Common.CEnumDefine.EEditFlag.Registered
                    enmEditFlag = V34.Device.Common.CEnumDefine.EEditFlag.Modified
                Case Else
                    '処理なし
            End Select
        End Sub

#End Region
#End Region ''コンバート
    End Class
End Namespace
