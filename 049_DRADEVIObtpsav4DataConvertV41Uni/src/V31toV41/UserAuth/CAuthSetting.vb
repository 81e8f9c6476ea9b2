' Converts a v3.1 user-authentication setting into the v4.1 form. ConvertItem walks the v3 setting
' section by section: it copies text fields as they are, turns string flags into Booleans through
' CCommon.ChengeBoolean, and maps the edit flag through CCommon.GetEditFlag. The three ConvertList
' overloads convert single server entries. One copies Active Directory domain entries into their
' own list. The other two build entries of the v4 authentication server list, which ConvertItem
' always fills to twenty slots. Both server-list builders pass each new entry's edit flag to
' SetEditFlag.
Imports System

Imports v3DataObjectV31=DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth
Imports v4DataObjectV41=DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V31toV41.Common

Namespace V31toV41.UserAuth
    ''' <summary>
    ''' CAuthSettingクラスのコンバートメソッドを提供するクラス
    ''' </summary>
    Public Class CAuthSetting
        ''' <summary>
        ''' dest is ByRef and is filled in place; when it is Nothing, a new object is created and
        ''' handed back to the caller as well. Every nested object read from source (CommonMode,
        ''' AuthMode, ServerSetting, FunctionLimit, TrackMode, PublicUserSetting and their parts)
        ''' and every nested object written on dest is used without a check, so all of them must be
        ''' non-null.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As v3DataObjectV31.CAuthSetting, ByRef dest As v4DataObjectV41.CAuthSetting) As v4DataObjectV41.CAuthSetting
            Dim iLoop As Integer = Nothing
            '設定内容を格納するため、オブジェクトを生成
            If dest Is Nothing Then
                dest = New v4DataObjectV41.CAuthSetting
            End If

            ' Index holds the next free slot number of the twenty-entry authentication server
            ' list. It starts at 1, and the padding loop later uses it as the first slot number to
            ' generate.
            Dim Index As Integer
            ' The v3 authentication type is kept in a local so that, inside the nested With blocks
            ' further down, it can decide whether any server entries are carried over.
            Dim v3AuthType As String


            '******************************************************
            'v3.1→v4への設定
            '⇒AuthSetting
            '******************************************************
            With dest
                ' A v3 edit flag with no v4 counterpart yields the v4 enum's default value, as in
                ' GetEditFlag.
                .EditFlag = CCommon.GetEditFlag(source.EditFlag)
                '   ⇒AuthSetting⇒CommonMode
                With .CommonMode
                    '⇒AuthSetting⇒CommonMode⇒LimitAction
                    .LimitAction = source.CommonMode.LimitAction
                    '⇒AuthSetting⇒CommonMode⇒NoAuthPrintOn
                    .IsNoAuthPrintOn = CCommon.ChengeBoolean(source.CommonMode.NoAuthPrintOn)
                    '⇒AuthSetting⇒CommonMode⇒NoAuthPullScanOn
                    .IsNoAuthPullScanOn = CCommon.ChengeBoolean(source.CommonMode.NoAuthPullScanOn)
                End With


                '   ⇒AuthSetting⇒AuthMode
                With .AuthMode
                    '⇒AuthSetting⇒AuthMode⇒AuthType
                    v3AuthType = source.AuthMode.AuthType
                    ' AuthType is copied verbatim, so v4 receives the same text, for example
                    ' "Server".
                    .AuthType = source.AuthMode.AuthType
                    '⇒AuthSetting⇒AuthMode⇒ListOn
                    .IsListOn = CCommon.ChengeBoolean(source.AuthMode.ListOn)
                    '⇒AuthSetting⇒AuthMode⇒AssignedAuthUser
                    .AssignedAuthUser = source.AuthMode.AssignedAuthUser
                    '⇒AuthSetting⇒AuthMode⇒PublicUser
                    .IsPublicUser = CCommon.ChengeBoolean(source.AuthMode.PublicUser)
                    '⇒AuthSetting⇒AuthMode⇒BoxAdmin
                    .IsBoxAdmin = CCommon.ChengeBoolean(source.AuthMode.BoxAdmin)

                    ' ⇒AuthSetting⇒AuthMode⇒ServerSetting
                    With .ServerSetting
                        ' ⇒AuthSetting⇒AuthMode⇒ServerSetting⇒FunctionLimit
                        With .FunctionLimit
                            ' ⇒AuthSetting⇒AuthMode⇒ServerSetting⇒FunctionLimit⇒EnablePrint
                            .IsEnablePrint = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrint)
                            ' ⇒AuthSetting⇒AuthMode⇒ServerSetting⇒FunctionLimit⇒EnableScan
                            .IsEnableScan = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableScan)
                            ' ⇒AuthSetting⇒AuthMode⇒ServerSetting⇒FunctionLimit⇒EnableFaxSend
                            .IsEnableFaxSend = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend)
                            ' ⇒AuthSetting⇒AuthMode⇒ServerSetting⇒FunctionLimit⇒EnableCopy
                            .IsEnableCopy = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableCopy)
                            ' ⇒AuthSetting⇒AuthMode⇒ServerSetting⇒FunctionLimit⇒EnablePrintSend
                            .IsEnablePrintSend = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend)
                            ' ⇒AuthSetting⇒AuthMode⇒ServerSetting⇒FunctionLimit⇒EnableBox
                            .IsEnableBox = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableBox)
                        End With

                        ' ⇒AuthSetting⇒AuthMode⇒ServerSetting⇒ServerType
                        .ServerType = source.AuthMode.ServerSetting.ServerType
                        ' ⇒AuthSetting⇒AuthMode⇒ServerSetting⇒ActiveDirectoryDomain
                        .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
                        ' ⇒AuthSetting⇒AuthMode⇒ServerSetting⇒NtlmDomain
                        .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
                        ' ⇒AuthSetting⇒AuthMode⇒ServerSetting⇒NdsTree
                        .NdsTree = source.AuthMode.ServerSetting.NdsTree
                        ' ⇒AuthSetting⇒AuthMode⇒ServerSetting⇒NdsContext
                        .NdsContext = source.AuthMode.ServerSetting.NdsContext
                        ' ⇒AuthSetting⇒AuthMode⇒ServerSetting⇒AuthenticationWithPassword
                        .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword
                        ' ⇒AuthSetting⇒AuthMode⇒ServerSetting⇒DefaultActiveDirectoryDomain
                        .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
                        ' ⇒AuthSetting⇒AuthMode⇒ServerSetting⇒ActiveDirectoryDomainInfoList
                        .ActiveDirectoryDomainInfoList = New v4DataObjectV41.Parameter.CActiveDirectoryDomainInfoList
                        ' The domain list is rebuilt from scratch, so any entries dest held before
                        ' are dropped. An empty source list gives an empty list, because 0 To -1
                        ' runs no iterations. Each entry goes through the two-argument ConvertList
                        ' with Nothing, so each one becomes a new v4 object with its Index, Entry
                        ' and domain copied.
                        For iLoop = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                            .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(iLoop), Nothing))
                        Next

                        ' AuthenticationServer情報を設定する
                        ' カウンタ設定
                        Index = 1
                        ' The server list is always recreated, and the steps below give it exactly
                        ' twenty entries on every path. Active Directory adds one primary entry
                        ' and up to nineteen domain entries. NDS or NTLM add one primary entry.
                        ' Any other case adds none. Empty numbered entries fill the remaining
                        ' slots.
                        .AuthenticationServerInfoList = New v4DataObjectV41.Parameter.CAuthenticationServerInfoList

                        ' Only the text "Server" triggers carrying servers over. Any other
                        ' authentication type leaves DefaultServer unassigned and the list padded
                        ' with twenty empty entries.
                        If v3AuthType = "Server" Then
                            ' v3の認証タイプが「サーバ認証」の場合

                            Select Case source.AuthMode.ServerSetting.ServerType

                                ' For Active Directory, the default server is the default domain
                                ' name. The NDS and NTLM branches set it to "1", the Index that
                                ' the CServerSetting ConvertList overload gives the primary entry.
                                Case "ActiveDirectory"
                                    ' Active Directory設定
                                    ' デフォルトサーバ設定
                                    .DefaultServer = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain

                                    ' フィールドに設定
                                    .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                    ' Set to 2 because slot 1 is now taken by the primary entry
                                    ' built from ServerSetting.
                                    Index = 2
                                    For iLoop = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                                        ' iLoop stays below 19 here, so at most nineteen domain
                                        ' entries join the primary entry to fill all twenty slots.
                                        ' Each added entry keeps the Index text of its v3 domain
                                        ' entry; the counter only tracks how many slots are used.
                                        ' For example, three domains leave Index at 5, and padding
                                        ' starts at slot "5".
                                        If iLoop < 19 Then
                                            '20件超えた場合は追加によるデータは保持しない
                                            .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(iLoop)))
                                            Index = Index + 1
                                        End If
                                    Next
                                Case "Nds"
                                    ' NDS設定
                                    ' デフォルトサーバ設定
                                    .DefaultServer = "1"
                                    ' フィールドに設定
                                    .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                    Index = 2
                                Case "Ntlm"
                                    ' NTLM設定
                                    ' デフォルトサーバ設定
                                    .DefaultServer = "1"
                                    ' フィールドに設定
                                    .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                    Index = 2
                                ' Unknown server types add no entry, so Index stays 1 and all
                                ' twenty slots are padded.
                                Case Else
                                    ' その他は設定しない

                            End Select
                        End If

                        ' 設定されていない分を追加する
                        If Index <= 20 Then
                            Dim objAuthInfo As v4DataObjectV41.Parameter.CAuthenticationServerInfo
                            ' Each padding entry is a new, empty object whose Index text is its
                            ' slot number. For example, after an NDS entry, slots "2" through "20"
                            ' are added.
                            For iLoop = Index To 20
                                objAuthInfo = New v4DataObjectV41.Parameter.CAuthenticationServerInfo
                                objAuthInfo.Index = iLoop.ToString()
                                .AuthenticationServerInfoList.Add(objAuthInfo)
                            Next
                        End If
                    End With

                End With
               
                '   ⇒AuthSetting⇒TrackMode
                With .TrackMode
                    '⇒AuthSetting⇒TrackMode⇒TrackType
                    .TrackType = source.TrackMode.TrackType
                End With

                '   ⇒AuthSetting⇒PublicUserSetting
                With .PublicUserSetting
                    '⇒AuthSetting⇒PublicUserSetting⇒AuthNo
                    .AuthNo = source.PublicUserSetting.AuthNo
                    '⇒AuthSetting⇒PublicUserSetting⇒UserType
                    .UserType = source.PublicUserSetting.UserType
                    '⇒AuthSetting⇒PublicUserSetting⇒Address
                    .Address = source.PublicUserSetting.Address
                    '⇒AuthSetting⇒PublicUserSetting⇒UserName
                    .UserName = source.PublicUserSetting.UserName
                    '⇒AuthSetting⇒PublicUserSetting⇒OverWritePassword
                    .OverWritePassword = source.PublicUserSetting.OverWritePassword
                    '⇒AuthSetting⇒PublicUserSetting⇒Password
                    .Password = source.PublicUserSetting.Password
                    '⇒AuthSetting⇒PublicUserSetting⇒TargetTrackType
                    .TargetTrackType = source.PublicUserSetting.TargetTrackType
                    '⇒AuthSetting⇒PublicUserSetting⇒TrackID
                    .TrackID = source.PublicUserSetting.TrackID
                    '⇒AuthSetting⇒PublicUserSetting⇒TrackName
                    .TrackName = source.PublicUserSetting.TrackName

                    '       ⇒AuthSetting⇒PublicUserSetting⇒FunctionLimit
                    With .FunctionLimit
                        '⇒AuthSetting⇒PublicUserSetting⇒FunctionLimit⇒EnablePrint
                        .IsEnablePrint = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrint)
                        '⇒AuthSetting⇒PublicUserSetting⇒FunctionLimit⇒EnableScan
                        .IsEnableScan = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableScan)
                        '⇒AuthSetting⇒PublicUserSetting⇒FunctionLimit⇒EnablePrintSend
                        .IsEnablePrintSend = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrintSend)
                        '⇒AuthSetting⇒PublicUserSetting⇒FunctionLimit⇒EnableCopy
                        .IsEnableCopy = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableCopy)
                        '⇒AuthSetting⇒PublicUserSetting⇒FunctionLimit⇒EnableFaxSend
                        .IsEnableFaxSend = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableFaxSend)
                        '⇒AuthSetting⇒PublicUserSetting⇒FunctionLimit⇒EnableBox
                        .IsEnableBox = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableBox)
                    End With


                    '       ⇒AuthSetting⇒PublicUserSetting⇒TotalPrint
                    With .TotalPrint
                        ' Limit values are copied as text, while only the on/off flags go through
                        ' ChengeBoolean, so an empty LimitOn gives False.
                        .Limit = source.PublicUserSetting.TotalPrint.Limit
                        .IsLimitOn = CCommon.ChengeBoolean(source.PublicUserSetting.TotalPrint.LimitOn)
                    End With


                    '       ⇒AuthSetting⇒PublicUserSetting⇒BwPrint
                    With .BwPrint
                        .IsLimitOn = CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.LimitOn)
                        .IsPrint = CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.Print)
                        .Limit = source.PublicUserSetting.BwPrint.Limit
                    End With


                    '       ⇒AuthSetting⇒PublicUserSetting⇒ColorPrint
                    With .ColorPrint
                        .IsLimitOn = CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.LimitOn)
                        .IsPrint = CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.Print)
                        .Limit = source.PublicUserSetting.ColorPrint.Limit
                    End With


                    '       ⇒AuthSetting⇒PublicUserSetting⇒ColorSend
                    With .ColorSend
                        ' Only the Send flag is carried over for colour sending; empty or missing
                        ' text becomes False.
                        .IsSend = CCommon.ChengeBoolean(source.PublicUserSetting.ColorSend.Send)
                    End With
                End With
            End With


            ' Returns the same object that dest now refers to, so callers can use either the
            ' return value or their ByRef variable.
            Return dest
        End Function

        ''' <summary>
        ''' リスト変換(3.1→4)
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <param name="dest">変換先</param>
        ''' <returns>変換後</returns>
        Public Shared Function ConvertList( _
                ByVal source As v3DataObjectV31.Parameter.CActiveDirectoryDomainInfo, _
                ByRef dest As v4DataObjectV41.Parameter.CActiveDirectoryDomainInfo) _
                As v4DataObjectV41.Parameter.CActiveDirectoryDomainInfo

            ' Passing Nothing creates a new entry; a supplied dest is overwritten in place and
            ' returned.
            If dest Is Nothing Then
                dest = New v4DataObjectV41.Parameter.CActiveDirectoryDomainInfo
            End If

            With dest
                ' Index and Entry stay as text here. The server-list overload for the same v3 type
                ' instead turns Entry into a Boolean.
                .Index = source.Index
                .Entry = source.Entry
                .ActiveDirectoryDomain = source.ActiveDirectoryDomain
            End With
            Return dest

        End Function

        ''' <summary>
        ''' Builds the primary authentication server entry from the v3 server setting. For each of
        ''' the three handled types, it takes Index "1" and is marked as an entry. Any other
        ''' ServerType leaves a new, empty object, but ConvertItem calls this only for those three
        ''' types.
        ''' </summary>
        Public Shared Function ConvertList( _
                ByVal source As v3DataObjectV31.Parameter.CServerSetting) _
                As v4DataObjectV41.Parameter.CAuthenticationServerInfo

            Dim data As New v4DataObjectV41.Parameter.CAuthenticationServerInfo
            With data

                ' The server name comes from the field that identifies each server type: the
                ' domain for Active Directory and NTLM, and the tree for NDS, whose context is
                ' copied as well.
                Select Case source.ServerType
                    Case "ActiveDirectory"
                        ' Active Directory
                        .Index = "1"
                        .IsEntryInfo = True
                        .ServerName = source.ActiveDirectoryDomain
                        .ServerType = "ActiveDirectory"
                        .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
                        SetEditFlag(.EditFlag)
                    Case "Nds"
                        ' NDS
                        .Index = "1"
                        .IsEntryInfo = True
                        .ServerType = "Nds"
                        .ServerName = source.NdsTree
                        .NdsInfo.NdsTree = source.NdsTree
                        .NdsInfo.NdsContext = source.NdsContext
                        SetEditFlag(.EditFlag)
                    Case "Ntlm"
                        ' NTLM
                        .Index = "1"
                        .IsEntryInfo = True
                        .ServerType = "Ntlm"
                        .ServerName = source.NtlmDomain
                        .NtlmInfo.NtlmDomain = source.NtlmDomain
                        SetEditFlag(.EditFlag)
                End Select

            End With

            Return data

        End Function

        ''' <summary>
        ''' Turns one v3 Active Directory domain entry into an authentication server entry, keeping
        ''' its Index text and using its domain as the server name.
        ''' </summary>
        Public Shared Function ConvertList( _
                ByVal source As v3DataObjectV31.Parameter.CActiveDirectoryDomainInfo) _
                As v4DataObjectV41.Parameter.CAuthenticationServerInfo

            Dim data As New v4DataObjectV41.Parameter.CAuthenticationServerInfo
            With data
                .Index = source.Index
                ' As with the other flags, ChengeBoolean turns an empty Entry value into False.
                .IsEntryInfo = CCommon.ChengeBoolean(source.Entry)
                ' Every entry built here is typed "ActiveDirectory", matching the primary entry
                ' that the Active Directory branch of ConvertItem places in slot 1.
                .ServerType = "ActiveDirectory"
                .ServerName = source.ActiveDirectoryDomain
                .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
                SetEditFlag(.EditFlag)

            End With

            Return data

        End Function

        ''' <summary>
        ''' 設定不要
        ''' </summary>
        Private Shared Sub SetEditFlag(ByRef enmEditFlag As DRADEVIO.bt.psa.v4.DataObjectV41.Device.Common.CEnumDefine.EEditFlag)

            ' enmEditFlag refers to the entry's own property by reference. The single case writes
            ' Appended back over Appended, so the entry keeps the flag value it already had.
            Select Case enmEditFlag
                Case DRADEVIO.bt.psa.v4.DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Appended
                    enmEditFlag = DRADEVIO.bt.psa.v4.DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Appended
            End Select
        End Sub
        

    End Class
End Namespace
