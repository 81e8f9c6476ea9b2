' Converts a V30 user-authentication setting into its V511s form, field by field, with the
' ConvertList overloads doing the work for each list entry. ConvertItem copies the common,
' authentication, tracking and public-user groups and turns on/off values into booleans through
' CCommon.ChengeBoolean. It rebuilds two lists: a one-to-one copy of the Active Directory domain
' entries, and a table of exactly twenty authentication-server slots. That table starts with an
' entry built from the server setting when the authentication type is "Server". For Active
' Directory, up to nineteen domain entries follow, and the rest of the table is padded with empty
' numbered slots. The ConvertList overloads share no state and only return a new destination
' object or the one passed in.
Imports V30 = DRADEVIO.bt.psa.v3.DataObjectV30
Imports V511s = DRADEVIO.bt.psa.v4.DataObjectV511s
Imports DRADEVIO.bt.psa.v4.DataConvertV511s.UnityToUnity.V30toV511s.Common

Namespace V30toV511s.UserAuth

    Public Class CAuthSetting

#Region "[Public]メソッド"

        ''' -----------------------------------------------------------------------------
        ''' <summary>
        '''     変換処理を行う</summary>
        ''' <param name="source">CAuthSettingV30</param>
        ''' <param name="dest">CAuthSettingV511s</param>
        ''' <returns>CAuthSettingV511s</returns>
        ''' <remarks>
        '''   ・Note 
        '''     - 新規規約で確認
        ''' </remarks>
        ''' <history>
        ''' [1]    新規作成
        ''' </history>
        ''' -----------------------------------------------------------------------------
        Public Shared Function ConvertItem(ByVal source As V30.Device.UserAuth.CAuthSetting, _
                               ByRef dest As V511s.Device.UserAuth.CAuthSetting) As V511s.Device.UserAuth.CAuthSetting

            ' Loop counter shared by both loops over the domain list and by the padding loop; each
            ' For resets it, so no value carries from one loop to the next.
            Dim i As Integer = 0

            ' The caller's variable is filled in place and also returned; when it is Nothing, a
            ' new object is created and written back through ByRef, so callers can use either the
            ' argument or the return value.
            If (dest Is Nothing) Then
                dest = New V511s.Device.UserAuth.CAuthSetting()
            End If

            ' Copy of the source authentication type, tested later to decide whether the server
            ' table gets a real first entry.
            Dim authType As String = ""
            ' Next free slot number in the twenty-slot server table: 1 while nothing has been
            ' added, 2 after the server-setting entry, and one more for each domain entry
            ' appended; the padding loop starts numbering from it.
            Dim listtables As Integer
            Dim addServer As V511s.Device.UserAuth.Parameter.CAuthenticationServerInfo

            With dest
                .EditFlag = CCommon.GetEditFlag(source.EditFlag)     'Edit Flag

                'Common Mode
                With .CommonMode
                    .LimitAction = source.CommonMode.LimitAction
                    .IsNoAuthPrintOn = CCommon.ChengeBoolean(source.CommonMode.NoAuthPrintOn)
                    .IsNoAuthPullScanOn = CCommon.ChengeBoolean(source.CommonMode.NoAuthPullScanOn)
                End With

                'Auth Mode
                With .AuthMode
                    authType = source.AuthMode.AuthType
                    .AuthType = source.AuthMode.AuthType
                    .IsListOn = CCommon.ChengeBoolean(source.AuthMode.ListOn)
                    .AssignedAuthUser = source.AuthMode.AssignedAuthUser
                    .IsPublicUser = CCommon.ChengeBoolean(source.AuthMode.PublicUser)
                    .IsBoxAdmin = CCommon.ChengeBoolean(source.AuthMode.BoxAdmin)

                    'Server Setting
                    With .ServerSetting
                        'Function Limit
                        With .FunctionLimit
                            .IsEnablePrint = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrint)
                            .IsEnableScan = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableScan)
                            .IsEnableFaxSend = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend)
                            .IsEnableCopy = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableCopy)
                            .IsEnablePrintSend = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend)
                            .IsEnableBox = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableBox)
                        End With
                        ' The raw server fields are assigned directly here, while the server table
                        ' below also repackages some of them per server type.
                        .ServerType = source.AuthMode.ServerSetting.ServerType
                        .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
                        .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
                        .NdsTree = source.AuthMode.ServerSetting.NdsTree
                        .NdsContext = source.AuthMode.ServerSetting.NdsContext
                        .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword
                        .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain

                        'Active Directory Domain Info List
                        .ActiveDirectoryDomainInfoList = New V511s.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList()
                        ' The list was just replaced by a new one, so entries in a passed-in dest
                        ' are dropped; every source domain entry is copied with no limit on count,
                        ' and passing Nothing makes ConvertList create a separate object for each.
                        For i = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                            .ActiveDirectoryDomainInfoList.Add( _
                                ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(i), Nothing))
                        Next

                        'Authentication Server Info List
                        listtables = 1
                        ' Replaced like the domain list, so the table is always rebuilt from
                        ' scratch; listtables was set to 1 just above for the same reason.
                        .AuthenticationServerInfoList = New V511s.Device.UserAuth.Parameter.CAuthenticationServerInfoList()
                        ' Only the "Server" authentication type yields a real entry; any other
                        ' type, or a server type not matched below, leaves listtables at 1, and
                        ' the table ends up as twenty empty slots numbered 1 to 20.
                        Select Case authType
                            Case "Server"
                                Select Case source.AuthMode.ServerSetting.ServerType
                                    Case "ActiveDirectory"
                                        ' For Active Directory, the default server comes from the
                                        ' source's default domain value, while NDS and NTLM always
                                        ' point at slot "1".
                                        .DefaultServer = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
                                        ' Slot 1 is built from the server setting itself; that
                                        ' ConvertList overload gives it Index "1" and marks it as
                                        ' entered.
                                        .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                        listtables = 2
                                        For i = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                                            ' Caps the appended domain entries at nineteen so
                                            ' that, with slot 1, the table holds at most twenty;
                                            ' later domains stay in ActiveDirectoryDomainInfoList
                                            ' above but not in the table, and the loop runs on
                                            ' past the cap without adding anything.
                                            If (i < 19) Then
                                                .AuthenticationServerInfoList.Add( _
                                                    ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Item(i)))
                                                ' After n domains have been appended, listtables is
                                                ' 2 + n, so at most 21.
                                                listtables += 1
                                            End If
                                        Next
                                    Case "Nds"
                                        .DefaultServer = "1"
                                        .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                        listtables = 2
                                    Case "Ntlm"
                                        .DefaultServer = "1"
                                        .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                        listtables = 2
                                End Select
                        End Select
                        ' Pads the table up to twenty entries. Example: Active Directory with 3
                        ' domains gives slot 1 plus 3 domain entries and listtables = 5, so slots
                        ' 5 to 20 (16 blanks) are added for 20 in all; with 19 or more domains,
                        ' listtables is 21 and this block is skipped.
                        If (listtables <= 20) Then
                            For i = listtables To 20
                                addServer = New V511s.Device.UserAuth.Parameter.CAuthenticationServerInfo()
                                ' Each blank slot gets only an Index, as text from the running
                                ' count; every other field keeps the value of a newly constructed
                                ' CAuthenticationServerInfo.
                                addServer.Index = i.ToString()
                                .AuthenticationServerInfoList.Add(addServer)
                            Next
                        End If
                    End With
                End With

                'Track Mode
                With .TrackMode
                    .TrackType = source.TrackMode.TrackType
                End With

                'Public User Setting
                With .PublicUserSetting
                    ' Public-user fields, including the password text, are assigned directly; only
                    ' the on/off fields below go through ChengeBoolean, while the limit values are
                    ' assigned unchanged.
                    .AuthNo = source.PublicUserSetting.AuthNo
                    .UserType = source.PublicUserSetting.UserType
                    .Address = source.PublicUserSetting.Address
                    .UserName = source.PublicUserSetting.UserName
                    .OverWritePassword = source.PublicUserSetting.OverWritePassword
                    .Password = source.PublicUserSetting.Password
                    .TargetTrackType = source.PublicUserSetting.TargetTrackType
                    .TrackID = source.PublicUserSetting.TrackID
                    .TrackName = source.PublicUserSetting.TrackName

                    'Function Limit
                    With .FunctionLimit
                        .IsEnablePrint = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrint)
                        .IsEnableScan = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableScan)
                        .IsEnablePrintSend = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrintSend)
                        .IsEnableCopy = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableCopy)
                        .IsEnableFaxSend = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableFaxSend)
                        .IsEnableBox = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableBox)
                    End With
                    'Total Print
                    With .TotalPrint
                        .Limit = source.PublicUserSetting.TotalPrint.Limit
                        .IsLimitOn = CCommon.ChengeBoolean(source.PublicUserSetting.TotalPrint.LimitOn)
                    End With
                    'Bw Print
                    With .BwPrint
                        .IsLimitOn = CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.LimitOn)
                        .IsPrint = CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.Print)
                        .Limit = source.PublicUserSetting.BwPrint.Limit
                    End With
                    'Color Print
                    With .ColorPrint
                        .IsLimitOn = CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.LimitOn)
                        .IsPrint = CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.Print)
                        .Limit = source.PublicUserSetting.ColorPrint.Limit
                    End With
                    'Color Send
                    With .ColorSend
                        .IsSend = CCommon.ChengeBoolean(source.PublicUserSetting.ColorSend.Send)
                    End With
                End With

            End With

            ' This is the same object the ByRef parameter now refers to.
            Return dest

        End Function

        ''' -----------------------------------------------------------------------------
        ''' <summary>
        '''     変換処理を行う</summary>
        ''' <param name="source">CActiveDirectoryDomainInfo</param>
        ''' <param name="dest">CActiveDirectoryDomainInfo</param>
        ''' <returns>CActiveDirectoryDomainInfo</returns>
        ''' <remarks>
        '''   ・Note 
        '''     - 新規規約で確認
        ''' </remarks>
        ''' <history>
        ''' [1]    新規作成
        ''' </history>
        ''' -----------------------------------------------------------------------------
        Public Shared Function ConvertList(ByVal source As V30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, _
                               ByRef dest As V511s.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As V511s.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

            ' Same fill-or-create rule as ConvertItem: an existing destination is overwritten
            ' field by field, otherwise a new one is made and written back to the caller.
            If (dest Is Nothing) Then
                dest = New V511s.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo()
            End If

            ' Entry is assigned directly here, whereas the table-slot overload of ConvertList
            ' turns the same field into a boolean.
            With dest
                'Index
                .Index = source.Index
                'Entry
                .Entry = source.Entry
                'ActiveDirectoryDomain
                .ActiveDirectoryDomain = source.ActiveDirectoryDomain
            End With

            Return dest

        End Function

        ''' -----------------------------------------------------------------------------
        ''' <summary>
        '''     変換処理を行う</summary>
        ''' <param name="source">CServerSetting</param>
        ''' <returns>CAuthenticationServerInfo</returns>
        ''' <remarks>
        '''   ・Note 
        '''     - 新規規約で確認
        ''' </remarks>
        ''' <history>
        ''' [1]    新規作成
        ''' </history>
        ''' -----------------------------------------------------------------------------
        Public Shared Function ConvertList(ByVal source As V30.Device.UserAuth.Parameter.CServerSetting) As V511s.Device.UserAuth.Parameter.CAuthenticationServerInfo

            ' Always a new object, filled only for the three server types matched below.
            Dim dest As New V511s.Device.UserAuth.Parameter.CAuthenticationServerInfo()

            With dest
                ' Each matched type takes slot Index "1" and is marked entered, and its server
                ' name is the value that identifies it: the domain for Active Directory and NTLM,
                ' the tree for NDS. Any other ServerType returns an object with none of these
                ' fields set.
                Select Case source.ServerType
                    Case "ActiveDirectory"
                        'Index
                        .Index = "1"
                        'IsEntryInfo
                        .IsEntryInfo = True
                        'ServerName
                        .ServerName = source.ActiveDirectoryDomain
                        'ServerType
                        .ServerType = "ActiveDirectory"
                        'ActiveDirectoryDomain
                        .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
                        '編集フラグ
                        SetEditFlag(.EditFlag)

                    ' NDS keeps both tree and context in NdsInfo, but only the tree becomes the
                    ' server name.
                    Case "Nds"
                        'Index
                        .Index = "1"
                        'IsEntryInfo
                        .IsEntryInfo = True
                        'ServerType
                        .ServerType = "Nds"
                        'ServerName
                        .ServerName = source.NdsTree
                        'Tree
                        .NdsInfo.NdsTree = source.NdsTree
                        'Context
                        .NdsInfo.NdsContext = source.NdsContext
                        '編集フラグ
                        SetEditFlag(.EditFlag)
                    ' NTLM stores its domain both as the server name and in NtlmInfo, the same
                    ' pattern as Active Directory.
                    Case "Ntlm"
                        'Index
                        .Index = "1"
                        'IsEntryInfo
                        .IsEntryInfo = True
                        'ServerType
                        .ServerType = "Ntlm"
                        'ServerName
                        .ServerName = source.NtlmDomain
                        'Domain
                        .NtlmInfo.NtlmDomain = source.NtlmDomain
                        '編集フラグ
                        SetEditFlag(.EditFlag)
                End Select

            End With

            Return dest

        End Function

        ''' -----------------------------------------------------------------------------
        ''' <summary>
        '''     変換処理を行う</summary>
        ''' <param name="source">CActiveDirectoryDomainInfo</param>
        ''' <returns>CAuthenticationServerInfo</returns>
        ''' <remarks>
        '''   ・Note 
        '''     - 新規規約で確認
        ''' </remarks>
        ''' <history>
        ''' [1]    新規作成
        ''' </history>
        ''' -----------------------------------------------------------------------------
        Public Shared Function ConvertList(ByVal source As V30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As V511s.Device.UserAuth.Parameter.CAuthenticationServerInfo

            ' ConvertItem uses this overload for the domain slots that follow slot 1; the result
            ' is always typed as Active Directory, and IsEntryInfo follows the source's Entry
            ' value rather than being forced to True.
            Dim dest As New V511s.Device.UserAuth.Parameter.CAuthenticationServerInfo()

            ' Index is copied from the domain record rather than renumbered, so it does not follow
            ' the listtables count. Entry goes through ChengeBoolean, so empty text reads as False.
            With dest
                'Index
                .Index = source.Index
                'IsEntryInfo
                .IsEntryInfo = CCommon.ChengeBoolean(source.Entry)
                'ServerType
                .ServerType = "ActiveDirectory"
                'ServerName
                .ServerName = source.ActiveDirectoryDomain
                'ActiveDirectoryDomain
                .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
                '編集フラグ
                SetEditFlag(.EditFlag)
            End With

            Return dest

        End Function

        ''' -----------------------------------------------------------------------------
        ''' <summary>
        '''     編集フラグをセットする</summary>
        ''' <param name="enmEditFlag">編集フラグ</param>
        ''' <history>
        ''' [1]    新規作成
        ''' </history>
        ''' -----------------------------------------------------------------------------
        Private Shared Sub SetEditFlag(ByRef enmEditFlag As V511s.Device.Common.CEnumDefine.EEditFlag)

            Select Case enmEditFlag
                Case V511s.Device.Common.CEnumDefine.EEditFlag.Registered
                    enmEditFlag = V511s.Device.Common.CEnumDefine.EEditFlag.Registered
            End Select

        End Sub

#End Region

    End Class

End Namespace
