' Converts a V23 user-authentication settings object into the V30 layout. ConvertItem walks the
' V23 object group by group. It copies text and numbers unchanged and turns V23 text flags into
' V30 Booleans through CCommon.ChengeBoolean. It also builds two V30 lists: a one-for-one copy of
' the Active Directory domain entries, and an authentication server list filled from the
' ConvertList overloads and padded with empty entries. SetEditFlag runs on each server entry those
' overloads create, so an entry whose flag is Appended is marked Registered.
Imports DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Common
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter

Namespace V23toV30.UserAuth
''' <summary>
''' V23 のCAuthSettingをV30 のCAuthSettingへ変換します
''' </summary>
Public Class CAuthSetting


    ''' <summary>
    ''' 機器毎のCAuthSettingへコンバートする関数<br/>
    ''' </summary>
    ''' <param name="source">V23 のCAuthSettingレイアウト情報</param>
    ''' <param name="dest">V30 のCAuthSettingレイアウト情報</param>
    ''' <returns>V30 のCAuthSettingレイアウト情報</returns>
    Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CAuthSetting, ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CAuthSetting) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CAuthSetting

        ' dest is ByRef, so when the caller passes Nothing a new V30 object is created and written
        ' back to the caller's variable. An existing object is filled in place instead.
        If dest Is Nothing Then
            dest = New DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CAuthSetting()
        End If

        With dest
            ' The edit state is not copied directly; CCommon.GetEditFlag maps the V23 flag to the
            ' V30 enum.
            .EditFlag = CCommon.GetEditFlag(source.EditFlag)

            'CommonMode

            With .CommonMode
                ' LimitAction keeps its V23 text, while the two NoAuth flags become Booleans.
                .LimitAction = source.CommonMode.LimitAction
                .IsNoAuthPrintOn = CCommon.ChengeBoolean(source.CommonMode.NoAuthPrintOn)
                .IsNoAuthPullScanOn = CCommon.ChengeBoolean(source.CommonMode.NoAuthPullScanOn)
            End With

            'AuthMode

            With .AuthMode
                ' The V23 AuthType is held in a local because the server-list branch further down
                ' keys on the source value, inside nested With blocks where the plain names refer
                ' to the V30 side.
                Dim strConvBefore As String = Nothing
                strConvBefore = source.AuthMode.AuthType
                .AuthType = source.AuthMode.AuthType
                .IsListOn = CCommon.ChengeBoolean(source.AuthMode.ListOn)
                .AssignedAuthUser = source.AuthMode.AssignedAuthUser
                .IsPublicUser = CCommon.ChengeBoolean(source.AuthMode.PublicUser)
                .IsBoxAdmin = CCommon.ChengeBoolean(source.AuthMode.BoxAdmin)

                'ServerSetting

                With .ServerSetting
                    With .FunctionLimit
                        .IsEnablePrint = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrint)
                        .IsEnableScan = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableScan)
                        .IsEnableFaxSend = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend)
                        .IsEnableCopy = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableCopy)
                        .IsEnablePrintSend = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend)
                        .IsEnableBox = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableBox)
                    End With 'FunctionLimit

                    ' These flat server fields are copied unchanged, so V30 keeps them alongside
                    ' the server list built below.
                    .ServerType = source.AuthMode.ServerSetting.ServerType
                    .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
                    .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
                    .NdsTree = source.AuthMode.ServerSetting.NdsTree
                    .NdsContext = source.AuthMode.ServerSetting.NdsContext
                    .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword
                    .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
                    ' ActiveDirectoryDomainInfoList
                    .ActiveDirectoryDomainInfoList = New CActiveDirectoryDomainInfoList()
                    ' Each V23 domain entry becomes its own new V30 entry, because Nothing is
                    ' passed as the target. An empty source list yields an empty V30 list, but the
                    ' source list itself must not be Nothing.
                    For inti As Integer = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                        .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(inti), Nothing))
                    Next

                    'AuthenticationServerInfoList

                    Dim intServerNum As Integer = 1
                    ' The server list is always rebuilt from scratch. intServerNum holds the next
                    ' index to be filled, starting at 1 when no server entry is added.
                    .AuthenticationServerInfoList = New CAuthenticationServerInfoList()
                    ' Server entries come from the source only when the V23 AuthType is "Server".
                    ' Any other type leaves intServerNum at 1, so the list ends up as twenty empty
                    ' entries.
                    If strConvBefore = "Server" Then
                        ' A ServerType other than the four listed adds nothing and leaves
                        ' DefaultServer untouched.
                        Select Case source.AuthMode.ServerSetting.ServerType
                            Case "ActiveDirectory"
                                ' For Active Directory, DefaultServer takes the default domain
                                ' text rather than an index, unlike the other server types, which
                                ' use "1".
                                .DefaultServer = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
                                ' The first entry is built from the flat server settings and
                                ' always gets Index "1".
                                .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                intServerNum = 2
                                '１～20件目のADドメイン情報
                                For inti As Integer = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                                    ' Domain entries are capped at 19 so that, with the entry
                                    ' above, the list holds at most 20. For example, 25 domains
                                    ' add only entries 0 to 18, intServerNum reaches 21 and
                                    ' padding is skipped.
                                    If inti < 19 Then
                                        .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(inti)))
                                        intServerNum = intServerNum + 1
                                    End If
                                Next
                            Case "Nds"
                                ' "1" points at the single entry just added, which ConvertList
                                ' gives Index "1".
                                .DefaultServer = "1"
                                .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                intServerNum = 2
                            Case "Ntlm"
                                ' NTLM is handled like NDS: one entry from the flat settings and
                                ' DefaultServer "1".
                                .DefaultServer = "1"
                                .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                intServerNum = 2
                            Case "Ntlmv2"
                                .DefaultServer = "1"
                                .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                intServerNum = 2
                        End Select
                    End If

                    '残りを20件目までEmptyで埋める
                    If intServerNum <= 20 Then
                        ' Padding brings the list to 20 entries. For example, Active Directory
                        ' with 3 domains leaves intServerNum at 5, so 16 empty entries indexed "5"
                        ' to "20" are added. With no server branch, entries "1" to "20" are added.
                        For inti As Integer = intServerNum To 20
                            Dim objAuthenticationServerInfo As New CAuthenticationServerInfo()
                            ' Index is stored as text, so the loop counter is converted with
                            ' ToString.
                            objAuthenticationServerInfo.Index = inti.ToString()
                            .AuthenticationServerInfoList.Add(objAuthenticationServerInfo)
                        Next inti
                    End If

                End With 'ServerSetting

            End With 'AuthMode

            'TrackMode

            With .TrackMode
                ' TrackType is carried over as the same text value.
                .TrackType = source.TrackMode.TrackType
            End With 'TrackMode

            'PublicUserSetting

            With .PublicUserSetting
                ' The public-user identity and password fields are copied as-is. OverWritePassword
                ' keeps its V23 value and is not turned into a Boolean.
                .AuthNo = source.PublicUserSetting.AuthNo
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
                    ' The public user's function limits go through the same text-to-Boolean
                    ' conversion as the server-side limits above.
                    .IsEnablePrint = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrint)
                    .IsEnableScan = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableScan)
                    .IsEnablePrintSend = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrintSend)
                    .IsEnableCopy = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableCopy)
                    .IsEnableFaxSend = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableFaxSend)
                    .IsEnableBox = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableBox)
                End With 'FunctionLimit

                'TotalPrint

                With .TotalPrint
                    ' Limit keeps its V23 value while only the on/off switch is converted, and the
                    ' same pattern repeats for the black-and-white and color blocks.
                    .Limit = source.PublicUserSetting.TotalPrint.Limit
                    .IsLimitOn = CCommon.ChengeBoolean(source.PublicUserSetting.TotalPrint.LimitOn)
                End With 'TotalPrint

                'BwPrint

                With .BwPrint
                    .IsLimitOn = CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.LimitOn)
                    .IsPrint = CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.Print)
                    .Limit = source.PublicUserSetting.BwPrint.Limit
                End With

                'ColorPrint

                With .ColorPrint
                    .IsLimitOn = CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.LimitOn)
                    .IsPrint = CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.Print)
                    .Limit = source.PublicUserSetting.ColorPrint.Limit
                End With

                'ColorSend

                With .ColorSend
                    ' Only the send permission is carried over for color sending.
                    .IsSend = CCommon.ChengeBoolean(source.PublicUserSetting.ColorSend.Send)
                End With
            End With 'PublicUserSetting

        End With 'dest

        ' The returned reference is the same object that was placed in dest.
        Return dest

    End Function

    ''' <summary>
    ''' V23側のADドメイン情報をV30側のADドメイン情報に変換する関数
    ''' </summary>
    ''' <param name="objV23ActiveDirectoryDomainInfo">V23側のADドメイン情報</param>
    ''' <param name="objV30ActiveDirectoryDomainInfo">V30側のADドメイン情報</param>
    ''' <returns>V30側のADドメイン情報</returns>
    Public Shared Function ConvertList(ByVal objV23ActiveDirectoryDomainInfo As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, ByRef objV30ActiveDirectoryDomainInfo As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

        ' The same ByRef pattern as ConvertItem applies: a Nothing target is replaced with a new
        ' object visible to the caller, and an existing target is overwritten field by field.
        If objV30ActiveDirectoryDomainInfo Is Nothing Then
            objV30ActiveDirectoryDomainInfo = New DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo()
        End If

        With objV30ActiveDirectoryDomainInfo
            ' Entry stays as text in this domain-to-domain copy. The overload that builds a server
            ' entry converts it to a Boolean instead.
            .Index = objV23ActiveDirectoryDomainInfo.Index
            .Entry = objV23ActiveDirectoryDomainInfo.Entry
            .ActiveDirectoryDomain = objV23ActiveDirectoryDomainInfo.ActiveDirectoryDomain
        End With

        Return objV30ActiveDirectoryDomainInfo

    End Function


    ''' <summary>
    ''' サーバー種別により設定されたドメインをV30側の認証サーバー情報に格納する関数
    ''' </summary>
    ''' <param name="objV23ServerSetting">V23側のサーバー設定</param>
    ''' <returns>V30側の認証サーバー情報</returns>
    Public Shared Function ConvertList(ByVal objV23ServerSetting As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CServerSetting) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CAuthenticationServerInfo

        ' A fresh entry is created on every call. If ServerType matches none of the cases, it is
        ' returned with its constructor defaults and SetEditFlag is not applied.
        Dim objV30AuthenticationServerInfo = New DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CAuthenticationServerInfo()

        With objV30AuthenticationServerInfo
            Select Case objV23ServerSetting.ServerType
                Case "ActiveDirectory"
                    ' Every matched case sets Index "1" and IsEntryInfo True, because this entry
                    ' is always placed first in the server list by ConvertItem.
                    .Index = "1"
                    .IsEntryInfo = True
                    .ServerName = objV23ServerSetting.ActiveDirectoryDomain
                    .ServerType = "ActiveDirectory"
                    .ActiveDirectoryInfo.ActiveDirectoryDomain = objV23ServerSetting.ActiveDirectoryDomain
                    ' The edit flag is adjusted on the new entry's own default value, since
                    ' nothing from V23 is copied into it.
                    SetEditFlag(.EditFlag)
                Case "Nds"
                    .Index = "1"
                    .IsEntryInfo = True
                    .ServerType = "Nds"
                    ' For NDS the tree name doubles as the displayed server name, and the context
                    ' is kept only in NdsInfo.
                    .ServerName = objV23ServerSetting.NdsTree
                    .NdsInfo.NdsTree = objV23ServerSetting.NdsTree
                    .NdsInfo.NdsContext = objV23ServerSetting.NdsContext
                    SetEditFlag(.EditFlag)
                Case "Ntlm"
                    .Index = "1"
                    .IsEntryInfo = True
                    .ServerType = "Ntlm"
                    ' Ntlm and Ntlmv2 fill the same fields from NtlmDomain and differ only in the
                    ' ServerType text.
                    .ServerName = objV23ServerSetting.NtlmDomain
                    .NtlmInfo.NtlmDomain = objV23ServerSetting.NtlmDomain
                    SetEditFlag(.EditFlag)

                Case "Ntlmv2"
                    .Index = "1"
                    .IsEntryInfo = True
                    .ServerType = "Ntlmv2"
                    .ServerName = objV23ServerSetting.NtlmDomain
                    .NtlmInfo.NtlmDomain = objV23ServerSetting.NtlmDomain
                    SetEditFlag(.EditFlag)
            End Select
        End With
        Return objV30AuthenticationServerInfo
    End Function
    ''' <summary>
    ''' V23側のADドメイン情報をV30側の認証サーバー情報に変換する関数
    ''' </summary>
    ''' <param name="objV23ActiveDirectoryDomainInfo">V23側のADドメイン情報</param>
    ''' <returns>V30側の認証サーバー情報</returns>
    Public Shared Function ConvertList(ByVal objV23ActiveDirectoryDomainInfo As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CAuthenticationServerInfo

        Dim objV30AuthenticationServerInfo = New DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CAuthenticationServerInfo()

        With objV30AuthenticationServerInfo
            ' Index comes from the V23 domain entry, so these entries follow the V23 numbering
            ' rather than their position in the server list.
            .Index = objV23ActiveDirectoryDomainInfo.Index
            ' Entry goes through ChengeBoolean, like the other text flags, so empty text reads as
            ' False.
            .IsEntryInfo = CCommon.ChengeBoolean(objV23ActiveDirectoryDomainInfo.Entry)
            ' ServerType is fixed to "ActiveDirectory" because this overload is only fed domain
            ' entries.
            .ServerType = "ActiveDirectory"
            .ServerName = objV23ActiveDirectoryDomainInfo.ActiveDirectoryDomain
            .ActiveDirectoryInfo.ActiveDirectoryDomain = objV23ActiveDirectoryDomainInfo.ActiveDirectoryDomain
            ' As with the other server entries, an Appended flag on the new object is turned into
            ' Registered.
            SetEditFlag(.EditFlag)
        End With

        Return objV30AuthenticationServerInfo

    End Function
    ''' <summary>
    ''' EditFlagのセットを行う関数（AdditionをNoneにする）
    ''' </summary>
    ''' <param name="enmEditFlag">EditFlag</param>
    Private Shared Sub SetEditFlag(ByRef enmEditFlag As CEnumDefine.EEditFlag)
        ' Only Appended is changed; every other value passes through unchanged through the ByRef
        ' argument.
        Select Case enmEditFlag
            Case CEnumDefine.EEditFlag.Appended
                enmEditFlag = CEnumDefine.EEditFlag.Registered
        End Select
    End Sub
End Class
End Namespace
