' Converts a version 3.0 user authentication setting into its version 5.0 counterpart, copying
' common mode, authentication mode, track mode and public user settings field by field.
' ConvertItem drives the whole conversion and calls the ConvertList overloads to turn version 3.0
' domain entries and the server setting into version 5.0 list items. The version 5.0 server list
' is built as the configured server first, then Active Directory domains, then blank padding, so
' that it always holds exactly twenty entries. Each generated server entry passes through
' SetEditFlag, which turns a DELETED edit flag into Appended.
Imports DRADEVIO.bt.psa.v3
Imports DRADEVIO.bt.psa.v4.DataObjectV50.Device
Imports DRADEVIO.bt.psa.v4.DataConvertV65.UnityToUnity.V30toV50.Common

Namespace V30toV50.UserAuth
    ''' <summary>
    ''' DataConvert class :
    ''' Version3.0 CAuthSetting -> Version5.0 CAuthSetting. 
    ''' </summary>
    Public Class CAuthSetting

        ''' <summary>
        ''' ConvertItem
        ''' Item Convert Version3.0 CAuthSetting -> Version5.0 CAuthSetting
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DataObjectV30.Device.UserAuth.CAuthSetting, _
                                           ByRef dest As DataObjectV50.Device.UserAuth.CAuthSetting) As DataObjectV50.Device.UserAuth.CAuthSetting

            ' dest is ByRef. When the caller passes Nothing, the new object is stored back in the
            ' caller's variable as well as returned. Otherwise the existing object is filled in
            ' place, and members not written below keep their current values.
            If dest Is Nothing Then
                dest = New DataObjectV50.Device.UserAuth.CAuthSetting
            End If
            With dest
                'EditFlag
                .EditFlag = CCommon.GetEditFlag(source.EditFlag)

                ' Nested objects such as CommonMode, AuthMode, ServerSetting and PublicUserSetting
                ' are written through With blocks rather than created, so they must already exist
                ' on dest.
                With .CommonMode
                    .LimitAction = source.CommonMode.LimitAction
                    .IsNoAuthPrintOn = CCommon.ChengeBoolean(source.CommonMode.NoAuthPrintOn)
                    .IsNoAuthPullScanOn = CCommon.ChengeBoolean(source.CommonMode.NoAuthPullScanOn)
                End With

                With .AuthMode
                    ' The auth type is captured here so that the server-list decision further down
                    ' can test it.
                    Dim strAuthType As String = source.AuthMode.AuthType
                    .AuthType = source.AuthMode.AuthType
                    .IsListOn = CCommon.ChengeBoolean(source.AuthMode.ListOn)
                    .AssignedAuthUser = source.AuthMode.AssignedAuthUser
                    .IsPublicUser = CCommon.ChengeBoolean(source.AuthMode.PublicUser)
                    .IsBoxAdmin = CCommon.ChengeBoolean(source.AuthMode.BoxAdmin)

                    With .ServerSetting
                        'AuthMode
                        'FunctionLimit
                        With .FunctionLimit
                            ' Version 3.0 flag values go through CCommon.ChengeBoolean to fill the
                            ' version 5.0 Is* Boolean properties.
                            .IsEnablePrint = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrint)
                            .IsEnableScan = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableScan)
                            .IsEnableFaxSend = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend)
                            .IsEnableCopy = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableCopy)
                            .IsEnablePrintSend = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend)
                            .IsEnableBox = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableBox)

                            '確実に2を設定
                            If source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy Then
                                ' Server-side function limits make no color distinction, so each
                                ' *2 string is only ever "All" or "Off". The value is taken from
                                ' the source's IsEnable* Boolean, not from the converted
                                ' properties set just above.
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

                        ' Server identity fields are copied unchanged; the server list built below
                        ' reads the same source values again.
                        .ServerType = source.AuthMode.ServerSetting.ServerType
                        .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
                        .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
                        .NdsTree = source.AuthMode.ServerSetting.NdsTree
                        .NdsContext = source.AuthMode.ServerSetting.NdsContext
                        .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword
                        .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain

                        'AdDomainList
                        .ActiveDirectoryDomainInfoList = New DataObjectV50.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList
                        ' The domain list is replaced by a new list on every call, so any entries
                        ' dest already held are dropped. Every source domain is copied here, with
                        ' no cap, unlike the server list below.
                        For i As Integer = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                            .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Item(i), Nothing))
                        Next

                        'AuthenticationServerInfoList
                        Dim iMax As Integer = 1
                        ' iMax is the index of the first blank padding entry. It starts at 1, so
                        ' an auth type other than "Server", or a server type other than the three
                        ' handled, yields twenty blank entries indexed "1" to "20".
                        .AuthenticationServerInfoList = New DataObjectV50.Device.UserAuth.Parameter.CAuthenticationServerInfoList
                        If strAuthType = "Server" Then
                            'ServerTypeが指定されているか
                            Dim st As String = source.AuthMode.ServerSetting.ServerType
                            ' For Active Directory, the default server is the source's default
                            ' domain, the server setting itself becomes entry "1", and padding
                            ' would start at 2 before any domains are counted.
                            If st = "ActiveDirectory" Then
                                .DefaultServer = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
                                .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                iMax = 2

                                For i As Integer = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                                    ' At most 19 domains (i from 0 to 18) follow the server entry,
                                    ' capping the list at 20, and iMax ends one past the last
                                    ' filled slot. Example: with 3 domains iMax becomes 5, padding
                                    ' adds "5" to "20", and the list holds 1 + 3 + 16 = 20
                                    ' entries. Domain entries take their Index from the source,
                                    ' while the padding indices assume positions.
                                    If i < 19 Then
                                        .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(i)))
                                        iMax += 1
                                    End If
                                Next

                            ElseIf st = "Nds" Then
                                ' Nds has a single server entry, so the default server is its
                                ' index "1" and padding runs from 2, adding 19 blank entries.
                                .DefaultServer = "1"
                                .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                iMax = 2

                            ElseIf st = "Ntlm" Then
                                ' Ntlm follows the same single-entry pattern as Nds: default
                                ' server "1" and padding from index 2.
                                .DefaultServer = "1"
                                .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                iMax = 2
                            End If
                        End If

                        ' The loop includes 20 itself, so iMax 1 adds 20 empty entries indexed "1"
                        ' to "20"; when iMax is 21 or more nothing is added.
                        If iMax <= 20 Then
                            For iLoop As Integer = iMax To 20
                                ' Each padding entry gets only an index; all its other fields keep
                                ' the values a new CAuthenticationServerInfo starts with.
                                Dim AuthInfo As New DataObjectV50.Device.UserAuth.Parameter.CAuthenticationServerInfo
                                AuthInfo.Index = iLoop.ToString
                                .AuthenticationServerInfoList.Add(AuthInfo)
                            Next

                        End If


                    End With

                End With

                'TrackMode
                With .TrackMode
                    .TrackType = source.TrackMode.TrackType
                End With

                'PublicUserSetting
                With .PublicUserSetting
                    ' Public user identity, password and tracking fields are copied as they are,
                    ' with no conversion.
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
                        .IsEnablePrint = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrint)
                        .IsEnableScan = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableScan)
                        .IsEnablePrintSend = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrintSend)
                        .IsEnableCopy = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableCopy)
                        .IsEnableFaxSend = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableFaxSend)
                        .IsEnableBox = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableBox)

                        '確実に2を設定
                        If source.PublicUserSetting.FunctionLimit.IsEnablePrint Then
                            ' When print is enabled, the result is "All" if color print is allowed
                            ' and "BlackOnly" if only black-and-white print is. If neither source
                            ' IsPrint is set, EnablePrint2 is not assigned here and keeps its
                            ' prior value. Both checks read source values, not the dest values
                            ' converted further down.
                            If source.PublicUserSetting.ColorPrint.IsPrint Then
                                .EnablePrint2 = "All"
                            ElseIf source.PublicUserSetting.BwPrint.IsPrint Then
                                .EnablePrint2 = "BlackOnly"
                            End If
                        Else
                            .EnablePrint2 = "Off"
                        End If
                        If source.PublicUserSetting.FunctionLimit.IsEnablePrintSend Then
                            ' Print send follows the same color/black-and-white rule as print.
                            If source.PublicUserSetting.ColorPrint.IsPrint Then
                                .EnablePrintSend2 = "All"
                            ElseIf source.PublicUserSetting.BwPrint.IsPrint Then
                                .EnablePrintSend2 = "BlackOnly"
                            End If
                        Else
                            .EnablePrintSend2 = "Off"
                        End If
                        If source.PublicUserSetting.FunctionLimit.IsEnableScan Then
                            ' Scan tests only ColorSend.IsSend, so an enabled scan always gets a
                            ' value: "All" with color send, otherwise "BlackOnly".
                            If source.PublicUserSetting.ColorSend.IsSend Then
                                .EnableScan2 = "All"
                            Else
                                .EnableScan2 = "BlackOnly"
                            End If
                        Else
                            .EnableScan2 = "Off"
                        End If
                        If source.PublicUserSetting.FunctionLimit.IsEnableCopy Then
                            ' Copy uses the print color flags, not the send flag, so it follows
                            ' the same rule as print.
                            If source.PublicUserSetting.ColorPrint.IsPrint Then
                                .EnableCopy2 = "All"
                            ElseIf source.PublicUserSetting.BwPrint.IsPrint Then
                                .EnableCopy2 = "BlackOnly"
                            End If
                        Else
                            .EnableCopy2 = "Off"
                        End If
                        If source.PublicUserSetting.FunctionLimit.IsEnableFaxSend Then
                            ' Fax send mirrors scan and falls back to "BlackOnly" whenever color
                            ' send is off.
                            If source.PublicUserSetting.ColorSend.IsSend Then
                                .EnableFaxSend2 = "All"
                            Else
                                .EnableFaxSend2 = "BlackOnly"
                            End If
                        Else
                            .EnableFaxSend2 = "Off"
                        End If
                    End With

                    ' Limit values are copied as they are; only the on/off flags pass through
                    ' ChengeBoolean.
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
                    ' ColorSend carries just the send flag, which the scan and fax rules above
                    ' read from the source side.
                    .ColorSend.IsSend = CCommon.ChengeBoolean(source.PublicUserSetting.ColorSend.Send)
                End With
            End With

            Return dest
        End Function

        ''' <summary>
        ''' ConvertList
        ''' ListItem Convert Version3.0 CActiveDirectoryDomainInfo -> Version5.0 CActiveDirectoryDomainInfo
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, _
                                           ByRef dest As DataObjectV50.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectV50.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            ' Uses the same ByRef pattern as ConvertItem. ConvertItem passes the literal Nothing,
            ' so it relies only on the returned object.
            If dest Is Nothing Then
                dest = New DataObjectV50.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            End If
            With dest
                ' Entry is copied in its version 3.0 form here, whereas the overload that builds a
                ' CAuthenticationServerInfo converts it with ChengeBoolean.
                .Index = source.Index
                .Entry = source.Entry
                .ActiveDirectoryDomain = source.ActiveDirectoryDomain
            End With

            Return dest
        End Function

        ''' <summary>
        ''' ConvertList
        ''' ListItem Convert Version3.0 CServerSetting -> Version5.0 CAuthenticationServerInfo
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As DataObjectV30.Device.UserAuth.Parameter.CServerSetting) As DataObjectV50.Device.UserAuth.Parameter.CAuthenticationServerInfo
            ' Builds a fresh entry for the server setting's own server. In every handled case it
            ' takes index "1", which places it first in the list ConvertItem builds. A ServerType
            ' other than the three cases leaves the new entry as created and returns it.
            Dim destAuthInfo As New DataObjectV50.Device.UserAuth.Parameter.CAuthenticationServerInfo
            With destAuthInfo
                'EditFlag
                'sourceにEditFlagの元になる情報がないため、ｿｰｽにないEditFlagを作成する
                'AdDomainは必ず全項目入るため、その前提でエディットフラグは仮作する。
                Select Case source.ServerType
                    ' ServerName comes from the field that matches the type: the Active Directory
                    ' domain, the NDS tree, or the NTLM domain.
                    Case "ActiveDirectory"
                        .Index = "1"
                        .IsEntryInfo = True
                        .ServerName = source.ActiveDirectoryDomain
                        .ServerType = "ActiveDirectory"
                        .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain

                        ' The version 3.0 server setting has nothing to derive an edit flag from.
                        ' The flag of the new object is therefore only adjusted by SetEditFlag,
                        ' which relies on the Active Directory domain fields always being filled.
                        SetEditFlag(.EditFlag)
                    Case "Nds"
                        .Index = "1"
                        .IsEntryInfo = True
                        .ServerType = "Nds"
                        .ServerName = source.NdsTree
                        ' NDS entries keep both tree and context in NdsInfo, while the tree alone
                        ' serves as the server name.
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

            Return destAuthInfo
        End Function

        ''' <summary>
        ''' ConvertList
        ''' ListItem Convert Version3.0 CActiveDirectoryDomainInfo -> Version5.0 CAuthenticationServerInfo
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectV50.Device.UserAuth.Parameter.CAuthenticationServerInfo
            ' Each Active Directory domain becomes a server entry whose type is fixed to
            ' "ActiveDirectory". Its index is taken from the source, and its entry flag is
            ' converted to Boolean.
            Dim destAuthInfo As New DataObjectV50.Device.UserAuth.Parameter.CAuthenticationServerInfo
            With destAuthInfo
                .Index = source.Index
                .IsEntryInfo = CCommon.ChengeBoolean(source.Entry)
                .ServerType = "ActiveDirectory"
                .ServerName = source.ActiveDirectoryDomain
                .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain

                ' As with the server-setting entry, the edit flag of the new object is only
                ' normalised, since the source holds no flag for it.
                SetEditFlag(.EditFlag)
            End With

            Return destAuthInfo
        End Function

        ''' <summary>
        ''' [概要] temp　EmeFlagが情報ないため、[追加済み]を追加
        ''' Version3.0 EEmEditFlag => 5.0 EEditFlag
        ''' </summary>
        ''' <param name="enmEditFlag"></param>
        ''' <remarks></remarks>
        Private Shared Sub SetEditFlag(ByRef enmEditFlag As DataObjectV50.Device.Common.CEnumDefine.EEditFlag)
            ' Only DELETED is changed, to Appended; every other value passes through unchanged.
            ' The change reaches the caller's field because the parameter is ByRef.
            Select Case enmEditFlag
                Case DataObjectV50.Device.Common.CEnumDefine.EEditFlag.DELETED
                    enmEditFlag = DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Appended
            End Select
        End Sub

    End Class
End Namespace
