' Converts a V40 user-authentication setting into its V613 form by filling a destination object
' group by group: common mode, auth mode with its server setting, track mode and public-user
' settings. String flags become Booleans through CCommon.ChengeBoolean, and the edit flag goes
' through CCommon.GetEditFlag. The newer All/Off/BlackOnly function-limit strings are derived from
' the V40 Boolean properties. The ConvertList overloads turn V40 domain and server records into
' V613 list items, and SetEditFlag turns an Appended flag into Registered on each newly built
' server entry. The authentication-server list is rebuilt with 20 entries on every call.
Namespace V40toV613.UserAuth
''' <summary>ユーザー認証情報　変換クラス</summary>
'''--------------------------------------------
'''<history>
''' <para>
''' Version       :V3.50      </para>
''' <para>Created on    :2019/11/26 </para>
''' <para>Description   :新規作成  </para>
'''</history>
'''--------------------------------------------
Public Class CAuthSetting

    ''' <summary>ユーザー認証情報の変換</summary>
    Public Shared Function ConvertItem(
            ByVal source As DataObjectV40.Device.UserAuth.CAuthSetting,
            ByRef dest As v4.DataObjectV613.Device.UserAuth.CAuthSetting) As v4.DataObjectV613.Device.UserAuth.CAuthSetting
        ' Holds the V40 auth type so the server-list step further down can tell whether real
        ' server entries are needed.
        Dim authModeType As String
        '-----------------------------------------------------
        'V3.5新規作成
        '-----------------------------------------------------
        '''' if destination auth is nothing
        If dest Is Nothing Then
            ' ByRef lets the caller receive the instance created here. An existing dest is filled
            ' in place, so any member not written below keeps its earlier value.
            dest = New v4.DataObjectV613.Device.UserAuth.CAuthSetting
        End If
        '' CAuthSetting
        With dest
            ' Maps the V40 edit flag to the same-named V613 member.
            .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
            '' CommonMode
            With .CommonMode
                ' LimitAction is copied unchanged. The two no-auth switches are V40 strings parsed
                ' into Booleans, where an empty string counts as False.
                .LimitAction = source.CommonMode.LimitAction
                .IsNoAuthPrintOn = Common.CCommon.ChengeBoolean(source.CommonMode.NoAuthPrintOn)
                .IsNoAuthPullScanOn = Common.CCommon.ChengeBoolean(source.CommonMode.NoAuthPullScanOn)
            End With

            '' AuthMode
            With .AuthMode
                authModeType = source.AuthMode.AuthType
                .AuthType = source.AuthMode.AuthType
                .IsListOn = Common.CCommon.ChengeBoolean(source.AuthMode.ListOn)
                .AssignedAuthUser = source.AuthMode.AssignedAuthUser
                .IsPublicUser = Common.CCommon.ChengeBoolean(source.AuthMode.PublicUser)
                .IsBoxAdmin = Common.CCommon.ChengeBoolean(source.AuthMode.BoxAdmin)


                'ServerSetting

                With .ServerSetting
                    Dim startIndex As Integer
                    ''FunctionLimit
                    With .FunctionLimit
                        ' Each V40 permission here is a string. ChengeBoolean turns an empty
                        ' string into False and throws for text CBool cannot parse.
                        .IsEnablePrint = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrint)
                        .IsEnableScan = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableScan)
                        .IsEnableFaxSend = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend)
                        .IsEnableCopy = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableCopy)
                        .IsEnablePrintSend = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend)
                        .IsEnableBox = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableBox)

                        'V4.0 for C1100L: 外部メモリへのScan to USBを使用にする・しない制御を追加する
                        '   --------------------
                        .IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb
                        '   --------------------

                        'V4.0 for C1100L: 本体アドレス帳への手入力での登録を制限する
                        '   --------------------
                        .IsEnableAddressManualInput = source.AuthMode.ServerSetting.FunctionLimit.IsEnableAddressManualInput
                        '   --------------------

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
                    ''
                    .ServerType = source.AuthMode.ServerSetting.ServerType
                    ' Domain and server settings are copied verbatim; the server type and domain
                    ' values are read again below when the server list is built.
                    .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
                    .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
                    .NdsTree = source.AuthMode.ServerSetting.NdsTree
                    .NdsContext = source.AuthMode.ServerSetting.NdsContext
                    .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword
                    .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain

                    ''ActiveDirectoryDomainInfoList
                    Dim i As Integer
                    ' A new list replaces any list dest already held. Each domain goes through the
                    ' two-argument ConvertList with Nothing, so every item is a fresh V613 object.
                    .ActiveDirectoryDomainInfoList = New v4.DataObjectV613.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList
                    For i = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                        .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(i), Nothing))
                    Next
                    ''AuthenticationServerInfoList
                    startIndex = 1
                    .AuthenticationServerInfoList = New v4.DataObjectV613.Device.UserAuth.Parameter.CAuthenticationServerInfoList
                    ' Only the Server auth type gets real entries; any other auth type produces a
                    ' list of 20 default slots.
                    If authModeType = "Server" Then
                        Select Case source.AuthMode.ServerSetting.ServerType
                            Case "ActiveDirectory"
                                ' Slot 1 comes from the server setting itself, built by the
                                ' CServerSetting overload of ConvertList.
                                .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                startIndex = 2
                                For i = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                                    ' Capping at 19 domain entries keeps the list at 20 together
                                    ' with slot 1. For example, 25 domains give 1 + 19 entries and
                                    ' startIndex 21, so no padding follows. These entries take
                                    ' their Index from the source domain record, not from their
                                    ' position in the list.
                                    If i < 19 Then
                                        .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(i)))
                                        startIndex += 1
                                    End If
                                Next
                            ' NDS and NTLM add only the single slot-1 entry, so padding starts at
                            ' slot 2. For NDS that entry is built without an Index.
                            Case "Nds"
                                .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                startIndex = 2
                            Case "Ntlm"
                                .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                startIndex = 2
                        End Select
                    End If
                    ' Pads the list with default entries numbered startIndex through 20. For
                    ' example, an Active Directory setup with 3 domains ends at startIndex 5 and
                    ' gets slots 5 to 20, sixteen entries, for 20 in total.
                    If startIndex <= 20 Then
                        For i = startIndex To 20
                            ' Each padding entry has only its Index set, as text such as "5"; its
                            ' other members keep the constructor's values.
                            Dim defaultList As New v4.DataObjectV613.Device.UserAuth.Parameter.CAuthenticationServerInfo
                            defaultList.Index = i.ToString
                            .AuthenticationServerInfoList.Add(defaultList)
                        Next
                    End If
                End With
            End With

            ''TrackMode
            With .TrackMode
                .TrackType = source.TrackMode.TrackType
            End With

            ''PublicUserSetting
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
                .IconID = source.PublicUserSetting.IconID

                ''FunctionLimit
                With .FunctionLimit
                    ' Public-user permissions are parsed from V40 strings the same way as the
                    ' server-level ones.
                    .IsEnablePrint = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrint)
                    .IsEnableScan = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableScan)
                    .IsEnablePrintSend = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrintSend)
                    .IsEnableCopy = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableCopy)
                    .IsEnableFaxSend = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableFaxSend)
                    .IsEnableBox = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableBox)

                    'V4.0 for C1100L: 外部メモリへのScan to USBを使用にする・しない制御を追加する
                    '   --------------------
                    .IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb
                    '   --------------------

                    'V4.0 for C1100L: 本体アドレス帳への手入力での登録を制限する
                    '   --------------------
                    .IsEnableAddressManualInput = source.PublicUserSetting.FunctionLimit.IsEnableAddressManualInput
                    '   --------------------

                    If source.PublicUserSetting.FunctionLimit.IsEnablePrint = True Then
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

                    If source.PublicUserSetting.FunctionLimit.IsEnableScan = True Then
                        ' Scan and fax-send depend on the colour send switch alone, so an enabled
                        ' function always ends up All or BlackOnly.
                        If source.PublicUserSetting.ColorSend.IsSend = True Then
                            .EnableScan2 = "All"
                        Else
                            .EnableScan2 = "BlackOnly"
                        End If
                    Else
                        .EnableScan2 = "Off"
                    End If

                    ' Copy is keyed on the print colour switches rather than on a separate copy
                    ' colour setting.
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

                ''TotalPrint
                With .TotalPrint
                    ' Limits are copied as they are, while each LimitOn, Print and Send string is
                    ' parsed to a Boolean, with empty meaning False.
                    .Limit = source.PublicUserSetting.TotalPrint.Limit
                    .IsLimitOn = Common.CCommon.ChengeBoolean(source.PublicUserSetting.TotalPrint.LimitOn)
                End With

                ''BwPrint
                With .BwPrint
                    .IsLimitOn = Common.CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.LimitOn)
                    .IsPrint = Common.CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.Print)
                    .Limit = source.PublicUserSetting.BwPrint.Limit
                End With

                ''ColorPrint
                With .ColorPrint
                    .IsLimitOn = Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.LimitOn)
                    .IsPrint = Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.Print)
                    .Limit = source.PublicUserSetting.ColorPrint.Limit
                End With

                ''ColorSend
                With .ColorSend
                    .IsSend = Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorSend.Send)
                End With
            End With

        End With
        Return dest

    End Function

    ''' <summary>ADドメイン設定のリスト値の変換</summary>
    Public Shared Function ConvertList(
           ByVal source As v4.DataObjectV40.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo,
           ByRef dest As v4.DataObjectV613.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As v4.DataObjectV613.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
        '-----------------------------------------------------
        'V3.5新規作成
        '-----------------------------------------------------
        If dest Is Nothing Then
            ' A caller passing Nothing gets the new object back through the ByRef parameter as
            ' well as through the return value.
            dest = New v4.DataObjectV613.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
        End If

        With dest
            ' Index, Entry and domain are copied one to one, with no parsing or renumbering.
            .Index = source.Index
            .Entry = source.Entry
            .ActiveDirectoryDomain = source.ActiveDirectoryDomain
        End With
        Return dest
    End Function   'ConvertList

    ''' <summary> サーバー設定のリスト値の変換</summary>
    Public Shared Function ConvertList(
           ByVal source As v4.DataObjectV40.Device.UserAuth.Parameter.CServerSetting) As _
        v4.DataObjectV613.Device.UserAuth.Parameter.CAuthenticationServerInfo
        '-----------------------------------------------------
        'V3.5新規作成
        '-----------------------------------------------------
        Dim authenticationServerInfo As New v4.DataObjectV613.Device.UserAuth.Parameter.CAuthenticationServerInfo
        With authenticationServerInfo
            ' Active Directory and NTLM entries become slot "1", marked as in use, with the domain
            ' as server name. NDS only sets IsEntryInfo to False, and any other server type
            ' returns the entry as constructed.
            Select Case source.ServerType
                Case "ActiveDirectory"
                    .Index = "1"
                    .IsEntryInfo = True
                    .ServerName = source.ActiveDirectoryDomain
                    .ServerType = "ActiveDirectory"
                    .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
                    ' Passing the EditFlag property ByRef makes VB write the possibly changed
                    ' value back into the property after the call.
                    SetEditFlag(.EditFlag)
                Case "Nds"
                    .IsEntryInfo = False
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
        Return authenticationServerInfo
    End Function   'ConvertList

    ''' <summary> ActiveDirwctory サーバー設定のリスト値の変換</summary>
    Public Shared Function ConvertList(
           ByVal source As v4.DataObjectV40.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As _
        v4.DataObjectV613.Device.UserAuth.Parameter.CAuthenticationServerInfo
        '-----------------------------------------------------
        'V3.5新規作成
        '-----------------------------------------------------
        Dim authenticationServerInfo As New v4.DataObjectV613.Device.UserAuth.Parameter.CAuthenticationServerInfo
        With authenticationServerInfo
            ' Index follows the source domain record, and the Entry string is parsed so that an
            ' empty value marks the slot as not in use.
            .Index = source.Index
            .IsEntryInfo = Common.CCommon.ChengeBoolean(source.Entry)
            .ServerType = "ActiveDirectory"
            .ServerName = source.ActiveDirectoryDomain
            .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
            SetEditFlag(.EditFlag)
        End With
        Return authenticationServerInfo
    End Function   'ConvertList
    ''' <summary> ExitFlag -> Used</summary>
    Private Shared Sub SetEditFlag(ByRef enmEditFlag As v4.DataObjectV613.Device.Common.CEnumDefine.EEditFlag)

        ' Only Appended is changed, to Registered; every other flag is left as it is.
        Select Case enmEditFlag
            Case v4.DataObjectV613.Device.Common.CEnumDefine.EEditFlag.Appended '4
                enmEditFlag = v4.DataObjectV613.Device.Common.CEnumDefine.EEditFlag.Registered
            Case Else
        End Select
    End Sub
End Class
End Namespace
