' Converts a V31 user-authentication settings object into its V53 counterpart. ConvertItem walks
' the whole settings tree. It copies plain values and passes flag members through Common.CCommon
' helpers. It also derives the newer "All", "BlackOnly" and "Off" function limits from the older
' on/off and colour settings, and builds an authentication server list that always ends with 20
' entries. The ConvertList overloads each convert one nested item for ConvertItem, and SetEditFlag
' adjusts the edit flag of each server entry they build. The class has no fields, so calls share
' no state.
Namespace V31toV53.UserAuth
''' <summary>
''' Holds only Shared conversion methods, so it is used without an instance.
''' </summary>
Public Class CAuthSetting
#Region " 静的メソッド（パブリック）"

    ''' <summary>
    ''' 設定値(CAuthSetting)を変換して取得します。
    ''' </summary>
    ''' <param name="source">変換前データクラス</param>
    ''' <param name="dest">変換後データクラス</param>
    ''' <returns>変換後データクラス</returns>
    ''' <remarks>省略可能なフィールドは引数の数を変更する事で</remarks>
    Public Shared Function ConvertItem(ByVal source As v3.DataObjectV31.Device.UserAuth.CAuthSetting, ByRef dest As v4.DataObjectV53.Device.UserAuth.CAuthSetting) As v4.DataObjectV53.Device.UserAuth.CAuthSetting
        ' Loop counter reused by both passes over the source ActiveDirectoryDomainInfoList.
        Dim i As Integer = 0
        '変換先オブジェクトの生成
        If dest Is Nothing Then
            ' Because dest is ByRef, the caller's variable receives this new object as well as the
            ' return value. An existing dest is filled in place, so any target member not assigned
            ' below keeps the value it already held.
            dest = New v4.DataObjectV53.Device.UserAuth.CAuthSetting
        End If

        ' Holds the source AuthType for the later test that decides whether server entries are
        ' built from the source at all.
        Dim srcAuthType As String

        With dest
            'Item
            .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
            'CommonMode
            With .CommonMode
                'LimitAction,NoAuthPrint,NoAuthPullScan
                .LimitAction = source.CommonMode.LimitAction
                ' Source flag members pass through Common.CCommon.ChengeBoolean to fill the
                ' Is-prefixed boolean members of the target.
                .IsNoAuthPrintOn = Common.CCommon.ChengeBoolean(source.CommonMode.NoAuthPrintOn)
                .IsNoAuthPullScanOn = Common.CCommon.ChengeBoolean(source.CommonMode.NoAuthPullScanOn)
            End With
            'AuthMode
            With .AuthMode
                'AuthType
                srcAuthType = source.AuthMode.AuthType
                .AuthType = source.AuthMode.AuthType

                .IsListOn = Common.CCommon.ChengeBoolean(source.AuthMode.ListOn)
                .AssignedAuthUser = source.AuthMode.AssignedAuthUser
                .IsPublicUser = Common.CCommon.ChengeBoolean(source.AuthMode.PublicUser)
                .IsBoxAdmin = Common.CCommon.ChengeBoolean(source.AuthMode.BoxAdmin)
                With .ServerSetting
                    'FunctionLimit
                    With .FunctionLimit
                        .IsEnablePrint = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrint)
                        .IsEnableScan = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableScan)
                        .IsEnableFaxSend = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend)
                        .IsEnableCopy = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableCopy)
                        .IsEnablePrintSend = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend)
                        .IsEnableBox = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableBox)

                        ' The three-state values are chosen from the source's IsEnable members,
                        ' not the Enable members converted just above. On the server side each one
                        ' only becomes "All" or "Off", never "BlackOnly".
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
                    'ServerType,ActiveDirectoryDomain,NtlmDomain,NdsTree,NdsContext,
                    'AuthenticationWithPassword,DefaultActiveDirectoryDomain
                    .ServerType = source.AuthMode.ServerSetting.ServerType
                    .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
                    .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
                    .NdsTree = source.AuthMode.ServerSetting.NdsTree
                    .NdsContext = source.AuthMode.ServerSetting.NdsContext
                    .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword
                    .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
                    'ActiveDirectoryDomainInfoList
                    .ActiveDirectoryDomainInfoList = New DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList
                    ' Copies every domain entry into the new list. Passing Nothing makes
                    ' ConvertList create a fresh target object for each entry.
                    For i = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                        .ActiveDirectoryDomainInfoList.Add(ConvertList( _
                                                                source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(i), Nothing))
                    Next
                    ' iIdx is the first slot number the padding loop below will fill. It stays 1
                    ' when no entries are taken from the source.
                    Dim iIdx As Integer = 1

                    .AuthenticationServerInfoList = New DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfoList
                    ' Source entries are taken only when AuthType is "Server" and ServerType is
                    ' one of the three cases below. Any other value leaves the whole list to the
                    ' padding loop, which then fills slots 1 to 20.
                    If srcAuthType = "Server" Then
                        Select Case source.AuthMode.ServerSetting.ServerType
                            Case "ActiveDirectory"
                                ' For Active Directory the default server is the source default
                                ' domain. Nds and Ntlm instead point at slot "1", the single entry
                                ' built from the server setting.
                                .DefaultServer = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
                                .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                iIdx = 2
                                For i = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                                    ' Only the first 19 domain entries are kept, so together with
                                    ' the entry in slot 1 there are at most 20. These entries keep
                                    ' their own source Index values, while iIdx just counts them;
                                    ' for example, 3 domains leave iIdx at 5.
                                    If i < 19 Then
                                        .AuthenticationServerInfoList.Add(ConvertList( _
                                            source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(i)))
                                        iIdx += 1
                                    End If
                                Next
                            Case "Nds"
                                .DefaultServer = "1"
                                .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                iIdx = 2
                            Case "Ntlm"
                                .DefaultServer = "1"
                                .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                iIdx = 2
                        End Select
                    End If

                    ' Pads the list with empty entries numbered iIdx to 20, so it always ends with
                    ' 20 entries. With 3 domains that is 1 + 3 + slots 5..20 (16) = 20. iIdx
                    ' reaches 21 only when 19 domains were kept, and then nothing is added.
                    If iIdx <= 20 Then
                        For i = iIdx To 20
                            ' A new object for each slot, with only Index set, written as a
                            ' string.
                            Dim ServerInfo As New DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo
                            ServerInfo.Index = i.ToString()
                            .AuthenticationServerInfoList.Add(ServerInfo)
                        Next
                    End If
                End With
            End With
            'TrackMode
            With .TrackMode
                'TrackType
                .TrackType = source.TrackMode.TrackType
            End With
            'PublicUserSetting
            With .PublicUserSetting
                'AuthNo,UserType,Address,UserName,OverWritePassword,Password
                'TargetTrackType,TrackID,TrackName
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
                    .IsEnablePrint = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrint)
                    .IsEnableScan = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableScan)
                    .IsEnablePrintSend = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrintSend)
                    .IsEnableCopy = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableCopy)
                    .IsEnableFaxSend = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableFaxSend)
                    .IsEnableBox = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableBox)

                    ' Print, print-send and copy limits follow the source colour and
                    ' black-and-white print permissions: colour allowed gives "All", and only
                    ' black-and-white allowed gives "BlackOnly". If the function is enabled but
                    ' neither permission is true, the target value is not assigned and keeps
                    ' whatever dest already held.
                    If source.PublicUserSetting.FunctionLimit.IsEnablePrint Then
                        If source.PublicUserSetting.ColorPrint.IsPrint = True Then
                            .EnablePrint2 = "All"
                        ElseIf source.PublicUserSetting.BwPrint.IsPrint = True Then
                            .EnablePrint2 = "BlackOnly"
                        End If
                    Else
                        .EnablePrint2 = "Off"
                    End If

                    If source.PublicUserSetting.FunctionLimit.IsEnablePrintSend Then
                        If source.PublicUserSetting.ColorPrint.IsPrint = True Then
                            .EnablePrintSend2 = "All"
                        ElseIf source.PublicUserSetting.BwPrint.IsPrint = True Then
                            .EnablePrintSend2 = "BlackOnly"
                        End If
                    Else
                        .EnablePrintSend2 = "Off"
                    End If

                    ' Scan and fax send read ColorSend instead. With colour sending off, an
                    ' enabled function becomes "BlackOnly", so every path here assigns a value.
                    If source.PublicUserSetting.FunctionLimit.IsEnableScan Then
                        If source.PublicUserSetting.ColorSend.IsSend = True Then
                            .EnableScan2 = "All"
                        Else
                            .EnableScan2 = "BlackOnly"
                        End If
                    Else
                        .EnableScan2 = "Off"
                    End If

                    If source.PublicUserSetting.FunctionLimit.IsEnableCopy Then
                        If source.PublicUserSetting.ColorPrint.IsPrint = True Then
                            .EnableCopy2 = "All"
                        ElseIf source.PublicUserSetting.BwPrint.IsPrint = True Then
                            .EnableCopy2 = "BlackOnly"
                        End If
                    Else
                        .EnableCopy2 = "Off"
                    End If

                    If source.PublicUserSetting.FunctionLimit.IsEnableFaxSend Then
                        If source.PublicUserSetting.ColorSend.IsSend = True Then
                            .EnableFaxSend2 = "All"
                        Else
                            .EnableFaxSend2 = "BlackOnly"
                        End If
                    Else
                        .EnableFaxSend2 = "Off"
                    End If
                End With
                'TotalPrint
                With .TotalPrint
                    ' Limit values are copied unchanged; only the on/off members go through
                    ' ChengeBoolean.
                    .Limit = source.PublicUserSetting.TotalPrint.Limit
                    .IsLimitOn = Common.CCommon.ChengeBoolean(source.PublicUserSetting.TotalPrint.LimitOn)
                End With
                'BwPrint
                With .BwPrint
                    ' The target IsPrint set here comes from the source Print member, while the
                    ' limit decisions above read the source's IsPrint member.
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
                With .ColorSend
                    .IsSend = Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorSend.Send)
                End With
            End With

        End With
        ' The same object the caller's dest variable now refers to.
        Return dest
    End Function 'ConvertItem

    ''' <summary>
    ''' Active Directory ドメイン 情報(CActiveDirectoryDomainInfo)を変換して取得します。
    ''' </summary>
    ''' <param name="source">変換前データクラス</param>
    ''' <param name="dest">変換後データクラス</param>
    ''' <returns>変換後データクラス</returns>
    ''' <remarks>省略可能なフィールドは引数の数を変更する事で</remarks>
    Public Shared Function ConvertList(ByVal source As v3.DataObjectV31.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, _
                                       ByRef dest As v4.DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) _
                                                                    As v4.DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
        '変換先オブジェクトの生成
        If dest Is Nothing Then
            ' As in ConvertItem, a dest passed in is overwritten in place and is also returned.
            dest = New v4.DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
        End If


        With dest
            ' Index, Entry and domain are copied unchanged. Unlike the one-argument overload,
            ' Entry is not converted to a boolean here.
            .Index = source.Index
            .Entry = source.Entry
            .ActiveDirectoryDomain = source.ActiveDirectoryDomain
        End With

        Return dest
    End Function 'ConvertList
    ''' <summary>
    ''' サーバー設定(CServerSetting)を認証サーバー情報に変換して取得します。
    ''' </summary>
    ''' <param name="source">変換前データクラス</param>
    ''' <returns>変換後データクラス</returns>
    ''' <remarks>省略可能なフィールドは引数の数を変更する事で</remarks>
    Public Shared Function ConvertList(ByVal source As v3.DataObjectV31.Device.UserAuth.Parameter.CServerSetting) _
                               As v4.DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo
        ' Always a new object, since this overload takes no dest parameter.
        Dim dest As New v4.DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo

        With dest
            ' Only the three known server types fill the entry. Each goes in slot "1" with
            ' IsEntryInfo on, and ServerName is taken from the field matching the type: domain,
            ' NDS tree or NTLM domain. Any other ServerType returns the object with none of these
            ' members set. ConvertItem calls this only inside matching cases.
            Select Case source.ServerType
                Case "ActiveDirectory"
                    .Index = "1"
                    .IsEntryInfo = True
                    .ServerName = source.ActiveDirectoryDomain
                    .ServerType = "ActiveDirectory"
                    .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
                    ' The edit flag goes through SetEditFlag, which turns Appended into Modified.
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

        Return dest
    End Function 'ConvertList
    ''' <summary>
    ''' Active Directory ドメイン 情報(CActiveDirectoryDomainInfo)を変換して取得します。
    ''' </summary>
    ''' <param name="source">変換前データクラス</param>
    ''' <returns>変換後データクラス</returns>
    ''' <remarks>省略可能なフィールドは引数の数を変更する事で</remarks>
    Public Shared Function ConvertList(ByVal source As v3.DataObjectV31.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) _
                               As v4.DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo
        ' Builds an authentication server entry from a domain entry for ConvertItem's server list,
        ' rather than a domain entry like the two-argument overload.
        Dim dest As New v4.DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo

        With dest
            ' Keeps the source Index, so these entries' slot numbers come from the source, not
            ' from ConvertItem's iIdx.
            .Index = source.Index
            ' Entry is converted to a boolean here, whereas the two-argument overload copies it as
            ' it is.
            .IsEntryInfo = Common.CCommon.ChengeBoolean(source.Entry)
            .ServerType = "ActiveDirectory"
            .ServerName = source.ActiveDirectoryDomain
            .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
            SetEditFlag(.EditFlag)
        End With

        Return dest
    End Function 'ConvertList
#End Region

    ''' <summary>
    ''' Appended becomes Modified, and every other value is left as it is. ByRef lets it change the
    ''' member passed in directly.
    ''' </summary>
    Private Shared Sub SetEditFlag(ByRef enmEditFlag As v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag)
        Select Case enmEditFlag
            Case DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Appended
                enmEditFlag = DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Modified
        End Select
    End Sub


End Class
End Namespace
