' Converts a v3 user-authentication setting object into its v4 counterpart. ConvertItem fills or
' creates the v4 object, copying plain values as they are and passing flag values through
' Common.CCommon.ChengeBoolean; it also derives the v4 "2" function-limit strings from the
' source's boolean state. It hands list items to three ConvertList overloads: one copies Active
' Directory domain entries, and two build authentication-server entries, one from the primary
' server setting and one from a domain entry. SetEditFlag is shared by the server-entry builders
' to turn Deleted into Appended. The v4 authentication-server list always comes out with exactly
' 20 entries.
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV50.Device.Common.CEnumDefine

Namespace V30toV50.UserAuth

    Public Class CAuthSetting

        ''' <summary>
        ''' Fills dest from source and returns it. When dest is Nothing a new v4 object is created,
        ''' and since dest is ByRef the caller's variable then holds it too. Nested objects of dest
        ''' (CommonMode, AuthMode, ServerSetting, TrackMode, PublicUserSetting and their children)
        ''' are written in place, so they must be non-Nothing. The two lists under ServerSetting are
        ''' replaced with new lists, not merged.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As v3.DataObjectV30.Device.UserAuth.CAuthSetting, ByRef dest As v4.DataObjectV50.Device.UserAuth.CAuthSetting) As v4.DataObjectV50.Device.UserAuth.CAuthSetting
            If dest Is Nothing Then
                dest = New v4.DataObjectV50.Device.UserAuth.CAuthSetting
            End If
            With dest
                ' The edit state is mapped through Common.CCommon.GetEditFlag rather than assigned
                ' directly.
                .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

                '認証設定(AuthMode)
                With .CommonMode
                    .LimitAction = source.CommonMode.LimitAction
                    .IsNoAuthPrintOn = Common.CCommon.ChengeBoolean(source.CommonMode.NoAuthPrintOn)
                    .IsNoAuthPullScanOn = Common.CCommon.ChengeBoolean(source.CommonMode.NoAuthPullScanOn)
                End With

                ' s_Auth keeps the source authentication type so the server-list step further
                ' down, nested inside ServerSetting, can test it.
                Dim s_Auth As String
                With .AuthMode
                    s_Auth = source.AuthMode.AuthType
                    .AuthType = source.AuthMode.AuthType
                    .IsListOn = Common.CCommon.ChengeBoolean(source.AuthMode.ListOn)
                    .AssignedAuthUser = source.AuthMode.AssignedAuthUser
                    .IsPublicUser = Common.CCommon.ChengeBoolean(source.AuthMode.PublicUser)
                    .IsBoxAdmin = Common.CCommon.ChengeBoolean(source.AuthMode.BoxAdmin)

                    'サーバー認証設定
                    With .ServerSetting

                        'サーバー認証機能制限
                        With .FunctionLimit
                            ' The v4 booleans come from the source EnableX members through
                            ' ChengeBoolean.
                            .IsEnablePrint = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrint)
                            .IsEnableScan = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableScan)
                            .IsEnableFaxSend = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend)
                            .IsEnableCopy = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableCopy)
                            .IsEnablePrintSend = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend)
                            .IsEnableBox = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableBox)

                            ' The v4 string limits are read from the source IsEnableX members, not
                            ' from the EnableX values converted above. Each is only "All" or
                            ' "Off". There is no "BlackOnly" level here, unlike the public-user
                            ' block below.
                            If source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy Then
                                .EnableCopy2 = "All"
                            Else
                                .EnableCopy2 = "Off"
                            End If
                            If source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan Then
                                .EnableScan2 = "All"
                            Else
                                .EnableScan2 = "Off"
                            End If
                            If source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend Then
                                .EnablePrintSend2 = "All"
                            Else
                                .EnablePrintSend2 = "Off"
                            End If
                            If source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend Then
                                .EnableFaxSend2 = "All"
                            Else
                                .EnableFaxSend2 = "Off"
                            End If
                            If source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint Then
                                .EnablePrint2 = "All"
                            Else
                                .EnablePrint2 = "Off"
                            End If
                        End With

                        ' Server type, domain names, NDS tree and context and the password option
                        ' are copied unchanged.
                        .ServerType = source.AuthMode.ServerSetting.ServerType
                        .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
                        .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
                        .NdsTree = source.AuthMode.ServerSetting.NdsTree
                        .NdsContext = source.AuthMode.ServerSetting.NdsContext
                        .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword
                        .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain

                        'アクティブ・ディレクトリードメインリスト
                        .ActiveDirectoryDomainInfoList = New v4.DataObjectV50.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList
                        ' The domain list is rebuilt from scratch with no cap. Each item goes
                        ' through the two-argument ConvertList overload with Nothing, so a new v4
                        ' entry is created per item.
                        For i As Integer = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                            '認証サーバー設定リスト
                            .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(i), Nothing))
                        Next

                        ' intAdCount is the next 1-based position to fill. It starts at 1 so that,
                        ' if no server entry is added, the padding step produces entries "1" to
                        ' "20".
                        Dim intAdCount As Integer = 1
                        .AuthenticationServerInfoList = New v4.DataObjectV50.Device.UserAuth.Parameter.CAuthenticationServerInfoList
                        ' Server entries are added only when the auth type is "Server". Any other
                        ' type leaves the list to be filled with blank entries alone.
                        If s_Auth = "Server" Then
                            Select Case source.AuthMode.ServerSetting.ServerType
                                ' For Active Directory, DefaultServer takes the default domain
                                ' name. The primary domain becomes entry "1", and the domain
                                ' entries follow it.
                                Case "ActiveDirectory"
                                    '認証サーバー設定
                                    .DefaultServer = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
                                    ' 認証サーバー設定リスト
                                    .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                    ' Position 1 is now taken by the primary entry.
                                    intAdCount = 2
                                    'アクティブ・ディレクトリードメインリスト
                                    For i As Integer = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                                        '認証サーバー設定リスト
                                        If i >= 19 Then
                                            ' Stops after 19 domain entries (i = 0 to 18), so
                                            ' together with the primary entry the list never
                                            ' exceeds 20. For example, 25 domains give 1 + 19 = 20
                                            ' entries and leave intAdCount at 21.
                                            Exit For
                                        End If
                                        ' Domain entries keep their source Index rather than being
                                        ' renumbered, while intAdCount counts positions.
                                        .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(i)))
                                        intAdCount = intAdCount + 1
                                    Next
                                Case "Nds"
                                    ' Nds has a single server, so DefaultServer points at index
                                    ' "1" and only the primary entry is added.
                                    .DefaultServer = "1"
                                    ' 認証サーバー設定リスト
                                    .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                    intAdCount = 2
                                Case "Ntlm"
                                    ' Ntlm follows the same single-server rule as Nds.
                                    .DefaultServer = "1"
                                    ' 認証サーバー設定リスト
                                    .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                    intAdCount = 2
                                ' Unknown server types add nothing and leave intAdCount at 1.
                                Case Else
                                    '処理なし
                            End Select
                        End If

                        ' Pads with empty entries whose Index is their position, from intAdCount
                        ' to 20. The total is therefore always 20: intAdCount − 1 real entries
                        ' plus 21 − intAdCount blanks. Example: Active Directory with 3 domains
                        ' gives 4 entries and intAdCount 5, so blanks "5" to "20" are added. Ntlm
                        ' gives 1 entry plus blanks "2" to "20".
                        If intAdCount <= 20 Then
                            For i As Integer = intAdCount To 20
                                Dim adDomainList As New v4.DataObjectV50.Device.UserAuth.Parameter.CAuthenticationServerInfo
                                adDomainList.Index = i.ToString
                                .AuthenticationServerInfoList.Add(adDomainList)
                            Next
                        End If
                    End With
                End With

                With .TrackMode
                    ' The tracking type is copied as is.
                    .TrackType = source.TrackMode.TrackType
                End With

                With .PublicUserSetting
                    ' Public-user identity, password and tracking fields are copied unchanged.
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
                        ' The v4 booleans come from the source EnableX members, as in the server
                        ' block.
                        .IsEnablePrint = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrint)
                        .IsEnableScan = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableScan)
                        .IsEnablePrintSend = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrintSend)
                        .IsEnableCopy = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableCopy)
                        .IsEnableFaxSend = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableFaxSend)
                        .IsEnableBox = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableBox)

                        ' For print, the level is "All" when the source ColorPrint.IsPrint is set,
                        ' "BlackOnly" when only BwPrint.IsPrint is set, and "Off" when the
                        ' function is disabled. If print is enabled but neither flag is set,
                        ' EnablePrint2 is not assigned and keeps the value dest already had.
                        If source.PublicUserSetting.FunctionLimit.IsEnablePrint Then
                            If source.PublicUserSetting.ColorPrint.IsPrint = True Then
                                .EnablePrint2 = "All"
                            Else
                                If source.PublicUserSetting.BwPrint.IsPrint = True Then
                                    .EnablePrint2 = "BlackOnly"
                                End If
                            End If
                        Else
                            .EnablePrint2 = "Off"
                        End If

                        ' Print-send follows the print flags, not the send flags, with the same
                        ' unassigned case when neither print flag is set.
                        If source.PublicUserSetting.FunctionLimit.IsEnablePrintSend Then
                            If source.PublicUserSetting.ColorPrint.IsPrint Then
                                .EnablePrintSend2 = "All"
                            Else
                                If source.PublicUserSetting.BwPrint.IsPrint = True Then
                                    .EnablePrintSend2 = "BlackOnly"
                                End If
                            End If
                        Else
                            .EnablePrintSend2 = "Off"
                        End If

                        ' Scan and fax use ColorSend.IsSend instead. Without color sending they
                        ' fall back to "BlackOnly" unconditionally, so an enabled function always
                        ' gets a value.
                        If source.PublicUserSetting.FunctionLimit.IsEnableScan Then
                            If source.PublicUserSetting.ColorSend.IsSend Then
                                .EnableScan2 = "All"
                            Else
                                .EnableScan2 = "BlackOnly"
                            End If
                        Else
                            .EnableScan2 = "Off"
                        End If

                        ' Copy follows the same color/black-and-white print rule as print.
                        If source.PublicUserSetting.FunctionLimit.IsEnableCopy Then
                            If source.PublicUserSetting.ColorPrint.IsPrint Then
                                .EnableCopy2 = "All"
                            Else
                                If source.PublicUserSetting.BwPrint.IsPrint = True Then
                                    .EnableCopy2 = "BlackOnly"
                                End If
                            End If
                        Else
                            .EnableCopy2 = "Off"
                        End If

                        ' Fax follows the scan rule based on ColorSend.IsSend.
                        If source.PublicUserSetting.FunctionLimit.IsEnableFaxSend Then
                            If source.PublicUserSetting.ColorSend.IsSend Then
                                .EnableFaxSend2 = "All"
                            Else
                                .EnableFaxSend2 = "BlackOnly"
                            End If
                        Else
                            .EnableFaxSend2 = "Off"
                        End If

                    End With

                    'トータル(.TotalPrint.LimitOn)保持
                    With .TotalPrint
                        ' The total limit is copied, and its on/off flag is converted through
                        ' ChengeBoolean.
                        .Limit = source.PublicUserSetting.TotalPrint.Limit
                        .IsLimitOn = Common.CCommon.ChengeBoolean(source.PublicUserSetting.TotalPrint.LimitOn)

                    End With


                    'モノクロ(.BwPrint.Print/.BwPrint.LimitOn)保持
                    With .BwPrint
                        ' The source Print and LimitOn values are converted into the v4 booleans.
                        ' The limit strings above do not read these dest values; they use the
                        ' source IsPrint and IsSend members.
                        .IsLimitOn = Common.CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.LimitOn)
                        .IsPrint = Common.CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.Print)
                        .Limit = source.PublicUserSetting.BwPrint.Limit
                    End With

                    'カラー(.ColorPrint.Print)保持
                    With .ColorPrint
                        ' Color print limits are converted the same way as black-and-white.
                        .IsLimitOn = Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.LimitOn)
                        .IsPrint = Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.Print)
                        .Limit = source.PublicUserSetting.ColorPrint.Limit
                    End With

                    With .ColorSend
                        ' The color-send permission is converted through ChengeBoolean.
                        .IsSend = Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorSend.Send)
                    End With
                End With
            End With

            ' Returns the same object the ByRef dest now refers to.
            Return dest
        End Function


        ''' <summary>
        ''' Copies one v3 Active Directory domain entry into a v4 domain entry, creating dest when
        ''' it is Nothing. Index, Entry and domain are assigned without conversion, whereas the
        ''' one-argument overload for the same source type passes Entry through ChengeBoolean.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As v3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, ByRef dest As v4.DataObjectV50.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As v4.DataObjectV50.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

            If dest Is Nothing Then
                dest = New v4.DataObjectV50.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            End If
            With dest
                '認証項目
                .Index = source.Index
                .Entry = source.Entry
                .ActiveDirectoryDomain = source.ActiveDirectoryDomain

            End With

            Return dest

        End Function


        ''' <summary>
        ''' Builds the primary authentication-server entry from the v3 server setting, always as a
        ''' new object. For the three known types it gets index "1", IsEntryInfo True, a server name
        ''' taken from the domain, NDS tree or NTLM domain, and the matching type-specific info. Any
        ''' other type returns the entry with none of these fields set. ConvertItem calls this only
        ''' inside those three cases.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As v3.DataObjectV30.Device.UserAuth.Parameter.CServerSetting) As v4.DataObjectV50.Device.UserAuth.Parameter.CAuthenticationServerInfo

            Dim dest As New v4.DataObjectV50.Device.UserAuth.Parameter.CAuthenticationServerInfo
            With dest

                Select Case source.ServerType
                    Case "ActiveDirectory"
                        .Index = "1"
                        .IsEntryInfo = True
                        'サーバー名称
                        .ServerName = source.ActiveDirectoryDomain
                        .ServerType = "ActiveDirectory"
                        ' Writes into ActiveDirectoryInfo, which must already exist on a newly
                        ' constructed entry; the same applies to NdsInfo and NtlmInfo below.
                        .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain

                        '追加
                        SetEditFlag(.EditFlag)
                    Case "Nds"
                        .Index = "1"
                        .IsEntryInfo = True
                        .ServerType = "Nds"
                        ' For NDS the tree doubles as the server name, while the context is kept
                        ' only in NdsInfo.
                        .ServerName = source.NdsTree
                        .NdsInfo.NdsTree = source.NdsTree
                        .NdsInfo.NdsContext = source.NdsContext

                        '追加
                        SetEditFlag(.EditFlag)
                    Case "Ntlm"
                        .Index = "1"
                        .IsEntryInfo = True
                        .ServerType = "Ntlm"
                        .ServerName = source.NtlmDomain
                        .NtlmInfo.NtlmDomain = source.NtlmDomain

                        '追加
                        SetEditFlag(.EditFlag)
                    ' The entry is returned as constructed, with nothing set.
                    Case Else
                        '処理なし
                End Select
            End With

            Return dest

        End Function

        ''' <summary>
        ''' Turns one v3 domain entry into an extra Active Directory server entry. It keeps the
        ''' source Index and converts Entry through ChengeBoolean. ConvertItem calls it for at most
        ''' 19 entries.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As v3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As v4.DataObjectV50.Device.UserAuth.Parameter.CAuthenticationServerInfo

            Dim dest As New v4.DataObjectV50.Device.UserAuth.Parameter.CAuthenticationServerInfo
            With dest

                .Index = source.Index
                .IsEntryInfo = Common.CCommon.ChengeBoolean(source.Entry)
                .ServerType = "ActiveDirectory"
                .ServerName = source.ActiveDirectoryDomain
                .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain

                '追加
                SetEditFlag(.EditFlag)
            End With

            Return dest

        End Function

        ''' <summary>
        ''' Rewrites Deleted to Appended and leaves any other flag as it was. Callers pass the new
        ''' entry's EditFlag by reference, so the result is stored back into that entry.
        ''' </summary>
        Private Shared Sub SetEditFlag(ByRef enmEditFlag As v4.DataObjectV50.Device.Common.CEnumDefine.EEditFlag)
            Select Case enmEditFlag
                Case EEditFlag.Deleted
                    enmEditFlag = EEditFlag.Appended
                Case Else
            End Select
        End Sub

    End Class

End Namespace
