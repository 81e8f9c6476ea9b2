' Converts a v3 user-authentication setting object into its v5 counterpart, field by field, inside
' nested With blocks that mirror both object trees. ConvertItem is the entry point: it copies the
' common, authentication, tracking and public-user sections. It calls the ConvertList overloads to
' turn v3 Active Directory domain entries and the v3 server setting into v5 list items. When the
' authentication type is "Server", it also builds a new v5 server list that always ends up with 20
' entries, padded with blank ones where needed. Boolean-like v3 values go through
' CCommon.ChengeBoolean, and the v5 "…2" function fields are derived as "All", "BlackOnly" or
' "Off".
Namespace V30toV50.UserAuth
Public Class CAuthSetting
    ''' <summary>
    ''' Fills dest from source and returns it. Because dest is ByRef, a caller passing Nothing gets
    ''' the newly created object both in its own variable and as the return value; a caller passing
    ''' an existing object has its fields overwritten in place.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CAuthSetting, _
                                       ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.CAuthSetting) As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.CAuthSetting

        Dim i As Integer = 0
        If dest Is Nothing Then
            dest = New DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.CAuthSetting()
        End If

        With dest
            ' The edit flag is not copied directly but mapped to the v5 enumeration through
            ' CCommon.GetEditFlag.
            .EditFlag = DRADEVIO.bt.psa.v4.DataConvertV64.UnityToUnity.V30toV50.Common.CCommon.GetEditFlag(source.EditFlag)

            With .CommonMode
                .LimitAction = source.CommonMode.LimitAction
                .IsNoAuthPrintOn = Common.CCommon.ChengeBoolean(source.CommonMode.NoAuthPrintOn)
                .IsNoAuthPullScanOn = Common.CCommon.ChengeBoolean(source.CommonMode.NoAuthPullScanOn)

            End With

            ' The v3 authentication type is kept in a local so the server-list branch further down
            ' can test it after leaving the nested With blocks.
            Dim authtype As String
            With .AuthMode
                authtype = source.AuthMode.AuthType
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
                        ' In the server function limit the derived v5 string fields have only two
                        ' states. A true v3 flag gives "All" and anything else gives "Off". There
                        ' is no "BlackOnly" value here, unlike the public-user section.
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

                    ' The v3 server fields are copied unchanged, so the v5 object still carries
                    ' the flat v3-style server data next to the new server list built below.
                    .ServerType = source.AuthMode.ServerSetting.ServerType
                    .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
                    .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
                    .NdsTree = source.AuthMode.ServerSetting.NdsTree
                    .NdsContext = source.AuthMode.ServerSetting.NdsContext
                    .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword
                    .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
                    ' A fresh list replaces whatever dest held, so converting twice into the same
                    ' dest does not accumulate entries.
                    .ActiveDirectoryDomainInfoList = New DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList()

                    ' Every v3 domain entry is copied into the legacy domain list with no cap;
                    ' only the new authentication server list is limited to 20.
                    For i = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                        .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Item(i), Nothing))
                    Next

                    ' settingindex is the next free slot number in the server list. It stays 1
                    ' when the type is not "Server" or the server type matches no case, and the
                    ' padding then yields 20 blank entries.
                    Dim settingindex As Integer = 1
                    '''add by V4


                    .AuthenticationServerInfoList = New DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CAuthenticationServerInfoList()
                    ' Only server authentication gets real entries. For other authentication types
                    ' the list is filled solely with blank padding.
                    If authtype = "Server" Then
                        Select Case source.AuthMode.ServerSetting.ServerType
                            Case "ActiveDirectory"
                                ' For Active Directory the default server is the domain name
                                ' itself. For Nds and Ntlm it is "1", the Index that
                                ' ConvertList(CServerSetting) gives the primary entry.
                                .DefaultServer = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain

                                .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                settingindex = 2
                                For i = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                                    'v3 AD list , max 19

                                    If (i >= 19) Then
                                        Exit For
                                    End If
                                    ' Each domain entry keeps the Index it had in v3, set in
                                    ' ConvertList(CActiveDirectoryDomainInfo), rather than the
                                    ' settingindex counter, which only counts how many slots are
                                    ' used.
                                    .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Item(i)))
                                    settingindex += 1
                                Next
                            Case "Nds"
                                ' Nds and Ntlm contribute just the single primary entry, so
                                ' padding starts at 2 and adds indices 2 to 20.
                                .DefaultServer = "1"
                                .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                settingindex = 2
                            Case "Ntlm"
                                .DefaultServer = "1"
                                .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                settingindex = 2
                        End Select
                    End If

                    If settingindex <= 20 Then
                        ' Padding runs only while settingindex is at most 20 and fills indices
                        ' settingindex through 20 with blank entries. With no server entries it
                        ' adds indices 1 to 20. An Active Directory setup with 3 domain entries
                        ' reaches settingindex 5, so indices 5 to 20 are added, giving 1 + 3 + 16
                        ' = 20 entries.
                        For i = settingindex To 20
                            ' Padding entries are default objects with only Index set.
                            Dim v4ServerInfo As New DataObjectV50.Device.UserAuth.Parameter.CAuthenticationServerInfo()
                            v4ServerInfo.Index = i.ToString()
                            .AuthenticationServerInfoList.Add(v4ServerInfo)
                        Next
                    End If

                End With

            End With

            ' Only the track type is carried over for the tracking mode.
            With .TrackMode
                .TrackType = source.TrackMode.TrackType
            End With

            ' The public-user fields, including the password and tracking values, are copied as-is
            ' with no conversion.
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

                With .FunctionLimit

                    ' The v5 boolean flags are set from the v3 string-like fields, while the "…2"
                    ' fields below are derived from the v3 Is* booleans together with the colour
                    ' settings.
                    .IsEnablePrint = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrint)
                    .IsEnableScan = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableScan)
                    .IsEnablePrintSend = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrintSend)
                    .IsEnableCopy = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableCopy)
                    .IsEnableFaxSend = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableFaxSend)
                    .IsEnableBox = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableBox)
                    ' Print, print-send and copy use the same rule: off gives "Off", otherwise
                    ' colour printing gives "All", else black-and-white printing gives
                    ' "BlackOnly". For example, print on, ColorPrint.IsPrint false and
                    ' BwPrint.IsPrint true gives "BlackOnly". If the function is on but neither
                    ' print flag is true, the field keeps whatever dest already held.
                    If source.PublicUserSetting.FunctionLimit.IsEnablePrint = True Then
                        If source.PublicUserSetting.ColorPrint.IsPrint = True Then
                            .EnablePrint2 = "All"
                        ElseIf source.PublicUserSetting.BwPrint.IsPrint = True Then
                            .EnablePrint2 = "BlackOnly"
                        End If
                    Else
                        .EnablePrint2 = "Off"
                    End If

                    If True = source.PublicUserSetting.FunctionLimit.IsEnablePrintSend Then
                        If True = source.PublicUserSetting.ColorPrint.IsPrint Then
                            .EnablePrintSend2 = "All"
                        ElseIf True = source.PublicUserSetting.BwPrint.IsPrint Then
                            .EnablePrintSend2 = "BlackOnly"
                        End If
                    Else
                        .EnablePrintSend2 = "Off"
                    End If
                    ' Scan and fax send depend on ColorSend.IsSend instead. When the function is
                    ' on and colour send is off, the value is always "BlackOnly", with no case
                    ' left unset.
                    If True = source.PublicUserSetting.FunctionLimit.IsEnableScan Then
                        If True = source.PublicUserSetting.ColorSend.IsSend Then
                            .EnableScan2 = "All"
                        Else
                            .EnableScan2 = "BlackOnly"
                        End If
                    Else
                        .EnableScan2 = "Off"
                    End If
                    If True = source.PublicUserSetting.FunctionLimit.IsEnableCopy Then
                        If True = source.PublicUserSetting.ColorPrint.IsPrint Then
                            .EnableCopy2 = "All"
                        ElseIf True = source.PublicUserSetting.BwPrint.IsPrint Then
                            .EnableCopy2 = "BlackOnly"
                        End If
                    Else
                        .EnableCopy2 = "Off"
                    End If
                    If True = source.PublicUserSetting.FunctionLimit.IsEnableFaxSend Then
                        If True = source.PublicUserSetting.ColorSend.IsSend Then
                            .EnableFaxSend2 = "All"
                        Else
                            .EnableFaxSend2 = "BlackOnly"
                        End If
                    Else
                        .EnableFaxSend2 = "Off"
                    End If
                End With

                ' The limit values are copied directly, and each LimitOn/Print/Send flag is
                ' converted to a boolean.
                With .TotalPrint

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
    ''' Copies one v3 domain entry into the v5 domain type. As in ConvertItem, a Nothing dest is
    ''' replaced with a new object visible to the caller.
    ''' </summary>
    Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, _
                                       ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

        If dest Is Nothing Then
            dest = New DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo()
        End If
        With dest
            .Index = source.Index
            .Entry = source.Entry
            .ActiveDirectoryDomain = source.ActiveDirectoryDomain
        End With

        Return dest
    End Function
    ''' <summary>
    ''' Builds the primary server-list entry from the v3 server setting: Index "1", marked as an
    ''' entry, with ServerName taken from the domain, NDS tree or NTLM domain according to the
    ''' server type.
    ''' </summary>
    Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CServerSetting) As DataObjectV50.Device.UserAuth.Parameter.CAuthenticationServerInfo
        Dim dest As New DataObjectV50.Device.UserAuth.Parameter.CAuthenticationServerInfo()
        With dest
            ' An unrecognised server type matches no case, and the returned entry is left at its
            ' defaults with no Index or server data.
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
                    ' NDS keeps both the tree and the context, but only the tree becomes the
                    ' display server name.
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
    ''' Turns a v3 domain entry into a v5 server-list entry of type "ActiveDirectory". The domain
    ''' name serves as both ServerName and the Active Directory domain, and the v3 Entry value
    ''' decides IsEntryInfo.
    ''' </summary>
    Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectV50.Device.UserAuth.Parameter.CAuthenticationServerInfo
        Dim dest As New DataObjectV50.Device.UserAuth.Parameter.CAuthenticationServerInfo()

        With dest
            .Index = source.Index
            .IsEntryInfo = Common.CCommon.ChengeBoolean(source.Entry)
            .ServerType = "ActiveDirectory"
            .ServerName = source.ActiveDirectoryDomain

            .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
            SetEditFlag(.EditFlag)
        End With

        Return dest
    End Function

    '編集フラグ設定
    Private Shared Sub SetEditFlag(ByRef enmEditFlag As DataObjectV50.Device.Common.CEnumDefine.EEditFlag)
        Select Case enmEditFlag
            Case DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Registered
                enmEditFlag = DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Registered
        End Select
    End Sub

End Class
End Namespace
