' Converts V31 user-authentication settings into the V34 model. ConvertItem walks the V31 setting
' field by field and turns string flags into Booleans through CCommon.ChengeBoolean. It copies the
' V31 Active Directory domain list as is. It then builds a new authentication-server list from the
' primary server setting plus domain entries, using the ConvertList overloads, and pads that list
' with empty entries to a fixed count of 20. SetEditFlag adjusts the edit flag of each server
' entry that the ConvertList overloads build.
Imports DRADEVIO.bt.psa.v3
Imports DRADEVIO.bt.psa.v3.DataObjectV31
Imports DRADEVIO.bt.psa.v4.DataObjectV34

Namespace V31toV34.UserAuth
    Public Class CAuthSetting

        ''' <summary>
        ''' Fills dest, creating it when Nothing, from source and returns it. Only dest itself is
        ''' created here. Its nested parts, such as CommonMode, AuthMode, ServerSetting, TrackMode
        ''' and PublicUserSetting, are written through With blocks and must already exist on the V34
        ''' object. Every nested part of source must also be non-null, or a NullReferenceException
        ''' follows.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.CAuthSetting, _
                         ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.CAuthSetting _
                         ) As DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.CAuthSetting

            Dim i As Integer
            Dim iCnt As Integer

            If dest Is Nothing Then
                dest = New DataObjectV34.Device.UserAuth.CAuthSetting
            End If
            With dest
                ' The V31 edit flag is translated to the V34 enum through CCommon rather than cast
                ' directly.
                .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
                With .CommonMode
                    .LimitAction = source.CommonMode.LimitAction
                    ' Each V31 flag is a string. Empty or Nothing becomes False, and text that is
                    ' neither True/False nor numeric makes ChengeBoolean throw, which aborts the
                    ' whole conversion.
                    .IsNoAuthPrintOn = Common.CCommon.ChengeBoolean(source.CommonMode.NoAuthPrintOn)
                    .IsNoAuthPullScanOn = Common.CCommon.ChengeBoolean(source.CommonMode.NoAuthPullScanOn)
                End With
                ' The auth type is kept in a local so the server-list logic below, which is nested
                ' inside the ServerSetting With block, can branch on it.
                Dim strAuthType As String = Nothing
                With .AuthMode
                    strAuthType = source.AuthMode.AuthType
                    .AuthType = source.AuthMode.AuthType
                    .IsListOn = Common.CCommon.ChengeBoolean(source.AuthMode.ListOn)
                    .AssignedAuthUser = source.AuthMode.AssignedAuthUser
                    .IsPublicUser = Common.CCommon.ChengeBoolean(source.AuthMode.PublicUser)
                    .IsBoxAdmin = Common.CCommon.ChengeBoolean(source.AuthMode.BoxAdmin)

                    With .ServerSetting
                        With .FunctionLimit
                            .IsEnablePrint = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrint)
                            .IsEnableScan = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableScan)
                            .IsEnableFaxSend = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend)
                            .IsEnableCopy = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableCopy)
                            .IsEnablePrintSend = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend)
                            .IsEnableBox = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableBox)
                        End With

                        .ServerType = source.AuthMode.ServerSetting.ServerType
                        .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
                        .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
                        .NdsTree = source.AuthMode.ServerSetting.NdsTree
                        .NdsContext = source.AuthMode.ServerSetting.NdsContext
                        .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword
                        .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
                        ' The V34 domain list is replaced by a new one. It receives a converted
                        ' copy of every V31 domain entry, with no limit on count.
                        .ActiveDirectoryDomainInfoList = New DataObjectV34.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList
                        For i = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                            .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Item(i), Nothing))
                        Next

                        ' iCnt is the index of the next authentication-server slot to fill; 1
                        ' means the list is still empty.
                        iCnt = 1

                        .AuthenticationServerInfoList = New DataObjectV34.Device.UserAuth.Parameter.CAuthenticationServerInfoList
                        ' Only the Server auth type produces real server entries. Any other auth
                        ' type, or a server type other than the three below, leaves iCnt at 1, so
                        ' the list becomes 20 empty placeholders.
                        Select Case strAuthType
                            Case "Server"   'パスワード認証
                                Select Case source.AuthMode.ServerSetting.ServerType
                                    Case "ActiveDirectory"
                                        ' For Active Directory, the V31 default domain becomes the
                                        ' default server and entry 1 comes from the primary domain
                                        ' setting. At most 19 domain-list items follow (i < 19),
                                        ' which keeps the list within 20. Example: 3 domains give
                                        ' 4 entries and iCnt 5; 25 domains add 19 items, leaving
                                        ' iCnt at 21 and nothing to pad.
                                        .DefaultServer = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
                                        .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                        iCnt = 2
                                        For i = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                                            If i < 19 Then
                                                .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Item(i)))
                                                iCnt = iCnt + 1
                                            End If
                                        Next
                                    Case "Nds"
                                        ' NDS and NTLM have a single server, so the default is the
                                        ' fixed index "1" and padding starts at index 2.
                                        .DefaultServer = "1"
                                        .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                        iCnt = 2
                                    Case "Ntlm"
                                        .DefaultServer = "1"
                                        .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                        iCnt = 2
                                End Select
                        End Select

                        ' Fills slots iCnt through 20 with empty entries whose Index is the slot
                        ' number, so the freshly created list always ends with exactly 20 items.
                        ' iCnt reaches 21 only in the Active Directory case, when the domain items
                        ' have already filled the list. Example: Nds leaves iCnt at 2, which adds
                        ' indexes "2" to "20", 19 placeholders.
                        If iCnt <= 20 Then
                            '値なしの場合はAdd
                            Dim objServerInfo As DataObjectV34.Device.UserAuth.Parameter.CAuthenticationServerInfo
                            '20 項目存在させる
                            For i = iCnt To 20
                                objServerInfo = New DataObjectV34.Device.UserAuth.Parameter.CAuthenticationServerInfo
                                objServerInfo.Index = i.ToString()
                                .AuthenticationServerInfoList.Add(objServerInfo)
                            Next
                        End If

                    End With
                End With

                ' Only the track type of the track mode is carried over.
                .TrackMode.TrackType = source.TrackMode.TrackType

                '非ログインユーザー設定パラメータ
                With .PublicUserSetting
                    ' Values that keep their type, including the password, are copied as they are;
                    ' only the string flags below go through ChengeBoolean.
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
                        .IsEnablePrint = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrint)
                        .IsEnableScan = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableScan)
                        .IsEnablePrintSend = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrintSend)
                        .IsEnableCopy = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableCopy)
                        .IsEnableFaxSend = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableFaxSend)
                        .IsEnableBox = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableBox)

                    End With
                    With .TotalPrint
                        ' Numeric limits are copied unchanged, while their on/off switches are
                        ' converted from strings.
                        .Limit = source.PublicUserSetting.TotalPrint.Limit
                        .IsLimitOn = Common.CCommon.ChengeBoolean(source.PublicUserSetting.TotalPrint.LimitOn)
                    End With
                    With .BwPrint
                        .IsLimitOn = Common.CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.LimitOn)
                        .IsPrint = Common.CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.Print)
                        .Limit = source.PublicUserSetting.BwPrint.Limit
                    End With
                    With .ColorPrint
                        .IsLimitOn = Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.LimitOn)
                        .IsPrint = Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.Print)
                        .Limit = source.PublicUserSetting.ColorPrint.Limit
                    End With
                    With .ColorSend
                        .IsSend = Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorSend.Send)
                    End With
                End With
            End With
            Return dest
        End Function

        ''' <summary>
        ''' Copies one V31 Active Directory domain entry field by field into the V34 domain type,
        ''' creating the target when Nothing is passed. ConvertItem always passes Nothing, so each
        ''' of its calls yields a new object.
        ''' </summary>
        Public Shared Function ConvertList(ByVal objV31ActiveDirectoryDomainInfo As DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, _
                      ByRef objV34ActiveDirectoryDomainInfo As DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo _
                      ) As DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

            If objV34ActiveDirectoryDomainInfo Is Nothing Then
                objV34ActiveDirectoryDomainInfo = New DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            End If

            With objV34ActiveDirectoryDomainInfo
                .Index = objV31ActiveDirectoryDomainInfo.Index
                .Entry = objV31ActiveDirectoryDomainInfo.Entry
                .ActiveDirectoryDomain = objV31ActiveDirectoryDomainInfo.ActiveDirectoryDomain
            End With

            Return objV34ActiveDirectoryDomainInfo
        End Function

        ''' <summary>
        ''' Builds server entry 1 from the V31 primary server setting. The server name and the
        ''' type-specific info come from the AD domain, from the NDS tree and context, or from the
        ''' NTLM domain. For any other server type, the new entry is returned with none of these
        ''' fields set here and without going through SetEditFlag.
        ''' </summary>
        Public Shared Function ConvertList(ByVal objV30ServerSetting As DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.Parameter.CServerSetting _
                      ) As DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.Parameter.CAuthenticationServerInfo
            Dim objV34AuthenticationServerInfo As New DataObjectV34.Device.UserAuth.Parameter.CAuthenticationServerInfo

            With objV34AuthenticationServerInfo
                Select Case objV30ServerSetting.ServerType
                    Case "ActiveDirectory"
                        .Index = "1"
                        .IsEntryInfo = True
                        .ServerName = objV30ServerSetting.ActiveDirectoryDomain
                        .ServerType = "ActiveDirectory"
                        .ActiveDirectoryInfo.ActiveDirectoryDomain = objV30ServerSetting.ActiveDirectoryDomain
                        With objV34AuthenticationServerInfo
                            ' EditFlag is a property passed ByRef, so VB copies it in and writes
                            ' SetEditFlag's result back after the call.
                            SetEditFlag(.EditFlag)
                        End With

                    Case "Nds"
                        .Index = "1"
                        .IsEntryInfo = True
                        .ServerType = "Nds"
                        .ServerName = objV30ServerSetting.NdsTree
                        .NdsInfo.NdsTree = objV30ServerSetting.NdsTree
                        .NdsInfo.NdsContext = objV30ServerSetting.NdsContext
                        With objV34AuthenticationServerInfo
                            SetEditFlag(.EditFlag)
                        End With
                    Case "Ntlm"
                        .Index = "1"
                        .IsEntryInfo = True
                        .ServerType = "Ntlm"
                        .ServerName = objV30ServerSetting.NtlmDomain
                        .NtlmInfo.NtlmDomain = objV30ServerSetting.NtlmDomain
                        With objV34AuthenticationServerInfo
                            SetEditFlag(.EditFlag)
                        End With
                End Select
            End With

            Return objV34AuthenticationServerInfo
        End Function

        ''' <summary>
        ''' Turns one V31 Active Directory domain-list item into a V34 server entry. It keeps the
        ''' source Index and derives IsEntryInfo from the Entry string, so an empty Entry gives
        ''' False.
        ''' </summary>
        Public Shared Function ConvertList(ByVal objV30ActiveDirectoryDomainInfo As DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo _
                      ) As DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.Parameter.CAuthenticationServerInfo
            Dim objV34AuthenticationServerInfo As New DataObjectV34.Device.UserAuth.Parameter.CAuthenticationServerInfo

            With objV34AuthenticationServerInfo
                .Index = objV30ActiveDirectoryDomainInfo.Index
                .IsEntryInfo = Common.CCommon.ChengeBoolean(objV30ActiveDirectoryDomainInfo.Entry)
                .ServerType = "ActiveDirectory"
                .ServerName = objV30ActiveDirectoryDomainInfo.ActiveDirectoryDomain
                .ActiveDirectoryInfo.ActiveDirectoryDomain = objV30ActiveDirectoryDomainInfo.ActiveDirectoryDomain
                With objV34AuthenticationServerInfo
                    SetEditFlag(.EditFlag)
                End With
            End With

            Return objV34AuthenticationServerInfo
        End Function

        ''' <summary>
        ''' 編集フラグを設定する
        ''' </summary>
        Private Shared Sub SetEditFlag(ByRef enmEditFlag As DataObjectV34.Device.Common.CEnumDefine.EEditFlag)

            ' Only Modified is changed, to Appended; every other flag is left as it is. Example:
            ' Modified becomes Appended, while Deleted stays Deleted.
            Select Case enmEditFlag
                Case DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Modified
                    enmEditFlag = DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Appended
            End Select

        End Sub


    End Class

End Namespace
