' Converts the V30 user-authentication setting into its V52 form. ConvertItem copies the common,
' authentication-mode, server, track and public-user groups. It turns V30 string switches into
' Booleans through CCommon and derives the V52 per-function modes ("All", "BlackOnly", "Off") from
' the V30 Boolean flags. It always builds an authentication-server list of 20 entries. For server
' authentication, the ConvertList overloads turn the V30 server setting into entry 1 and the
' Active Directory domains into the next entries, and blank entries fill the rest. Each entry
' ConvertList builds goes through SetEditFlag, so it never keeps the OnError flag.
Imports DRADEVIO.bt.psa.v4.DataConvertV52.UnityToUnity.V30tov52.Common

Namespace V30tov52.UserAuth
    Public Class CAuthSetting

#Region " ConverItem "

        ''' <summary>
        ''' リスト要素の変換を行う
        ''' </summary>
        ''' <param name="source">変換元オブジェクト</param>
        ''' <param name="dest">変換後オブジェクト</param>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem( _
            ByVal source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CAuthSetting, _
            ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV52.Device.UserAuth.CAuthSetting _
        ) As DRADEVIO.bt.psa.v4.DataObjectV52.Device.UserAuth.CAuthSetting

            ' Holds the source AuthType so the server-list branch further down, nested inside
            ' several With blocks, can test it.
            Dim auth As String

            If (dest Is Nothing) Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV52.Device.UserAuth.CAuthSetting
            End If

            ' dest is ByRef, so when the caller passes Nothing the new setting is also stored back
            ' into the caller's variable. Every source group below is read without a null check,
            ' so the V30 setting must have each group filled.
            With dest

                .EditFlag = CCommon.GetEditFlag(source.EditFlag)

                ' 共通設定
                With .CommonMode
                    .LimitAction = source.CommonMode.LimitAction
                    ' ChengeBoolean maps an empty or missing switch to False and throws on text
                    ' that CBool cannot read.
                    .IsNoAuthPrintOn = CCommon.ChengeBoolean(source.CommonMode.NoAuthPrintOn)
                    .IsNoAuthPullScanOn = CCommon.ChengeBoolean(source.CommonMode.NoAuthPullScanOn)
                End With

                ' 認証方式設定
                With .AuthMode
                    auth = source.AuthMode.AuthType
                    .AuthType = source.AuthMode.AuthType
                    .IsListOn = CCommon.ChengeBoolean(source.AuthMode.ListOn)
                    .AssignedAuthUser = source.AuthMode.AssignedAuthUser
                    .IsPublicUser = CCommon.ChengeBoolean(source.AuthMode.PublicUser)
                    .IsBoxAdmin = CCommon.ChengeBoolean(source.AuthMode.BoxAdmin)

                    ' サーバー設定
                    With .ServerSetting
                        ' 機能制限
                        With .FunctionLimit
                            ' The V52 Is* Booleans come from the V30 string switches, while the *2
                            ' modes below come from the V30 Boolean Is* properties of the same
                            ' group instead.
                            .IsEnablePrint = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrint)
                            .IsEnableScan = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableScan)
                            .IsEnableFaxSend = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend)
                            .IsEnableCopy = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableCopy)
                            .IsEnablePrintSend = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend)
                            .IsEnableBox = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableBox)

                            ' On the server side only "All" or "Off" is produced; unlike the
                            ' public-user block there is no colour check and no "BlackOnly".
                            If source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = True Then
                                .EnableCopy2 = "All"
                            Else
                                .EnableCopy2 = "Off"
                            End If

                            If source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = True Then
                                .EnableScan2 = "All"
                            Else
                                .EnableScan2 = "Off"
                            End If

                            If source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = True Then
                                .EnablePrintSend2 = "All"
                            Else
                                .EnablePrintSend2 = "Off"
                            End If

                            If source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = True Then
                                .EnableFaxSend2 = "All"
                            Else
                                .EnableFaxSend2 = "Off"
                            End If

                            If source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = True Then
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

                        'ActiveDirectoryリスト設定
                        .ActiveDirectoryDomainInfoList = New DRADEVIO.bt.psa.v4.DataObjectV52.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList
                        ' Every Active Directory domain entry is copied into the V52 domain list
                        ' with no limit on count, so the source list must not be Nothing. Passing
                        ' the literal Nothing to the ByRef dest makes ConvertList create each
                        ' element.
                        For i As Integer = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                            .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(i), Nothing))
                        Next

                        ' idx is the index the first blank padding entry will get; it ends one
                        ' past the last filled entry, so the list always totals 20 entries.
                        Dim idx As Integer = 1
                        .AuthenticationServerInfoList = New DRADEVIO.bt.psa.v4.DataObjectV52.Device.UserAuth.Parameter.CAuthenticationServerInfoList
                        ' Filled entries are produced only when the authentication type is exactly
                        ' "Server" and the server type is one of the three handled below;
                        ' otherwise idx stays 1 and all 20 entries are blank.
                        If auth = "Server" Then
                            Dim serverType As String = source.AuthMode.ServerSetting.ServerType
                            If serverType = "ActiveDirectory" Then
                                'パスワード併用認証する場合
                                .DefaultServer = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
                                .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                idx = 2
                                ' Entry 1 is the main domain, so at most 19 further domains fit.
                                ' For example, 3 domains give entries 1 to 4 and idx 5, then
                                ' blanks 5 to 20. With 25 domains only the first 19 are added and
                                ' idx ends at 21, so no blank is added. These entries keep the
                                ' Index of the source domain info, not the position idx counts.
                                For i As Integer = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                                    If i < 19 Then
                                        .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(i)))
                                        idx = idx + 1
                                    End If
                                Next
                            ElseIf serverType = "Nds" Then
                                ' Ndsサーバー
                                .DefaultServer = "1"
                                ' A single server entry with index "1"; setting idx to 2 leaves 19
                                ' blank entries to reach 20.
                                .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                idx = 2
                            ElseIf serverType = "Ntlm" Then
                                ' Ntlmサーバー
                                .DefaultServer = "1"
                                .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                idx = 2
                            End If

                        End If
                        ' Blank entries get only their Index as text, for example "2" to "20"
                        ' after one Nds entry; their other fields keep constructor values and
                        ' SetEditFlag is not applied to them.
                        If idx <= 20 Then
                            For i As Integer = idx To 20
                                Dim authenticationServerInfo As New DRADEVIO.bt.psa.v4.DataObjectV52.Device.UserAuth.Parameter.CAuthenticationServerInfo()
                                authenticationServerInfo.Index = i.ToString()
                                .AuthenticationServerInfoList.Add(authenticationServerInfo)
                            Next
                        End If

                    End With
                End With


                ' Track設定
                With .TrackMode
                    .TrackType = source.TrackMode.TrackType
                End With

                ' パブリックユーザー設定
                With .PublicUserSetting
                    ' Public-user identity and track fields, the password included, are copied
                    ' across unchanged.
                    .AuthNo = source.PublicUserSetting.AuthNo
                    .UserType = source.PublicUserSetting.UserType
                    .Address = source.PublicUserSetting.Address
                    .UserName = source.PublicUserSetting.UserName
                    .OverWritePassword = source.PublicUserSetting.OverWritePassword
                    .Password = source.PublicUserSetting.Password
                    .TargetTrackType = source.PublicUserSetting.TargetTrackType
                    .TrackID = source.PublicUserSetting.TrackID
                    .TrackName = source.PublicUserSetting.TrackName

                    ' 機能制限
                    With .FunctionLimit
                        ' As on the server side, the Is* Booleans come from string switches; the
                        ' *2 modes below also depend on the colour and black-and-white settings of
                        ' the source.
                        .IsEnablePrint = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrint)
                        .IsEnableScan = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableScan)
                        .IsEnablePrintSend = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrintSend)
                        .IsEnableCopy = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableCopy)
                        .IsEnableFaxSend = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableFaxSend)
                        .IsEnableBox = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableBox)

                        ' Print, print-send and copy follow one rule. Enabled with colour printing
                        ' gives "All", and enabled with only black-and-white printing gives
                        ' "BlackOnly". Enabled with neither leaves the mode at whatever dest
                        ' already holds, and disabled gives "Off". For example, IsEnablePrint
                        ' True, ColorPrint.IsPrint False and BwPrint.IsPrint True yield
                        ' "BlackOnly".
                        If source.PublicUserSetting.FunctionLimit.IsEnablePrint = True Then
                            ' Reads the source's own Boolean, not the dest ColorPrint value set
                            ' further down, so the order of the blocks does not matter here.
                            If source.PublicUserSetting.ColorPrint.IsPrint = True Then
                                .EnablePrint2 = "All"
                            ElseIf source.PublicUserSetting.BwPrint.IsPrint = True Then
                                .EnablePrint2 = "BlackOnly"
                            End If
                        Else
                            .EnablePrint2 = "Off"
                        End If

                        If source.PublicUserSetting.FunctionLimit.IsEnablePrintSend = True Then
                            If source.PublicUserSetting.ColorPrint.IsPrint = True Then
                                .EnablePrintSend2 = "All"
                            ElseIf source.PublicUserSetting.BwPrint.IsPrint = True Then
                                .EnablePrintSend2 = "BlackOnly"
                            End If
                        Else
                            .EnablePrintSend2 = "Off"
                        End If

                        ' Scan and fax send have no third case: when enabled, colour sending gives
                        ' "All" and anything else gives "BlackOnly".
                        If source.PublicUserSetting.FunctionLimit.IsEnableScan = True Then
                            If source.PublicUserSetting.ColorSend.IsSend = True Then
                                .EnableScan2 = "All"
                            Else
                                .EnableScan2 = "BlackOnly"
                            End If
                        Else
                            .EnableScan2 = "Off"
                        End If

                        If source.PublicUserSetting.FunctionLimit.IsEnableCopy = True Then
                            If source.PublicUserSetting.ColorPrint.IsPrint = True Then
                                .EnableCopy2 = "All"
                            ElseIf source.PublicUserSetting.BwPrint.IsPrint = True Then
                                .EnableCopy2 = "BlackOnly"
                            End If
                        Else
                            .EnableCopy2 = "Off"
                        End If

                        If source.PublicUserSetting.FunctionLimit.IsEnableFaxSend = True Then
                            If source.PublicUserSetting.ColorSend.IsSend = True Then
                                .EnableFaxSend2 = "All"
                            Else
                                .EnableFaxSend2 = "BlackOnly"
                            End If
                        Else
                            .EnableFaxSend2 = "Off"
                        End If
                    End With

                    ' Limits are copied as they are; only the on/off and print/send switches pass
                    ' through ChengeBoolean.
                    With .TotalPrint
                        .Limit = source.PublicUserSetting.TotalPrint.Limit
                        .IsLimitOn = CCommon.ChengeBoolean(source.PublicUserSetting.TotalPrint.LimitOn)
                    End With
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
                    With .ColorSend
                        .IsSend = CCommon.ChengeBoolean(source.PublicUserSetting.ColorSend.Send)
                    End With
                End With
            End With

            Return dest

        End Function

        ''' <summary>
        ''' ActiveDirectoryリスト要素の変換を行う
        ''' </summary>
        ''' <param name="source">変換元オブジェクト</param>
        ''' <param name="dest">変換後オブジェクト</param>
        ''' <remarks></remarks>
        Public Shared Function ConvertList( _
            ByVal source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, _
            ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV52.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo _
        ) As DRADEVIO.bt.psa.v4.DataObjectV52.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

            ' ConvertItem calls this with Nothing, so a new domain info is created; a caller
            ' passing an existing object has it overwritten in place. Index, Entry and domain are
            ' copied unchanged, and Entry stays text here.
            If (dest Is Nothing) Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV52.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            End If

            With dest
                .Index = source.Index
                .Entry = source.Entry
                .ActiveDirectoryDomain = source.ActiveDirectoryDomain
            End With

            Return dest

        End Function


        ''' <summary>
        ''' 認証サーバ情報リスト要素の変換を行う
        ''' </summary>
        ''' <param name="source">変換元オブジェクト</param>
        ''' <remarks></remarks>
        Public Shared Function ConvertList( _
            ByVal source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CServerSetting _
        ) As DRADEVIO.bt.psa.v4.DataObjectV52.Device.UserAuth.Parameter.CAuthenticationServerInfo

            Dim dest As DRADEVIO.bt.psa.v4.DataObjectV52.Device.UserAuth.Parameter.CAuthenticationServerInfo = New DRADEVIO.bt.psa.v4.DataObjectV52.Device.UserAuth.Parameter.CAuthenticationServerInfo()

            With dest
                ' Each handled server type produces entry "1" with IsEntryInfo set, named after
                ' the domain, tree or NTLM domain, with its type-specific details filled. Any
                ' other server type returns the new entry untouched. ConvertItem calls this only
                ' for the three handled types.
                Select Case source.ServerType
                    Case "ActiveDirectory"
                        .Index = "1"
                        .IsEntryInfo = True
                        .ServerName = source.ActiveDirectoryDomain
                        .ServerType = "ActiveDirectory"
                        .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
                        SetEditFlag(.EditFlag)
                    Case "Nds"
                        .Index = "1"
                        .IsEntryInfo = True
                        .ServerType = "Nds"
                        .ServerName = source.NdsTree
                        ' For Nds the tree becomes the server name, and both tree and context go
                        ' into NdsInfo.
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
        ''' 認証サーバ情報リスト要素の変換を行う
        ''' </summary>
        ''' <param name="source">変換元オブジェクト</param>
        ''' <remarks></remarks>
        Public Shared Function ConvertList( _
            ByVal source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo _
        ) As DRADEVIO.bt.psa.v4.DataObjectV52.Device.UserAuth.Parameter.CAuthenticationServerInfo

            Dim dest As DRADEVIO.bt.psa.v4.DataObjectV52.Device.UserAuth.Parameter.CAuthenticationServerInfo = New DRADEVIO.bt.psa.v4.DataObjectV52.Device.UserAuth.Parameter.CAuthenticationServerInfo()

            With dest
                ' Unlike the server-setting overload, Index and the entry switch come from the
                ' source domain info; the switch passes through ChengeBoolean, so an empty Entry
                ' gives False.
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
        ''' invalid換
        ''' </summary>
        ''' <param name="enmEditFlag"></param>
        ''' <remarks></remarks>
        Private Shared Sub SetEditFlag(ByRef enmEditFlag As DRADEVIO.bt.psa.v4.DataObjectV52.Device.Common.CEnumDefine.EEditFlag)
            ' Whether EditFlag is a field or a property, VB's ByRef passing writes the result back
            ' into it, so the change reaches dest. Only OnError is rewritten, to Modified; any
            ' other value is left as it was.
            Select Case (enmEditFlag)
                Case DRADEVIO.bt.psa.v4.DataObjectV52.Device.Common.CEnumDefine.EEditFlag.OnError
                    enmEditFlag = DRADEVIO.bt.psa.v4.DataObjectV52.Device.Common.CEnumDefine.EEditFlag.Modified
            End Select
        End Sub

#End Region

    End Class

End Namespace
