' Converts a V32 user-authentication settings object into its V511s counterpart. ConvertItem walks
' each section (common mode, auth mode with server settings, track mode, public user), copying
' values and turning the source flag fields into booleans through Common.CCommon.ChengeBoolean. It
' rebuilds two lists on the destination: a copy of the Active Directory domain list, and an
' authentication server list that is always padded to 20 entries. The ConvertList overloads build
' single list entries, either from a domain entry or from the server setting itself. SetEditFlag
' then turns a Registered edit flag on each new server entry into Modified.
Imports DRADEVIO.bt.psa.v4.DataObjectV511s.Device.Common

Namespace V32toV511s.UserAuth
''' <summary>
''' CAuthSettingオブジェクトの変換
''' </summary>
''' <remarks></remarks>
Public Class CAuthSetting

    ''' <summary>
    ''' Unity V32から V511sへの変換
    ''' </summary>
    ''' <param name="source">変換元オブジェクト</param>
    ''' <returns>変換後オブジェクト</returns>
    ''' <remarks></remarks>
    Public Overloads Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.CAuthSetting, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV511s.Device.UserAuth.CAuthSetting) As DRADEVIO.bt.psa.v4.DataObjectV511s.Device.UserAuth.CAuthSetting
        ' The same counter is reused by the domain copy loop, the capped server loop and the
        ' padding loop.
        Dim i As Integer = 0
        ' dest is ByRef, so when it is Nothing the new object also reaches the caller's variable.
        ' Otherwise the existing object is filled in place, and any field not assigned below keeps
        ' its old value.
        If dest Is Nothing Then
            dest = New DRADEVIO.bt.psa.v4.DataObjectV511s.Device.UserAuth.CAuthSetting
        End If
        With dest
            .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

            ' CommonMode 
            With .CommonMode
                .LimitAction = source.CommonMode.LimitAction
                .IsNoAuthPrintOn = Common.CCommon.ChengeBoolean(source.CommonMode.NoAuthPrintOn)
                .IsNoAuthPullScanOn = Common.CCommon.ChengeBoolean(source.CommonMode.NoAuthPullScanOn)
            End With
            ' AuthMode
            Dim AuthType As String
            With .AuthMode
                ' The auth type is kept in a local because inside the nested With .ServerSetting
                ' block below, .AuthType would no longer refer to AuthMode; the check further down
                ' depends on it.
                AuthType = source.AuthMode.AuthType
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
                        ' Unlike the neighbouring flags, this value is assigned directly without
                        ' ChengeBoolean.
                        .IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb
                    End With
                    .ServerType = source.AuthMode.ServerSetting.ServerType
                    .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
                    .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
                    .NdsTree = source.AuthMode.ServerSetting.NdsTree
                    .NdsContext = source.AuthMode.ServerSetting.NdsContext
                    .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword
                    .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
                    ' A fresh list replaces whatever the destination held, so converting into a
                    ' reused dest does not append duplicate domains.
                    .ActiveDirectoryDomainInfoList = New DataObjectV511s.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList

                    ' Each source domain is copied into a new object because Nothing is passed as
                    ' dest. An empty source list gives a bound of -1, so the body never runs.
                    For i = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                        .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(i), Nothing))
                    Next i


                    ' Holds the next server slot number still to be filled; 1 means no real server
                    ' entry has been added yet.
                    Dim u2uOpeNO As Integer = 1
                    .AuthenticationServerInfoList = New DataObjectV511s.Device.UserAuth.Parameter.CAuthenticationServerInfoList

                    ' Only the Server auth type produces real server entries. Any other auth type,
                    ' or a server type not matched below, leaves the counter at 1, so the list
                    ' becomes 20 blank entries.
                    If AuthType = "Server" Then
                        Select Case source.AuthMode.ServerSetting.ServerType
                            Case "ActiveDirectory"
                                .DefaultServer = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain

                                ' The primary domain becomes the first entry, which ConvertList
                                ' gives index "1".
                                .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                u2uOpeNO = 2
                                For i = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                                    ' Caps the extra domains at 19 so that, with the primary
                                    ' entry, at most 20 real entries exist. With 25 domains, items
                                    ' 0 to 18 are added, the counter ends at 21, and no padding
                                    ' follows.
                                    If i < 19 Then
                                        ' The entry's Index comes from the source domain's own
                                        ' Index, not from the counter; the counter only tracks how
                                        ' many slots are used.
                                        .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Item(i)))
                                        u2uOpeNO += 1
                                    End If
                                Next i
                            Case "Nds"
                                ' NDS and NTLM have a single server, so the default points at
                                ' index "1", the index ConvertList assigns to it.
                                .DefaultServer = "1"
                                .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                u2uOpeNO = 2
                            Case "Ntlm"
                                .DefaultServer = "1"
                                .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                u2uOpeNO = 2
                        End Select
                    End If
                    ' Pads the list to 20 entries, with slot numbers as indexes. For example, NDS
                    ' leaves the counter at 2, so blanks "2" to "20" are added. Active Directory
                    ' with 3 domains leaves it at 5, so blanks "5" to "20" follow.
                    If u2uOpeNO <= 20 Then
                        For i = u2uOpeNO To 20
                            Dim objAuthServerinfo As DataObjectV511s.Device.UserAuth.Parameter.CAuthenticationServerInfo = New DataObjectV511s.Device.UserAuth.Parameter.CAuthenticationServerInfo()
                            objAuthServerinfo.Index = i.ToString()
                            .AuthenticationServerInfoList.Add(objAuthServerinfo)
                        Next
                    End If
                End With
            End With


            ' TrackMode
            With .TrackMode
                ' Track mode has a single field, copied unchanged.
                .TrackType = source.TrackMode.TrackType
            End With
            ' PublicUserSetting 
            With .PublicUserSetting
                ' Public user identity, password and track fields are copied without conversion.
                ' Only the flag fields further down go through ChengeBoolean.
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
                    .IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb
                End With
                With .TotalPrint
                    ' Numeric limits are copied as they are, while each on/off flag is converted
                    ' to a boolean.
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
        ' The returned object is the same instance left in dest.
        Return dest
    End Function

    ''' <summary>
    ''' ＤＯＭＡＩＮ情報リストの変換
    ''' </summary>
    ''' <param name="source">変換元オブジェクト</param>
    ''' <param name="dest">変換先オブジェクト</param>
    ''' <returns>変換後オブジェクト</returns>
    ''' <remarks></remarks>
    Public Overloads Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV511s.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DRADEVIO.bt.psa.v4.DataObjectV511s.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
        ' Same ByRef pattern as ConvertItem: a missing dest is created, and an existing one is
        ' overwritten field by field.
        If dest Is Nothing Then
            dest = New DRADEVIO.bt.psa.v4.DataObjectV511s.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
        End If
        With dest
            ' Index and Entry are copied in their source form here. The server-info overload below
            ' instead converts Entry with ChengeBoolean.
            .Index = source.Index
            .Entry = source.Entry
            .ActiveDirectoryDomain = source.ActiveDirectoryDomain
        End With
        Return dest
    End Function

    ''' <summary>
    ''' ＤＯＭＡＩＮ情報の抽出サブルーチン
    ''' </summary>
    ''' <param name="source">変換元オブジェクト</param>
    ''' <returns>１サーバ情報オブジェクト</returns>
    ''' <remarks>サーバ情報のＤＯＭＡＩＮ情報の抽出を行いセットする</remarks>
    Public Overloads Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter.CServerSetting) As DRADEVIO.bt.psa.v4.DataObjectV511s.Device.UserAuth.Parameter.CAuthenticationServerInfo
        '変換先オブジェクト作成
        Dim dest As DRADEVIO.bt.psa.v4.DataObjectV511s.Device.UserAuth.Parameter.CAuthenticationServerInfo = New DRADEVIO.bt.psa.v4.DataObjectV511s.Device.UserAuth.Parameter.CAuthenticationServerInfo
        With dest
            ' The server type decides which source fields name the server. An unmatched type
            ' returns an entry holding only constructor defaults, and its edit flag is not
            ' touched.
            Select Case source.ServerType
                Case "ActiveDirectory"
                    ' The primary server always takes slot "1", which ConvertItem's DefaultServer
                    ' values for NDS and NTLM refer to.
                    .Index = "1"
                    .IsEntryInfo = True
                    .ServerName = source.ActiveDirectoryDomain
                    .ServerType = "ActiveDirectory"
                    ' The domain name fills both the generic server name and the Active Directory
                    ' specific sub-object.
                    .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
                    ' Applied to the new object's edit flag, so it only changes anything if that
                    ' flag is Registered.
                    SetEditFlag(.EditFlag)
                Case "Nds"
                    .Index = "1"
                    .IsEntryInfo = True
                    .ServerType = "Nds"
                    .ServerName = source.NdsTree
                    ' For NDS the tree doubles as the server name, and the context is stored only
                    ' in the NDS sub-object.
                    .NdsInfo.NdsTree = source.NdsTree
                    .NdsInfo.NdsContext = source.NdsContext
                    SetEditFlag(.EditFlag)
                Case "Ntlm"
                    .Index = "1"
                    .IsEntryInfo = True
                    .ServerType = "Ntlm"
                    ' For NTLM the domain serves as both the server name and the NTLM domain.
                    .ServerName = source.NtlmDomain
                    .NtlmInfo.NtlmDomain = source.NtlmDomain
                    SetEditFlag(.EditFlag)
            End Select
        End With

        Return dest
    End Function

    ''' <summary>
    ''' ＤＯＭＡＩＮ情報の抽出サブルーチン
    ''' </summary>
    ''' <param name="source">変換元オブジェクト</param>
    ''' <returns>変換先セットオブジェクト</returns>
    ''' <remarks>サーバ情報のＤＯＭＡＩＮ情報の抽出を行いセットする</remarks>
    Public Overloads Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DRADEVIO.bt.psa.v4.DataObjectV511s.Device.UserAuth.Parameter.CAuthenticationServerInfo
        '変換先オブジェクト作成
        Dim dest As DRADEVIO.bt.psa.v4.DataObjectV511s.Device.UserAuth.Parameter.CAuthenticationServerInfo = New DRADEVIO.bt.psa.v4.DataObjectV511s.Device.UserAuth.Parameter.CAuthenticationServerInfo
        With dest
            ' Each additional domain keeps its source Index, so its slot number comes from the V32
            ' data rather than from list position.
            .Index = source.Index
            .IsEntryInfo = Common.CCommon.ChengeBoolean(source.Entry)
            ' Entries built from the domain list are always typed as Active Directory, whatever
            ' the setting's server type.
            .ServerType = "ActiveDirectory"
            .ServerName = source.ActiveDirectoryDomain
            .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
            SetEditFlag(.EditFlag)
        End With

        Return dest
    End Function

    ''' <summary>
    ''' Changes the flag in place through ByRef: Registered becomes Modified, and any other value is
    ''' left unchanged.
    ''' </summary>
    Private Shared Sub SetEditFlag(ByRef enmEditFlag As DataObjectV511s.Device.Common.CEnumDefine.EEditFlag)
        Select Case enmEditFlag
            Case DataObjectV511s.Device.Common.CEnumDefine.EEditFlag.Registered
                enmEditFlag = DataObjectV511s.Device.Common.CEnumDefine.EEditFlag.Modified
        End Select
    End Sub
End Class
End Namespace
