' Converts a V40 user-authentication setting into the V345 model. ConvertItem walks the source
' section by section: common mode, auth mode with its server setting, track mode, and public user.
' It copies plain values, turns string flags into Booleans through CCommon, and maps the edit
' flag. For server authentication it also builds the V345 authentication-server list through the
' ConvertList overloads and pads that list to 20 entries. SetEditFlag is applied to each server
' entry built here.
Namespace V40toV345.UserAuth
Public Class CAuthSetting

#Region "Static Methods"

    ''' <summary>
    ''' 認証設定クラスを変換します。
    ''' </summary>
    ''' <param name="source">[I]変換元認証設定</param>
    ''' <param name="dest">[I/O]変換先認証設定</param>
    ''' <returns>[O]変換後認証設定</returns>

    Public Overloads Shared Function ConvertItem(ByVal source As DataObjectV40.Device.UserAuth.CAuthSetting, _
                                                 ByRef dest As DataObjectV345.Device.UserAuth.CAuthSetting) _
                                             As DataObjectV345.Device.UserAuth.CAuthSetting

        ' A single loop counter is shared by the domain-list copy and the server-list build; each
        ' For loop resets it.
        Dim i As Integer = 0

        ' When dest is Nothing a new object is created; otherwise the caller's object is filled in
        ' place. The nested sections written through With (CommonMode, AuthMode, ServerSetting,
        ' FunctionLimit, TrackMode, PublicUserSetting and the print and send groups) are not
        ' created here, so dest must already provide them. The source and every section read from
        ' it must also be non-Nothing.
        If (dest Is Nothing) Then
            dest = New DataObjectV345.Device.UserAuth.CAuthSetting
        End If

        With dest
            .EditFlag = V40toV345.Common.CCommon.GetEditFlag(source.EditFlag)

            'CommonMode 変換
            With .CommonMode
                .LimitAction = source.CommonMode.LimitAction
                .IsNoAuthPrintOn = V40toV345.Common.CCommon.ChengeBoolean(source.CommonMode.NoAuthPrintOn)
                .IsNoAuthPullScanOn = V40toV345.Common.CCommon.ChengeBoolean(source.CommonMode.NoAuthPullScanOn)
            End With

            'AuthMode 変換
            Dim authType As String

            With .AuthMode
                ' The auth type is kept in a local so the server-list step further down, inside
                ' the nested With blocks, can test it.
                authType = source.AuthMode.AuthType
                .AuthType = source.AuthMode.AuthType
                .IsListOn = V40toV345.Common.CCommon.ChengeBoolean(source.AuthMode.ListOn)
                .AssignedAuthUser = source.AuthMode.AssignedAuthUser
                .IsPublicUser = V40toV345.Common.CCommon.ChengeBoolean(source.AuthMode.PublicUser)
                .IsBoxAdmin = V40toV345.Common.CCommon.ChengeBoolean(source.AuthMode.BoxAdmin)

                With .ServerSetting
                    '------------ ADD 2013/01/14 (課題No.15) ------------------------------start
                    ' FunctionLimit設定追加
                    With .FunctionLimit
                        .IsEnablePrint = V40toV345.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrint)
                        .IsEnableScan = V40toV345.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableScan)
                        .IsEnableFaxSend = V40toV345.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend)
                        .IsEnableCopy = V40toV345.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableCopy)
                        .IsEnablePrintSend = V40toV345.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend)
                        .IsEnableBox = V40toV345.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableBox)
                    End With
                    '------------ ADD 2013/01/14 (課題No.15) --------------------------------end

                    .ServerType = source.AuthMode.ServerSetting.ServerType
                    .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
                    .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
                    .NdsTree = source.AuthMode.ServerSetting.NdsTree
                    .NdsContext = source.AuthMode.ServerSetting.NdsContext
                    .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword
                    .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain

                    ' Both lists are replaced with new instances rather than appended to, so
                    ' converting into an existing dest discards its old entries.
                    .ActiveDirectoryDomainInfoList = New DataObjectV345.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList
                    ' The domain list is copied one-to-one into V345 domain-info objects. An empty
                    ' list gives an empty result, but a Nothing list fails when Count is read.
                    For i = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                        .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(i), Nothing))
                    Next i

                    ' iCount is the next free 1-based server index; it stays 1 when no server
                    ' entry is added.
                    Dim iCount As Integer = 1

                    .AuthenticationServerInfoList = New DataObjectV345.Device.UserAuth.Parameter.CAuthenticationServerInfoList
                    ' Entries are added only for the Server auth type with a ServerType of
                    ' ActiveDirectory, Nds or Ntlm; in every other case the list is filled by the
                    ' padding step alone.
                    If authType = "Server" Then
                        Select Case source.AuthMode.ServerSetting.ServerType
                            Case "ActiveDirectory"
                                ' Entry 1 comes from the main server setting, so the next free
                                ' index becomes 2.
                                .DefaultServer = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
                                .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                iCount = 2

                                For i = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                                    ' At most 19 domain entries are taken (i from 0 to 18), which
                                    ' keeps the list at 20 together with entry 1. With 3 domains
                                    ' iCount ends at 5; with 25 domains only 19 are added and
                                    ' iCount ends at 21.
                                    If i < 19 Then
                                        .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(CInt(i))))
                                        iCount = iCount + 1
                                    End If
                                Next i

                            Case "Nds"
                                ' Nds and Ntlm each produce a single server entry, so the default
                                ' server is entry 1.
                                .DefaultServer = "1"
                                .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                iCount = 2
                            Case "Ntlm"
                                .DefaultServer = "1"
                                .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                iCount = 2

                        End Select

                    End If

                    ' The list is filled up to index 20 with empty entries whose Index is the
                    ' position as text. For Nds, iCount 2 adds entries 2 through 20 (19 entries);
                    ' for a non-server type, iCount 1 adds 20; for ActiveDirectory with 3 domains,
                    ' iCount 5 adds 16; at 21 nothing is added. Domain entries keep their source
                    ' Index, while padding indices follow iCount.
                    If iCount <= 20 Then
                        For i = iCount To 20
                            Dim objTmp As New DataObjectV345.Device.UserAuth.Parameter.CAuthenticationServerInfo
                            objTmp.Index = i.ToString
                            .AuthenticationServerInfoList.Add(objTmp)
                        Next i
                    End If

                End With
            End With

            '-------------------- Trackモード --------------------------------------
            With .TrackMode
                .TrackType = source.TrackMode.TrackType
            End With

            ' Publicユーザ設定
            With .PublicUserSetting
                .AuthNo = source.PublicUserSetting.AuthNo
                .UserType = source.PublicUserSetting.UserType
                .Address = source.PublicUserSetting.Address
                .UserName = source.PublicUserSetting.UserName
                .OverWritePassword = source.PublicUserSetting.OverWritePassword
                .Password = source.PublicUserSetting.Password
                .TargetTrackType = source.PublicUserSetting.TargetTrackType
                .TrackID = source.PublicUserSetting.TrackID
                .TrackName = source.PublicUserSetting.TrackName

                '機能制限
                With .FunctionLimit
                    .IsEnablePrint = V40toV345.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrint)
                    .IsEnableScan = V40toV345.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableScan)
                    .IsEnablePrintSend = V40toV345.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrintSend)
                    .IsEnableCopy = V40toV345.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableCopy)
                    .IsEnableFaxSend = V40toV345.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableFaxSend)
                    .IsEnableBox = V40toV345.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableBox)
                End With

                With .TotalPrint
                    .Limit = source.PublicUserSetting.TotalPrint.Limit
                    .IsLimitOn = V40toV345.Common.CCommon.ChengeBoolean(source.PublicUserSetting.TotalPrint.LimitOn)
                End With

                With .BwPrint
                    .IsLimitOn = V40toV345.Common.CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.LimitOn)
                    .IsPrint = V40toV345.Common.CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.Print)
                    .Limit = source.PublicUserSetting.BwPrint.Limit
                End With

                With .ColorPrint
                    .IsLimitOn = V40toV345.Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.LimitOn)
                    .IsPrint = V40toV345.Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.Print)
                    .Limit = source.PublicUserSetting.ColorPrint.Limit
                End With

                With .ColorSend
                    .IsSend = V40toV345.Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorSend.Send)
                End With
            End With

        End With

        ' The same object is both assigned to the ByRef dest and returned.
        Return dest

    End Function


    ''' <summary>
    ''' ActiveDirectoryDomainInfoを変換します。
    ''' </summary>
    ''' <param name="source">[I]変換元ADList</param>
    ''' <param name="dest">[I/O]変換先ADList</param>
    ''' <returns>[O]変換後ADList</returns>
    Public Shared Function ConvertList(ByVal source As DataObjectV40.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, _
                                       ByRef dest As DataObjectV345.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectV345.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

        ' The three domain fields, including Entry as text, are copied unchanged into dest, or
        ' into a new object when dest is Nothing.
        If (dest Is Nothing) Then
            dest = New DataObjectV345.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
        End If

        With dest
            .Index = source.Index
            .Entry = source.Entry
            .ActiveDirectoryDomain = source.ActiveDirectoryDomain
        End With

        Return dest

    End Function


    ''' <summary>
    ''' Builds server entry 1 from the main server setting. The server name is the AD domain, the
    ''' NDS tree or the NTLM domain, depending on ServerType. For any other ServerType the object is
    ''' returned as constructed. The ActiveDirectoryInfo, NdsInfo and NtlmInfo sub-objects are
    ''' written without being created here.
    ''' </summary>
    Public Shared Function ConvertList(ByVal source As DataObjectV40.Device.UserAuth.Parameter.CServerSetting) As DataObjectV345.Device.UserAuth.Parameter.CAuthenticationServerInfo
        Dim objTmp As New DataObjectV345.Device.UserAuth.Parameter.CAuthenticationServerInfo

        With objTmp
            Select Case source.ServerType
                Case "ActiveDirectory"
                    .Index = "1"
                    .IsEntryInfo = True
                    .ServerName = source.ActiveDirectoryDomain
                    .ServerType = "ActiveDirectory"
                    .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
                    ' SetEditFlag changes the entry's flag to Appended only if the new object
                    ' starts out as Registered.
                    SetEditFlag(.EditFlag)

                Case "Nds"
                    .Index = "1"
                    .IsEntryInfo = True
                    .ServerType = "Nds"
                    .ServerName = source.NdsTree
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

        Return objTmp
    End Function

    ''' <summary>
    ''' Builds one extra server entry per AD domain. Unlike entry 1, it keeps the source Index and
    ''' derives IsEntryInfo from the Entry string through ChengeBoolean, so an empty Entry gives
    ''' False.
    ''' </summary>
    Public Shared Function ConvertList(ByVal source As DataObjectV40.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectV345.Device.UserAuth.Parameter.CAuthenticationServerInfo
        Dim objTmp As New DataObjectV345.Device.UserAuth.Parameter.CAuthenticationServerInfo

        With objTmp
            .Index = source.Index
            .IsEntryInfo = V40toV345.Common.CCommon.ChengeBoolean(source.Entry)
            .ServerType = "ActiveDirectory"
            .ServerName = source.ActiveDirectoryDomain
            .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
            SetEditFlag(.EditFlag)
        End With

        Return objTmp
    End Function

#End Region

    ''' <summary>
    ''' EditFlag設定
    ''' </summary>
    ''' <param name="enmEditFlag">[I]変換元フラグ</param>
    Private Shared Sub SetEditFlag(ByRef enmEditFlag As DataObjectV345.Device.Common.CEnumDefine.EEditFlag)

        ' V345 Add EditFlag
        Select Case enmEditFlag
            ' Only Registered is changed, to Appended; every other flag is left as it is. Because
            ' the flag is taken ByRef, callers can pass an entry's EditFlag property and VB writes
            ' the result back to it.
            Case DataObjectV345.Device.Common.CEnumDefine.EEditFlag.Registered
                enmEditFlag = DataObjectV345.Device.Common.CEnumDefine.EEditFlag.Appended
        End Select

    End Sub

End Class
End Namespace
