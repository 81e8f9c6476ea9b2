' Converts a V322 user authentication setting into the V53 form. ConvertItem walks the common
' mode, authentication mode, server setting, track mode and public user setting. It turns V322
' text flags into Booleans through CCommon.ChengeBoolean and derives the V53 per-function "2"
' values from V322 Boolean flags. For server authentication, the ConvertList overloads turn the
' server setting and its Active Directory domain entries into authentication server entries. The
' list is then padded with blank indexed entries so that it ends with 20. SetEditFlag is applied
' to each entry built by ConvertList so that none starts out as Deleted.
Imports System.Collections.Generic
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV322.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.Parameter


Namespace V322toV53.UserAuth
    Public Class CAuthSetting

        ''' <summary>
        ''' Fills dest, creating it when the caller passes Nothing, and returns it; because dest is
        ''' ByRef, the caller's variable also ends up pointing at the result. Nested objects on
        ''' dest, such as CommonMode, AuthMode, ServerSetting, FunctionLimit and PublicUserSetting,
        ''' are used without being created here, so they must already exist on dest. Each source
        ''' section is read without a Nothing check, so source and its sections must be present.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DataObjectV322.Device.UserAuth.CAuthSetting, ByRef dest As DataObjectV53.Device.UserAuth.CAuthSetting) As DataObjectV53.Device.UserAuth.CAuthSetting

            Dim intCnt As Integer = 0
            Dim targetAuthType As String
            Dim intCount As Integer
            Dim serverInfo As DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo

            If (dest Is Nothing) Then
                dest = New DataObjectV53.Device.UserAuth.CAuthSetting
            End If

            With dest

                ' The edit flag goes through the shared enum mapping; a flag outside the known
                ' cases becomes the V53 enum's default value.
                .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
                With .CommonMode
                    .LimitAction = source.CommonMode.LimitAction
                    ' V322 stores these flags as strings, and an empty string becomes False rather
                    ' than raising an error.
                    .IsNoAuthPrintOn = Common.CCommon.ChengeBoolean(source.CommonMode.NoAuthPrintOn)
                    .IsNoAuthPullScanOn = Common.CCommon.ChengeBoolean(source.CommonMode.NoAuthPullScanOn)

                End With

                With .AuthMode
                    ' Kept in a local because the server list test below is made inside the nested
                    ' ServerSetting block, where the AuthMode members are no longer directly
                    ' reachable.
                    targetAuthType = source.AuthMode.AuthType
                    .AuthType = source.AuthMode.AuthType
                    .IsListOn = Common.CCommon.ChengeBoolean(source.AuthMode.ListOn)
                    ' AuthType and AssignedAuthUser are copied as text, with no mapping of their
                    ' values.
                    .AssignedAuthUser = source.AuthMode.AssignedAuthUser
                    .IsPublicUser = Common.CCommon.ChengeBoolean(source.AuthMode.PublicUser)
                    .IsBoxAdmin = Common.CCommon.ChengeBoolean(source.AuthMode.BoxAdmin)

                    With .ServerSetting
                        With .FunctionLimit
                            ' These V53 Booleans come from the V322 string fields.
                            ' IsEnableScanToUsb and IsEnableAddressManualInput are already
                            ' Booleans on both sides and are copied as they are.
                            .IsEnablePrint = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrint)
                            .IsEnableScan = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableScan)
                            .IsEnableFaxSend = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend)
                            .IsEnableCopy = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableCopy)
                            .IsEnablePrintSend = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend)
                            .IsEnableBox = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableBox)
                            .IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb
                            .IsEnableAddressManualInput = source.AuthMode.ServerSetting.FunctionLimit.IsEnableAddressManualInput

                            ' The V53 "2" values are set from the V322 Boolean Is* properties, not
                            ' from the string fields converted above. The server setting uses only
                            ' "All" or "Off"; unlike the public user setting below, it has no
                            ' "BlackOnly" level.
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
                        .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
                        ' A new list is made on each call, so converting into a reused dest
                        ' replaces its domain entries instead of appending to old ones. Each entry
                        ' is copied through the ConvertList overload that takes a target, with
                        ' Nothing passed so that a fresh object is made.
                        .ActiveDirectoryDomainInfoList = New DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList
                        For intCnt = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                            .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Item(intCnt), Nothing))
                        Next intCnt
                        ' intCount is the 1-based index of the next entry to add to the server
                        ' list. It stays 1 when no server entries are added, so the padding below
                        ' then fills indexes 1 to 20.
                        intCount = 1

                        '2010.02.25 #1241[Defect][1136]Modification member information After Change IP address, can't save to the data file. add S 
                        'AuthSetting(AuthenticationServerInfoList)
                        .AuthenticationServerInfoList = New DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfoList
                        ' Only server authentication gets real entries. For any other auth type,
                        ' or a server type not listed below, the list holds only the 20 blank
                        ' padding entries.
                        If (targetAuthType = "Server") Then

                            Select Case source.AuthMode.ServerSetting.ServerType
                                ' For Active Directory, DefaultServer takes the default domain
                                ' name, while for NDS and NTLM it is set to the index "1".
                                Case "ActiveDirectory"
                                    'V3)Server authentication > Auth 設定
                                    .DefaultServer = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
                                    'V3)Server authentication > Auth 設定 > 設定 > Active Directory
                                    'AuthSetting.AuthenticationServerInfoList.Item(0)を追加
                                    .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))

                                    'V3)Server authentication > Auth 設定 > 追加 > Active Directory
                                    'Auth 設定 AuthentcationServerInfoList 1個目から順番に登録(20件MAX制限)

                                    intCount = 2

                                    ' Entry 1 came from the server setting, so at most 19 domain
                                    ' entries are taken, capping the list at 20. With 5 domains,
                                    ' intCount ends at 7 and padding adds indexes 7 to 20. With 25
                                    ' domains, the first 19 are added, intCount reaches 21 and no
                                    ' padding is added.
                                    For intCnt = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                                        If (intCnt < 19) Then
                                            ' These entries take their Index from the V322 domain
                                            ' entry, while intCount only counts them; padding
                                            ' indexes start after that count, whatever the stored
                                            ' indexes are.
                                            .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Item(intCnt)))
                                            intCount = intCount + 1
                                        End If
                                    Next intCnt

                                ' For NDS and NTLM only the single server setting entry is added.
                                ' DefaultServer "1" points at it, because ConvertList gives that
                                ' entry Index "1", and padding then supplies indexes 2 to 20.
                                Case "Nds"

                                    'V3)Server authentication > Auth 設定 > 設定 > Nds
                                    '「１」を設定
                                    .DefaultServer = "1"
                                    .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                    intCount = 2

                                Case "Ntlm"
                                    'V3)Server authentication > Auth 設定 > 設定 > Ntlm
                                    '「１」を設定
                                    .DefaultServer = "1"
                                    .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                    intCount = 2
                            End Select

                        End If

                        ' Add "Public User" and "None".

                        'V3)Server authentication > Auth 設定 > 追加 > Public User / None
                        If (intCount <= 20) Then
                            ' Each padding entry is a new server info with only Index set, as
                            ' text. The If above skips this loop when 20 entries were already
                            ' added and intCount is 21.
                            For intCnt = intCount To 20
                                serverInfo = New DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo
                                serverInfo.Index = intCnt.ToString
                                .AuthenticationServerInfoList.Add(serverInfo)
                            Next intCnt
                        End If
                        '2010.02.25 #1241[Defect][1136]Modification member information After Change IP address, can't save to the data file. add E

                    End With

                End With

                With .TrackMode
                    .TrackType = source.TrackMode.TrackType
                End With

                With .PublicUserSetting
                    ' Public user identity, password and track fields copy straight across; only
                    ' the limit switches and permission flags below need string-to-Boolean
                    ' conversion.
                    .AuthNo = source.PublicUserSetting.AuthNo
                    .UserType = source.PublicUserSetting.UserType
                    .Address = source.PublicUserSetting.Address
                    .UserName = source.PublicUserSetting.UserName
                    .OverWritePassword = source.PublicUserSetting.OverWritePassword
                    .Password = source.PublicUserSetting.Password
                    .TargetTrackType = source.PublicUserSetting.TargetTrackType
                    .TrackID = source.PublicUserSetting.TrackID
                    .TrackName = source.PublicUserSetting.TrackName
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

                    With .FunctionLimit
                        ' The public user's Booleans come from its own V322 strings, independent
                        ' of the server setting's FunctionLimit converted above.
                        .IsEnablePrint = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrint)
                        .IsEnableScan = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableScan)
                        .IsEnablePrintSend = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrintSend)
                        .IsEnableCopy = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableCopy)
                        .IsEnableFaxSend = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableFaxSend)
                        .IsEnableBox = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableBox)
                        .IsEnableAddressManualInput = source.PublicUserSetting.FunctionLimit.IsEnableAddressManualInput
                        .IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb
                        ' Print, print send and copy get "All" when color printing is allowed,
                        ' otherwise "BlackOnly" when black-and-white printing is allowed. If the
                        ' function is enabled but neither print flag is set, the "2" value is left
                        ' as it was on dest. For example, IsEnablePrint True, ColorPrint.IsPrint
                        ' False and BwPrint.IsPrint True give "BlackOnly".
                        If source.PublicUserSetting.FunctionLimit.IsEnablePrint Then
                            '[Print]
                            If source.PublicUserSetting.ColorPrint.IsPrint Then
                                .EnablePrint2 = "All"
                            ElseIf source.PublicUserSetting.BwPrint.IsPrint Then
                                .EnablePrint2 = "BlackOnly"
                            End If
                        Else
                            'False
                            .EnablePrint2 = "Off"
                        End If
                        '[Print Send]
                        If source.PublicUserSetting.FunctionLimit.IsEnablePrintSend Then
                            If source.PublicUserSetting.ColorPrint.IsPrint Then
                                .EnablePrintSend2 = "All"
                            ElseIf source.PublicUserSetting.BwPrint.IsPrint Then
                                .EnablePrintSend2 = "BlackOnly"
                            End If
                        Else
                            .EnablePrintSend2 = "Off"
                        End If
                        '[Scan]QR fix - EWB#1692
                        If source.PublicUserSetting.FunctionLimit.IsEnableScan Then
                            If source.PublicUserSetting.ColorSend.IsSend Then
                                .EnableScan2 = "All"
                            Else
                                .EnableScan2 = "BlackOnly"
                            End If
                        Else
                            .EnableScan2 = "Off"
                        End If
                        '[Copy]
                        If source.PublicUserSetting.FunctionLimit.IsEnableCopy Then
                            If source.PublicUserSetting.ColorPrint.IsPrint Then
                                .EnableCopy2 = "All"
                            ElseIf source.PublicUserSetting.BwPrint.IsPrint Then
                                .EnableCopy2 = "BlackOnly"
                            End If
                        Else
                            .EnableCopy2 = "Off"
                        End If
                        '[Fax Send]
                        If source.PublicUserSetting.FunctionLimit.IsEnableFaxSend Then
                            If source.PublicUserSetting.ColorSend.IsSend Then
                                .EnableFaxSend2 = "All"
                            Else
                                .EnableFaxSend2 = "BlackOnly"
                            End If
                        Else
                            .EnableFaxSend2 = "Off"
                        End If
                    End With

                End With

            End With

            Return dest

        End Function

        ''' <summary>
        ''' Copies the index, entry and domain of one V322 Active Directory domain entry into a V53
        ''' domain entry. It reuses dest when given and creates one when dest is Nothing. Entry is
        ''' copied as it is here, not converted to Boolean.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As DataObjectV322.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, ByRef dest As DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            If (dest Is Nothing) Then
                dest = New DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            End If

            With dest
                .Index = source.Index
                .Entry = source.Entry
                .ActiveDirectoryDomain = source.ActiveDirectoryDomain
            End With

            Return dest
        End Function


        ' 2010.02.25 #1241[Defect][1136]Modification member information After Change IP address, can't save to the data file. add S 
        'AuthSetting(AuthenticationServerInfoList)

        ''' <summary>
        ''' <list type="bullet">
        ''' <item>AuthenticationServerInfo作成＋共通情報コピー</item>
        ''' </list>
        ''' </summary>
        ''' <param name="source">AuthenticationServerInfo作成元(ServerSetting)</param>
        ''' <returns>変換したAuthenticationServerInfo</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertList(ByVal source As DataObjectV322.Device.UserAuth.Parameter.CServerSetting) As DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo

            ' Builds the first authentication server entry from the server setting itself. For
            ' each of the three known server types, Index is "1" and IsEntryInfo is True. The
            ' server name and type-specific info come from the domain, the NDS tree or the NTLM
            ' domain, according to ServerType. A ServerType outside these three returns a new
            ' entry with none of these fields set. The nested info objects are used as they come
            ' on a new entry.
            ConvertList = New DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo

            With ConvertList
                Select Case source.ServerType
                    Case "ActiveDirectory"
                        .Index = "1"
                        .IsEntryInfo = True
                        .ServerName = source.ActiveDirectoryDomain
                        .ServerType = "ActiveDirectory"

                        With .ActiveDirectoryInfo
                            .ActiveDirectoryDomain = source.ActiveDirectoryDomain
                        End With

                        'Editflag
                        SetEditFlag(.EditFlag)

                    Case "Nds"
                        .Index = "1"
                        .IsEntryInfo = True
                        .ServerType = "Nds"
                        ' For NDS the tree name serves as the server name, and the context is
                        ' carried only inside NdsInfo.
                        .ServerName = source.NdsTree

                        With .NdsInfo
                            .NdsTree = source.NdsTree
                            .NdsContext = source.NdsContext
                        End With

                        'Editflag
                        SetEditFlag(.EditFlag)

                    Case "Ntlm"
                        .Index = "1"
                        .IsEntryInfo = True
                        .ServerType = "Ntlm"
                        .ServerName = source.NtlmDomain

                        With .NtlmInfo
                            .NtlmDomain = source.NtlmDomain
                        End With

                        'Editflag
                        SetEditFlag(.EditFlag)
                End Select
            End With

        End Function

        ''' <summary>
        ''' <list type="bullet">
        ''' <item>AuthenticationServerInfo作成＋共通情報コピー</item>
        ''' </list>
        ''' </summary>
        ''' <param name="source">AuthenticationServerInfo作成元(ActiveDirectoryDomainInfo)</param>
        ''' <returns>変換したAuthenticationServerInfo</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertList(ByVal source As DataObjectV322.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo

            ' Builds an extra Active Directory server entry from one V322 domain entry. Unlike the
            ' server-setting overload, Index comes from the source and IsEntryInfo depends on the
            ' entry's Entry text.
            ConvertList = New DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo

            With ConvertList
                'SetValue
                .Index = source.Index
                ' Converted with ChengeBoolean, so an empty value becomes False.
                .IsEntryInfo = Common.CCommon.ChengeBoolean(source.Entry)
                .ServerType = "ActiveDirectory"
                .ServerName = source.ActiveDirectoryDomain

                With .ActiveDirectoryInfo
                    .ActiveDirectoryDomain = source.ActiveDirectoryDomain
                End With

                'Editflag
                SetEditFlag(.EditFlag)
            End With

        End Function

        ''' <summary>
        ''' Turns a Deleted edit flag into Modified and leaves any other value alone. Callers pass
        ''' the EditFlag property of a new entry. VB passes a property ByRef by copying it in and
        ''' writing the result back after the call, so the change reaches the entry.
        ''' </summary>
        Private Shared Sub SetEditFlag(ByRef enmEditFlag As DataObjectV53.Device.Common.CEnumDefine.EEditFlag)
            Dim tmp As DataObjectV53.Device.Common.CEnumDefine.EEditFlag = enmEditFlag

            If (tmp = DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Deleted) Then
                enmEditFlag = DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Modified
            End If
        End Sub
        ' 2010.02.25 #1241[Defect][1136]Modification member information After Change IP address, can't save to the data file. add E

    End Class
End Namespace
