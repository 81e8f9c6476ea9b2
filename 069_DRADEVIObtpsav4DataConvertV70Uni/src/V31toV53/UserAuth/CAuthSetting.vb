' Converts a V31 user-authentication setting object into its V53 counterpart, field by field.
' ConvertItem walks the source tree one section at a time: common mode, then authentication mode
' with its server setting, then track mode, then public user. Along the way it passes flag values
' through Common.CCommon.ChengeBoolean and derives the newer All/BlackOnly/Off function-limit
' strings. The ConvertList overloads turn a V31 domain entry or the V31 server setting into V53
' list items, and SetEditFlag adjusts the edit flag of each authentication server entry they
' build. The V53 authentication server list is always filled to twenty entries, with unused slots
' padded by blank entries.
Imports DRADEVIO.bt.psa.v4.DataObjectV53
Imports DRADEVIO.bt.psa.v3.DataObjectV31
Imports DRADEVIO.bt.psa.v4.DataConvertV70.UnityToUnity.V31toV53

Namespace V31toV53.UserAuth
''' <summary>
''' Holds only shared conversion functions and keeps no state, so its calls can be made in any
''' order.
''' </summary>
Public Class CAuthSetting
    ''' <summary>
    ''' Fills dest from source and returns the same object. When dest is Nothing, a new instance is
    ''' created and handed back through the ByRef parameter. Values already in a passed dest are
    ''' overwritten, except where a branch below assigns nothing. Source and its nested sections are
    ''' read without any Nothing check, so they must all be present.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As bt.psa.v3.DataObjectV31.Device.UserAuth.CAuthSetting, _
                                       ByRef dest As bt.psa.v4.DataObjectV53.Device.UserAuth.CAuthSetting) As bt.psa.v4.DataObjectV53.Device.UserAuth.CAuthSetting
        ' Loop counter shared by both domain loops and the padding loop; each For resets it before
        ' use.
        Dim Index As Integer = 0
        ' Keeps the V31 authentication type so that the server list below is built from source
        ' server data only when the type equals "Server".
        Dim data As String

        If (dest Is Nothing) Then
            dest = New bt.psa.v4.DataObjectV53.Device.UserAuth.CAuthSetting()
        End If
        With dest
            .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
            With .CommonMode
                .LimitAction = source.CommonMode.LimitAction
                ' Common-mode and auth-mode flags go through ChengeBoolean, while LimitAction,
                ' AuthType and AssignedAuthUser are copied as they are.
                .IsNoAuthPrintOn = Common.CCommon.ChengeBoolean(source.CommonMode.NoAuthPrintOn)
                .IsNoAuthPullScanOn = Common.CCommon.ChengeBoolean(source.CommonMode.NoAuthPullScanOn)
            End With
            With .AuthMode
                data = source.AuthMode.AuthType
                .AuthType = source.AuthMode.AuthType
                .IsListOn = Common.CCommon.ChengeBoolean(source.AuthMode.ListOn)
                .AssignedAuthUser = source.AuthMode.AssignedAuthUser
                .IsPublicUser = Common.CCommon.ChengeBoolean(source.AuthMode.PublicUser)
                .IsBoxAdmin = Common.CCommon.ChengeBoolean(source.AuthMode.BoxAdmin)

                With .ServerSetting
                    ' Next free slot number in the authentication server list, counted from 1; the
                    ' padding loop fills from here up to 20.
                    Dim ftmp As Integer
                    'ﾕｰｻﾞｰ認証設定
                    With .FunctionLimit
                        .IsEnablePrint = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrint)
                        .IsEnableScan = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableScan)
                        .IsEnableFaxSend = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend)
                        .IsEnableCopy = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableCopy)
                        .IsEnablePrintSend = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend)
                        .IsEnableBox = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableBox)
                        ' The server-side per-function strings only ever take All or Off. They are
                        ' read from the source's IsEnable* properties, not from the Enable* values
                        ' converted just above.
                        If (source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy) Then
                            .EnableCopy2 = "All"
                        Else
                            .EnableCopy2 = "Off"
                        End If
                        If (source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan) Then
                            .EnableScan2 = "All"
                        Else
                            .EnableScan2 = "Off"
                        End If
                        If (source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend) Then
                            .EnablePrintSend2 = "All"
                        Else
                            .EnablePrintSend2 = "Off"
                        End If
                        If (source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend) Then
                            .EnableFaxSend2 = "All"
                        Else
                            .EnableFaxSend2 = "Off"
                        End If
                        If (source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint) Then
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
                    ' A fresh list replaces any existing one, so a reused dest gets no duplicate
                    ' entries. Each source entry goes through the two-argument ConvertList with
                    ' Nothing, so it becomes a new V53 object.
                    .ActiveDirectoryDomainInfoList = New bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList
                    For Index = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                        .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(Index), Nothing))
                    Next
                    ' Starting at 1 means that when nothing is added below, the padding fills all
                    ' twenty slots from slot 1.
                    ftmp = 1
                    .AuthenticationServerInfoList = New v4.DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfoList()
                    ' Entries come from the source server setting only for Server authentication.
                    ' Otherwise, or for an unmatched server type, ftmp stays 1 and the list ends
                    ' up as twenty blank slots.
                    If (data = "Server") Then
                        Select Case (source.AuthMode.ServerSetting.ServerType)
                            Case "ActiveDirectory"
                                ' For Active Directory the default server is the default domain
                                ' name, whereas Nds and Ntlm point at "1".
                                .DefaultServer = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
                                ' The first entry is built from the flat server setting and always
                                ' gets Index "1"; the domain entries follow it.
                                .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                ftmp = 2
                                For Index = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                                    ' Caps the domain entries at 19 so that, together with the
                                    ' first entry, the list never passes 20. For example, 25
                                    ' source domains add only the first 19 and leave ftmp at 21,
                                    ' so no padding follows.
                                    If Index < 19 Then
                                        .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(Index)))
                                        ftmp = ftmp + 1
                                    End If
                                Next
                            Case "Nds"
                                ' Points at the single entry, whose Index the server-setting
                                ' ConvertList sets to "1".
                                .DefaultServer = "1"
                                .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                ftmp = 2
                            Case "Ntlm"
                                .DefaultServer = "1"
                                .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                ftmp = 2
                        End Select
                    End If
                    ' Pads the list to exactly 20 entries with blank items numbered by slot. With
                    ' 3 domains, entries 1 to 4 are filled, ftmp is 5, and slots 5 to 20 add 16
                    ' blanks. Padded entries take the slot number as Index, while domain entries
                    ' keep the source's own Index.
                    If (ftmp <= 20) Then
                        For Index = ftmp To 20
                            Dim info As New v4.DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo
                            info.Index = Index.ToString
                            .AuthenticationServerInfoList.Add(info)
                        Next
                    End If
                End With
            End With
            .TrackMode.TrackType = source.TrackMode.TrackType

            '一般ユーザー設定
            With .PublicUserSetting
                ' Public user identity and tracking fields, including the password, are copied
                ' unchanged.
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
                    .IsEnablePrint = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrint)
                    .IsEnableScan = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableScan)
                    .IsEnablePrintSend = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrintSend)
                    .IsEnableCopy = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableCopy)
                    .IsEnableFaxSend = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableFaxSend)
                    .IsEnableBox = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableBox)
                    ' When print is allowed, colour permission gives All, and failing that,
                    ' black-and-white permission gives BlackOnly. If neither source IsPrint flag
                    ' is set, EnablePrint2 is not assigned and keeps its prior value. These checks
                    ' read the source flags, not the converted BwPrint and ColorPrint set further
                    ' down.
                    If (source.PublicUserSetting.FunctionLimit.IsEnablePrint) Then
                        If source.PublicUserSetting.ColorPrint.IsPrint Then
                            .EnablePrint2 = "All"
                        ElseIf source.PublicUserSetting.BwPrint.IsPrint Then
                            .EnablePrint2 = "BlackOnly"
                        End If
                    Else
                        .EnablePrint2 = "Off"
                    End If
                    If (source.PublicUserSetting.FunctionLimit.IsEnablePrintSend) Then
                        If source.PublicUserSetting.ColorPrint.IsPrint Then
                            .EnablePrintSend2 = "All"
                        ElseIf source.PublicUserSetting.BwPrint.IsPrint Then
                            .EnablePrintSend2 = "BlackOnly"
                        End If
                    Else
                        .EnablePrintSend2 = "Off"
                    End If
                    ' Scan and fax are graded by the source colour-send flag instead. Without
                    ' colour send, an enabled function becomes BlackOnly, so these two strings are
                    ' assigned on every path.
                    If (source.PublicUserSetting.FunctionLimit.IsEnableScan) Then
                        If source.PublicUserSetting.ColorSend.IsSend Then
                            .EnableScan2 = "All"
                        Else
                            .EnableScan2 = "BlackOnly"
                        End If
                    Else
                        .EnableScan2 = "Off"
                    End If
                    ' Copy is graded by the print flags, with the same unassigned case as print
                    ' when neither colour nor black-and-white print is allowed.
                    If (source.PublicUserSetting.FunctionLimit.IsEnableCopy) Then
                        If source.PublicUserSetting.ColorPrint.IsPrint Then
                            .EnableCopy2 = "All"
                        ElseIf source.PublicUserSetting.BwPrint.IsPrint Then
                            .EnableCopy2 = "BlackOnly"
                        End If
                    Else
                        .EnableCopy2 = "Off"
                    End If

                    If (source.PublicUserSetting.FunctionLimit.IsEnableFaxSend) Then
                        If source.PublicUserSetting.ColorSend.IsSend Then
                            .EnableFaxSend2 = "All"
                        Else
                            .EnableFaxSend2 = "BlackOnly"
                        End If
                    Else
                        .EnableFaxSend2 = "Off"
                    End If
                End With
                'トータル印刷の制限
                With .TotalPrint
                    ' Limit values are copied as they are; only the on/off flags go through
                    ' ChengeBoolean.
                    .Limit = source.PublicUserSetting.TotalPrint.Limit
                    .IsLimitOn = Common.CCommon.ChengeBoolean(source.PublicUserSetting.TotalPrint.LimitOn)
                End With
                'モノクロ印刷
                With .BwPrint
                    .IsLimitOn = Common.CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.LimitOn)
                    .IsPrint = Common.CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.Print)
                    .Limit = source.PublicUserSetting.BwPrint.Limit
                End With
                'カラー印刷
                With .ColorPrint
                    .IsLimitOn = Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.LimitOn)
                    .IsPrint = Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.Print)
                    .Limit = source.PublicUserSetting.ColorPrint.Limit
                End With
                'カラー送信
                .ColorSend.IsSend = Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorSend.Send)
            End With
        End With
        ' The returned object is the one left in dest, so callers can use either.
        Return dest
    End Function


    ''' <summary>
    ''' Copies index, entry and domain name into dest, creating dest when it is Nothing, and returns
    ''' it. No value is converted on the way.
    ''' </summary>
    Public Shared Function ConvertList(ByVal source As bt.psa.v3.DataObjectV31.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, _
                                       ByRef dest As bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
        If (dest Is Nothing) Then
            dest = New bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo()
        End If
        With dest
            .Index = source.Index
            .Entry = source.Entry
            .ActiveDirectoryDomain = source.ActiveDirectoryDomain
        End With
        Return dest
    End Function
    ''' <summary>
    ''' Builds the first authentication server entry (Index "1", marked as entered) from the flat
    ''' V31 server setting. The server name comes from the field that matches the type: the domain
    ''' for ActiveDirectory, the tree for Nds, the domain for Ntlm. For any other server type, the
    ''' new object is returned with none of these fields set and its edit flag untouched.
    ''' </summary>
    Public Shared Function ConvertList(ByVal source As bt.psa.v3.DataObjectV31.Device.UserAuth.Parameter.CServerSetting) _
                                    As bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo
        Dim reVal As New bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo()
        With reVal
            Select Case source.ServerType
                Case "ActiveDirectory"
                    .Index = "1"
                    .IsEntryInfo = True
                    .ServerName = source.ActiveDirectoryDomain
                    .ServerType = "ActiveDirectory"
                    ' ActiveDirectoryInfo, NdsInfo and NtlmInfo are assigned into without being
                    ' created here, so the new V53 object must already hold them.
                    .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
                    SetEditFlag(reVal.EditFlag)
                Case "Nds"
                    .Index = "1"
                    .IsEntryInfo = True
                    .ServerType = "Nds"
                    .ServerName = source.NdsTree
                    .NdsInfo.NdsTree = source.NdsTree
                    .NdsInfo.NdsContext = source.NdsContext
                    SetEditFlag(reVal.EditFlag)
                Case "Ntlm"
                    .Index = "1"
                    .IsEntryInfo = True
                    .ServerType = "Ntlm"
                    .ServerName = source.NtlmDomain
                    .NtlmInfo.NtlmDomain = source.NtlmDomain
                    SetEditFlag(reVal.EditFlag)
            End Select
        End With
        Return reVal
    End Function
    ''' <summary>
    ''' Turns one V31 Active Directory domain entry into an authentication server entry. It keeps
    ''' the source Index and converts its Entry value to IsEntryInfo. The domain name serves as both
    ''' the server name and the Active Directory domain.
    ''' </summary>
    Public Shared Function ConvertList(ByVal source As bt.psa.v3.DataObjectV31.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) _
                            As bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo
        Dim reVal As New bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo() With _
            {
                .Index = source.Index, _
                .IsEntryInfo = Common.CCommon.ChengeBoolean(source.Entry), _
                .ServerType = "ActiveDirectory", _
                .ServerName = source.ActiveDirectoryDomain}
        reVal.ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
        SetEditFlag(reVal.EditFlag)
        Return reVal
    End Function
    ''' <summary>
    ''' Changes a Deleted edit flag to Modified through the ByRef parameter; every other value is
    ''' left as it was.
    ''' </summary>
    Private Shared Sub SetEditFlag(ByRef enmEditFlag As v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag)
        Select Case (enmEditFlag)
            Case DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Deleted
                enmEditFlag = DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Modified
        End Select
    End Sub

End Class
End Namespace
