' Converts a V30 user-authentication setting into its V50 counterpart, field by field. ConvertItem
' fills the target's common, authentication, server, track and public-user sections from the
' source. It turns V30 values into booleans through CCommon.ChengeBoolean and derives the newer
' "2" function limits from the old flags. The ConvertList overloads build single entries: one
' copies an Active Directory domain entry, and the other two build authentication-server entries
' from the server setting or from a domain entry, each passed through SetEditFlag. The
' authentication server list is rebuilt from scratch and always ends with 20 entries.
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV50.Device
Imports DRADEVIO.bt.psa.v4.DataConvertV54.UnityToUnity.V30toV50.Common
Namespace V30toV50.UserAuth

''' <summary>
''' Holds only shared members and keeps no state of its own; every call works solely on the objects
''' passed in.
''' </summary>
Public Class CAuthSetting

    ''' <summary>
    ''' dest is ByRef. When the caller passes Nothing, a new V50 object is created, stored back into
    ''' the caller's variable and also returned. When dest is given, its fields are overwritten in
    ''' place, and its two lists are replaced by new ones rather than merged.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As v3.DataObjectV30.Device.UserAuth.CAuthSetting, ByRef dest As v4.DataObjectV50.Device.UserAuth.CAuthSetting) As v4.DataObjectV50.Device.UserAuth.CAuthSetting

        If dest Is Nothing Then
            dest = New v4.DataObjectV50.Device.UserAuth.CAuthSetting
        End If

        ' Keeps the source authentication type so the server-list step further down can test it
        ' after the nested With blocks have switched to other objects.
        Dim AuthType As String
        Dim i As Integer
        ' index is the counter for all three loops, while i tracks the next free server-list slot,
        ' starting at 1.
        Dim index As Integer

        With dest
            'パラメータ(編集判断フラグ）
            .EditFlag = CCommon.GetEditFlag(source.EditFlag)

            '共通設定
            With .CommonMode
                .LimitAction = source.CommonMode.LimitAction
                .IsNoAuthPrintOn = CCommon.ChengeBoolean(source.CommonMode.NoAuthPrintOn)
                .IsNoAuthPullScanOn = CCommon.ChengeBoolean(source.CommonMode.NoAuthPullScanOn)
            End With

            '認証方式
            With .AuthMode
                AuthType = source.AuthMode.AuthType
                ' The authentication type string is copied unchanged, with no mapping between
                ' versions.
                .AuthType = source.AuthMode.AuthType
                .IsListOn = CCommon.ChengeBoolean(source.AuthMode.ListOn)
                .AssignedAuthUser = source.AuthMode.AssignedAuthUser
                .IsPublicUser = CCommon.ChengeBoolean(source.AuthMode.PublicUser)
                .IsBoxAdmin = CCommon.ChengeBoolean(source.AuthMode.BoxAdmin)

                'サーバー設定
                With .ServerSetting
                    With .FunctionLimit
                        .IsEnablePrint = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrint)
                        .IsEnableScan = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableScan)
                        .IsEnableFaxSend = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend)
                        .IsEnableCopy = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableCopy)
                        .IsEnablePrintSend = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend)
                        .IsEnableBox = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableBox)


                        ' Server-side "2" values have only two states: an enabled source flag
                        ' gives "All" and a disabled one gives "Off". No "BlackOnly" is produced
                        ' here, and Box has no "2" counterpart.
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
                    .ServerType = source.AuthMode.ServerSetting.ServerType
                    .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
                    .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
                    .NdsTree = source.AuthMode.ServerSetting.NdsTree
                    .NdsContext = source.AuthMode.ServerSetting.NdsContext
                    .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword

                    'V30.14更新
                    .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain

                    'V30.14更新
                    '画面の制約でソースのリストが複数だが
                    'Dest側はリストをクリアした後ソースの個数分追加する
                    'サーバ依存の項目の為、サーバ種別が変わったらクリアする前提。
                    .ActiveDirectoryDomainInfoList = New v4.DataObjectV50.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList

                    ' Each source entry is passed with Nothing as dest, so every element is a
                    ' fresh V50 object. An empty source list leaves an empty target list.
                    For index = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                        .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(index), Nothing))
                    Next

                    '認証サーバーリストは順番が変わるのでここでVer4にある認証サーバーリストに追加していく
                    i = 1
                    ' The server list is filled in slot order: first the primary server from the
                    ' server setting, then, for Active Directory only, the extra domains, and last
                    ' blank placeholders up to slot 20.
                    .AuthenticationServerInfoList = New v4.DataObjectV50.Device.UserAuth.Parameter.CAuthenticationServerInfoList
                    ' Only the "Server" authentication type adds real entries. Any other type, or
                    ' a server type other than the three handled, leaves i at 1, so all 20 slots
                    ' become placeholders.
                    If AuthType = "Server" Then

                        If source.AuthMode.ServerSetting.ServerType = "ActiveDirectory" Then

                            ' For Active Directory the default server is the default domain name.
                            ' Nds and Ntlm use "1", which matches the Index that ConvertList gives
                            ' the primary entry.
                            .DefaultServer = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
                            .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                            i = 2

                            For index = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                                ' Caps the extra domains at 19 so that, with the primary entry,
                                ' real entries never exceed 20; any later domains are dropped.
                                ' Each added domain advances i, so 3 domains leave i at 5.
                                If index < 19 Then
                                    .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(index)))
                                    i += 1
                                End If
                            Next
                        ElseIf source.AuthMode.ServerSetting.ServerType = "Nds" Then
                            .DefaultServer = "1"
                            .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                            i = 2
                        ElseIf source.AuthMode.ServerSetting.ServerType = "Ntlm" Then
                            .DefaultServer = "1"
                            .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                            i = 2
                        End If
                    End If
                    ' This is false only when 19 or more domains were added and i reached 21.
                    ' Otherwise the loop pads from i to 20. With 3 domains it adds slots 5 to 20,
                    ' 16 placeholders, giving 1 + 3 + 16 = 20 entries.
                    If i <= 20 Then
                        For index = i To 20
                            Dim tmpAuthenticationServerInfo As v4.DataObjectV50.Device.UserAuth.Parameter.CAuthenticationServerInfo = New v4.DataObjectV50.Device.UserAuth.Parameter.CAuthenticationServerInfo
                            ' Placeholder Index values continue from i as strings, such as "5".
                            ' The domain entries before them keep their source Index values, and
                            ' nothing here renumbers them.
                            tmpAuthenticationServerInfo.Index = index.ToString
                            .AuthenticationServerInfoList.Add(tmpAuthenticationServerInfo)
                        Next


                    End If

                End With

            End With

            'トラックモード
            With .TrackMode
                ' Track mode carries only its type across.
                .TrackType = source.TrackMode.TrackType
            End With

            '公共ユーザー設定
            With .PublicUserSetting
                .AuthNo = source.PublicUserSetting.AuthNo
                .UserType = source.PublicUserSetting.UserType
                .Address = source.PublicUserSetting.Address
                .UserName = source.PublicUserSetting.UserName
                .OverWritePassword = source.PublicUserSetting.OverWritePassword
                ' The password is copied as is, together with OverWritePassword, with no
                ' conversion applied.
                .Password = source.PublicUserSetting.Password

                .TargetTrackType = source.PublicUserSetting.TargetTrackType
                .TrackID = source.PublicUserSetting.TrackID
                .TrackName = source.PublicUserSetting.TrackName

                'ファンクション制限
                With .FunctionLimit
                    .IsEnablePrint = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrint)
                    .IsEnableScan = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableScan)
                    .IsEnablePrintSend = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrintSend)
                    .IsEnableCopy = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableCopy)
                    .IsEnableFaxSend = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableFaxSend)
                    .IsEnableBox = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableBox)

                    ' For print, print-send and copy, the choice between "All" and "BlackOnly"
                    ' comes from the source colour and monochrome print flags, with colour taking
                    ' precedence. If the function is enabled but neither flag is set, no branch
                    ' assigns the value, so the target keeps whatever it already held, which is
                    ' its default on a newly created dest.
                    If source.PublicUserSetting.FunctionLimit.IsEnablePrint Then
                        If source.PublicUserSetting.ColorPrint.IsPrint Then
                            .EnablePrint2 = "All"
                        ElseIf source.PublicUserSetting.BwPrint.IsPrint Then
                            .EnablePrint2 = "BlackOnly"
                        End If
                    Else
                        .EnablePrint2 = "Off"
                    End If

                    If source.PublicUserSetting.FunctionLimit.IsEnablePrintSend Then
                        If source.PublicUserSetting.ColorPrint.IsPrint Then
                            .EnablePrintSend2 = "All"
                        ElseIf source.PublicUserSetting.BwPrint.IsPrint Then
                            .EnablePrintSend2 = "BlackOnly"
                        End If
                    Else
                        .EnablePrintSend2 = "Off"
                    End If


                    ' Scan and fax send use the source ColorSend flag instead and have only two
                    ' enabled outcomes: a set flag gives "All" and anything else gives
                    ' "BlackOnly".
                    If source.PublicUserSetting.FunctionLimit.IsEnableScan Then
                        'v30.9にてColorPrint->ColorSendに変更
                        If source.PublicUserSetting.ColorSend.IsSend Then
                            .EnableScan2 = "All"
                        Else
                            .EnableScan2 = "BlackOnly"
                        End If
                    Else
                        .EnableScan2 = "Off"
                    End If

                    If source.PublicUserSetting.FunctionLimit.IsEnableCopy Then
                        If source.PublicUserSetting.ColorPrint.IsPrint Then
                            .EnableCopy2 = "All"
                        ElseIf source.PublicUserSetting.BwPrint.IsPrint Then
                            .EnableCopy2 = "BlackOnly"
                        End If
                    Else
                        .EnableCopy2 = "Off"
                    End If

                    If source.PublicUserSetting.FunctionLimit.IsEnableFaxSend Then
                        'v30.9にてColorPrint->ColorSendに変更
                        If source.PublicUserSetting.ColorSend.IsSend Then
                            .EnableFaxSend2 = "All"
                        Else
                            .EnableFaxSend2 = "BlackOnly"
                        End If
                    Else
                        .EnableFaxSend2 = "Off"
                    End If
                End With

                'トータルプリント枚数制限
                With .TotalPrint
                    ' Limit values are copied unchanged; only the on/off flags pass through
                    ' ChengeBoolean.
                    .Limit = source.PublicUserSetting.TotalPrint.Limit
                    .IsLimitOn = CCommon.ChengeBoolean(source.PublicUserSetting.TotalPrint.LimitOn)
                End With
                'モノクロプリント枚数制限
                With .BwPrint
                    .IsLimitOn = CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.LimitOn)
                    .IsPrint = CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.Print)
                    .Limit = source.PublicUserSetting.BwPrint.Limit
                End With
                'カラープリント枚数制限
                With .ColorPrint
                    .IsLimitOn = CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.LimitOn)
                    .IsPrint = CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.Print)
                    .Limit = source.PublicUserSetting.ColorPrint.Limit
                End With
                'カラー送信枚数制限
                With .ColorSend
                    ' Colour send has only a send flag, so no limit is copied for it.
                    .IsSend = CCommon.ChengeBoolean(source.PublicUserSetting.ColorSend.Send)
                End With
            End With

        End With
        ' Returns the same object that dest, and therefore the caller's variable, now refers to.
        Return dest
    End Function


    ''' <summary>
    ''' Copies Index, Entry and the domain name unchanged into a V50 domain entry. Like ConvertItem,
    ''' it creates the entry when dest is Nothing and writes it back through the ByRef argument.
    ''' </summary>
    Public Shared Function ConvertList(ByVal source As v3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, _
                                       ByRef dest As v4.DataObjectV50.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As v4.DataObjectV50.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

        If dest Is Nothing Then
            dest = New v4.DataObjectV50.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
        End If
        With dest
            .Index = source.Index
            .Entry = source.Entry
            .ActiveDirectoryDomain = source.ActiveDirectoryDomain
        End With
        Return dest
    End Function
    ''' <summary>
    ''' Builds the primary authentication-server entry. Each handled server type gets Index "1" and
    ''' is marked as entered, and the server name comes from the AD domain, the NDS tree or the NTLM
    ''' domain. A server type outside the three cases returns a new entry with none of these fields
    ''' set.
    ''' </summary>
    Public Shared Function ConvertList(ByVal source As v3.DataObjectV30.Device.UserAuth.Parameter.CServerSetting) As v4.DataObjectV50.Device.UserAuth.Parameter.CAuthenticationServerInfo
        Dim dest As v4.DataObjectV50.Device.UserAuth.Parameter.CAuthenticationServerInfo
        dest = New v4.DataObjectV50.Device.UserAuth.Parameter.CAuthenticationServerInfo
        With dest
            Select Case source.ServerType
                Case "ActiveDirectory"
                    .Index = "1"
                    .IsEntryInfo = True
                    ' In each case ServerName and the type-specific info hold the same source
                    ' value.
                    .ServerName = source.ActiveDirectoryDomain
                    .ServerType = "ActiveDirectory"
                    .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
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
    End Function

    ''' <summary>
    ''' Turns one extra Active Directory domain into a server entry. Unlike the primary entry, its
    ''' Index comes from the source, and its entered flag follows the source Entry value through
    ''' ChengeBoolean.
    ''' </summary>
    Public Shared Function ConvertList(ByVal source As v3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As v4.DataObjectV50.Device.UserAuth.Parameter.CAuthenticationServerInfo
        Dim dest As v4.DataObjectV50.Device.UserAuth.Parameter.CAuthenticationServerInfo
        dest = New v4.DataObjectV50.Device.UserAuth.Parameter.CAuthenticationServerInfo
        With dest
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
    ''' Changes only Deleted to Registered and leaves any other flag value as it is. Because the
    ''' parameter is ByRef, a property passed in receives the result when the call returns.
    ''' </summary>
    Private Shared Sub SetEditFlag(ByRef enmEditFlag As v4.DataObjectV50.Device.Common.CEnumDefine.EEditFlag)
        Select Case enmEditFlag
            Case v4.DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Deleted
                enmEditFlag = v4.DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Registered
        End Select
    End Sub


End Class
End Namespace
