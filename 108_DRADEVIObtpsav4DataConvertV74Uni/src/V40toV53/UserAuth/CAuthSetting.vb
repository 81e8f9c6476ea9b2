' Converts a V40 user-authentication setting object into its V53 counterpart. ConvertItem walks
' the source tree section by section: common mode, auth mode with its server settings, track mode,
' then the public user. Along the way it turns flag values into booleans through
' Common.CCommon.ChengeBoolean and derives the V53 "All"/"BlackOnly"/"Off" function-limit strings.
' It calls the ConvertList overloads to build the V53 domain list and a twenty-entry
' authentication-server list, and those overloads call SetEditFlag so that a new entry flagged
' Deleted is marked Modified instead. Every method is Shared and no state is kept between calls.
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth

Namespace V40toV53.UserAuth


	''' <summary>
	''' 名前空間：DRADEVIO.bt.psa.v4.DataConvertV74.UnityToUnity.V40toV53.UserAuth<br/>
	''' クラス名：CAuthSetting<br/>
	''' <br/>
	''' 機能：CAuthSettingオブジェクトの変換クラス
	''' </summary>
	Public Class CAuthSetting
        ''' <summary>
        ''' Fills dest from source and returns that same object; when dest is Nothing a new one is
        ''' created, and because dest is ByRef the caller's variable then refers to it too. Values
        ''' already in dest are overwritten field by field. The nested objects reached through With
        ''' (CommonMode, AuthMode.ServerSetting.FunctionLimit, TrackMode, PublicUserSetting and its
        ''' parts) are used as they are, so they must already exist on dest. Source and all its
        ''' sections are dereferenced without checks.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.CAuthSetting, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CAuthSetting) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CAuthSetting
            ' Loop counter shared by the two domain loops and the padding loop.
            Dim i As Integer
            Dim strAuthType As String
            Dim strServerType As String
            ' Next 1-based index to be filled with a blank authentication-server entry; padding
            ' runs from it up to 20.
            Dim i32UserIndex As Integer
            'nullの場合、オブジェクトを作成する
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CAuthSetting
            End If
            With dest
                'CAuthSetting
                .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
                'CommonMode
                With .CommonMode
                    ' LimitAction is copied unchanged, while the two no-auth flags are converted
                    ' by ChengeBoolean into the V53 Is* properties.
                    .LimitAction = source.CommonMode.LimitAction
                    .IsNoAuthPrintOn = Common.CCommon.ChengeBoolean(source.CommonMode.NoAuthPrintOn)
                    .IsNoAuthPullScanOn = Common.CCommon.ChengeBoolean(source.CommonMode.NoAuthPullScanOn)
                End With
                'AuthMode
                With .AuthMode
                    ' Kept for the "Server" test made further down, inside the ServerSetting
                    ' block; only that exact value adds server entries to
                    ' AuthenticationServerInfoList.
                    strAuthType = source.AuthMode.AuthType
                    .AuthType = source.AuthMode.AuthType
                    .IsListOn = Common.CCommon.ChengeBoolean(source.AuthMode.ListOn)
                    .AssignedAuthUser = source.AuthMode.AssignedAuthUser
                    .IsPublicUser = Common.CCommon.ChengeBoolean(source.AuthMode.PublicUser)
                    .IsBoxAdmin = Common.CCommon.ChengeBoolean(source.AuthMode.BoxAdmin)
                    '////////////ServerSetting開始////////////
                    With .ServerSetting
                        '////////////FunctionLimit開始////////////
                        With .FunctionLimit
                            ' The V53 IsEnable* values come from the source Enable* fields through
                            ' ChengeBoolean, while ScanToUsb and AddressManualInput already have
                            ' the Is form in the source and are copied directly.
                            .IsEnablePrint = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrint)
                            .IsEnableScan = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableScan)
                            .IsEnableFaxSend = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend)
                            .IsEnableCopy = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableCopy)
                            .IsEnablePrintSend = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend)
                            .IsEnableBox = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableBox)
                            .IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb
                            .IsEnableAddressManualInput = source.AuthMode.ServerSetting.FunctionLimit.IsEnableAddressManualInput

                            ' The *2 strings are derived from the source IsEnable* properties, not
                            ' from the Enable* fields converted above; here true gives "All" and
                            ' false gives "Off", with no "BlackOnly" case, unlike the public-user
                            ' block below.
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
                        '////////////FunctionLimit終了////////////
                        .ServerType = source.AuthMode.ServerSetting.ServerType
                        .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
                        .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
                        .NdsTree = source.AuthMode.ServerSetting.NdsTree
                        .NdsContext = source.AuthMode.ServerSetting.NdsContext
                        .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword
                        .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
                        ' A new list replaces whatever dest held, so converting into the same dest
                        ' twice does not duplicate entries; each source domain is copied by the
                        ' two-argument ConvertList, passing Nothing so that it creates the item.
                        .ActiveDirectoryDomainInfoList = New DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList
                        For i = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                            .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Item(i), Nothing))
                        Next i

                        ' Starting at 1 means that when no server entry is added (auth type not
                        ' "Server", or a server type not matched below) the padding loop fills
                        ' indexes "1" through "20" with blank entries.
                        i32UserIndex = 1
                        ' Always ends with exactly 20 entries: the main server entry, then domain
                        ' entries, then blanks. Example: ActiveDirectory with 3 domains gives the
                        ' main entry and 3 domain entries, leaving i32UserIndex at 5, so blanks 5
                        ' to 20 are added, 20 in total.
                        .AuthenticationServerInfoList = New DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfoList
                        If strAuthType = "Server" Then
                            strServerType = source.AuthMode.ServerSetting.ServerType
                            Select Case strServerType
                                Case "ActiveDirectory"
                                    ' For ActiveDirectory the default server is the source
                                    ' default-domain value taken as is, whereas Nds and Ntlm set
                                    ' "1", the index ConvertList gives the main entry.
                                    .DefaultServer = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
                                    .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))

                                    ' The main entry takes index 1, so domain entries and padding
                                    ' are counted from 2.
                                    i32UserIndex = 2

                                    For i = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                                        ' i < 19 caps the domain entries at 19 so the list never
                                        ' exceeds 20. With 25 domains, items 0 to 18 are added,
                                        ' i32UserIndex ends at 21 and no padding follows. Domain
                                        ' entries keep their own source Index, and i32UserIndex
                                        ' only counts them.
                                        If i < 19 Then
                                            .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Item(i)))
                                            i32UserIndex = i32UserIndex + 1
                                        End If
                                    Next i

                                ' Nds and Ntlm contribute only the single main entry built from
                                ' the server setting; the domain list is not added for them.
                                Case "Nds"
                                    .DefaultServer = "1"
                                    .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                    i32UserIndex = 2

                                Case "Ntlm"
                                    .DefaultServer = "1"
                                    .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                    i32UserIndex = 2
                            End Select
                        End If

                        ' Skipped when 19 domain entries have already filled the list and
                        ' i32UserIndex is 21.
                        If i32UserIndex <= 20 Then
                            For i = i32UserIndex To 20
                                ' Blank entry carrying only its index as a string; all other
                                ' fields stay as the new object has them.
                                Dim objTmp As New DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo
                                objTmp.Index = i.ToString     '設定
                                .AuthenticationServerInfoList.Add(objTmp)
                            Next i
                        End If
                    End With
                    '////////////ServerSetting終了////////////
                End With
                'TrackMode
                .TrackMode.TrackType = source.TrackMode.TrackType
                'PublicUserSetting
                With .PublicUserSetting
                    ' Public-user identity, password and track fields are copied unchanged.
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
                    '////////////FunctionLimit開始////////////
                    With .FunctionLimit
                        ' Same pattern as the server function limit: Enable* fields go through
                        ' ChengeBoolean, and the two Is* fields are copied.
                        .IsEnablePrint = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrint)
                        .IsEnableScan = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableScan)
                        .IsEnablePrintSend = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrintSend)
                        .IsEnableCopy = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableCopy)
                        .IsEnableFaxSend = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableFaxSend)
                        .IsEnableBox = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableBox)
                        .IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb
                        .IsEnableAddressManualInput = source.PublicUserSetting.FunctionLimit.IsEnableAddressManualInput
                        '///////////////////////EnablePrint2START///////////////////////
                        If source.PublicUserSetting.FunctionLimit.IsEnablePrint = True Then
                            ' When printing is enabled, the level depends on the source colour and
                            ' black-and-white print flags. Colour allowed gives "All", and
                            ' black-and-white only gives "BlackOnly". If neither flag is set,
                            ' EnablePrint2 is not assigned and keeps the value dest already had.
                            If source.PublicUserSetting.ColorPrint.IsPrint = True Then
                                .EnablePrint2 = "All"
                            Else
                                If source.PublicUserSetting.BwPrint.IsPrint = True Then
                                    .EnablePrint2 = "BlackOnly"
                                End If
                            End If
                        Else
                            .EnablePrint2 = "Off"
                        End If
                        '///////////////////////EnablePrint2END///////////////////////

                        '///////////////////////EnablePrintSend2START///////////////////////
                        If source.PublicUserSetting.FunctionLimit.IsEnablePrintSend = True Then
                            ' Same three-way rule as EnablePrint2, driven by the same print flags;
                            ' for example, enabled with ColorPrint.IsPrint false and
                            ' BwPrint.IsPrint true gives "BlackOnly".
                            If source.PublicUserSetting.ColorPrint.IsPrint = True Then
                                .EnablePrintSend2 = "All"
                            Else
                                If source.PublicUserSetting.BwPrint.IsPrint = True Then
                                    .EnablePrintSend2 = "BlackOnly"
                                End If
                            End If
                        Else
                            .EnablePrintSend2 = "Off"
                        End If
                        '///////////////////////EnablePrintSend2END///////////////////////

                        '///////////////////////EnableScan2START///////////////////////
                        If source.PublicUserSetting.FunctionLimit.IsEnableScan = True Then
                            ' Scan uses ColorSend instead of the print flags and has no unassigned
                            ' case: enabled without colour send always gives "BlackOnly".
                            If source.PublicUserSetting.ColorSend.IsSend = True Then
                                .EnableScan2 = "All"
                            Else
                                .EnableScan2 = "BlackOnly"
                            End If
                        Else
                            .EnableScan2 = "Off"
                        End If
                        '///////////////////////EnableScan2END///////////////////////

                        '///////////////////////EnableCopy2START///////////////////////
                        If source.PublicUserSetting.FunctionLimit.IsEnableCopy = True Then
                            ' Copy reuses the print flags, so it follows the print rule and leaves
                            ' EnableCopy2 untouched when enabled but neither print flag is set.
                            If source.PublicUserSetting.ColorPrint.IsPrint = True Then
                                .EnableCopy2 = "All"
                            Else
                                If source.PublicUserSetting.BwPrint.IsPrint = True Then
                                    .EnableCopy2 = "BlackOnly"
                                End If
                            End If
                        Else
                            .EnableCopy2 = "Off"
                        End If
                        '///////////////////////EnableCopy2END///////////////////////

                        '///////////////////////EnableFaxSend2START///////////////////////
                        If source.PublicUserSetting.FunctionLimit.IsEnableFaxSend = True Then
                            ' Like scan, fax send chooses between "All" and "BlackOnly" by
                            ' ColorSend.IsSend alone.
                            If source.PublicUserSetting.ColorSend.IsSend = True Then
                                .EnableFaxSend2 = "All"
                            Else
                                .EnableFaxSend2 = "BlackOnly"
                            End If
                        Else
                            .EnableFaxSend2 = "Off"
                        End If
                        '///////////////////////EnableFaxSend2END///////////////////////
                    End With
                    '////////////FunctionLimit終了////////////
                    '////////////TotalPrint開始////////////
                    With .TotalPrint
                        ' Limit values are copied as is, and their on/off flags are converted by
                        ' ChengeBoolean.
                        .Limit = source.PublicUserSetting.TotalPrint.Limit
                        .IsLimitOn = Common.CCommon.ChengeBoolean(source.PublicUserSetting.TotalPrint.LimitOn)
                    End With
                    '////////////TotalPrint終了////////////
                    '////////////BwPrint開始////////////
                    With .BwPrint
                        .IsLimitOn = Common.CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.LimitOn)
                        .IsPrint = Common.CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.Print)
                        .Limit = source.PublicUserSetting.BwPrint.Limit
                    End With
                    '////////////BwPrint終了////////////
                    '////////////ColorPrint開始////////////
                    With .ColorPrint
                        .IsLimitOn = Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.LimitOn)
                        .IsPrint = Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.Print)
                        .Limit = source.PublicUserSetting.ColorPrint.Limit
                    End With
                    '////////////ColorPrint終了////////////
                    '////////////ColorSend開始////////////
                    With .ColorSend
                        .IsSend = Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorSend.Send)
                    End With
                    '////////////ColorSend終了////////////
                End With
            End With
            ' The same object the caller's dest variable now refers to.
            Return dest
        End Function

        ''' <summary>
        ''' Copies one domain entry field for field, with Entry kept in its V40 form. It creates
        ''' dest when Nothing and returns it, so callers may pass Nothing, as ConvertItem does.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            'nullの場合、オブジェクトを作成する
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            End If
            With dest
                .Index = source.Index
                .Entry = source.Entry
                .ActiveDirectoryDomain = source.ActiveDirectoryDomain
            End With
            Return dest
        End Function

        ''' <summary>
        ''' Builds the main authentication-server entry at index "1" from the flat V40 server
        ''' setting. ServerType selects the server name and which type-specific info object
        ''' (ActiveDirectoryInfo, NdsInfo or NtlmInfo) is filled. For any other ServerType the new
        ''' object is returned with nothing set, though ConvertItem only calls this for the three
        ''' handled types.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.Parameter.CServerSetting) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo

            Dim dest As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo
            dest = New DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo

            With dest
                Select Case source.ServerType
                    Case "ActiveDirectory"
                        .Index = "1"
                        .IsEntryInfo = True
                        ' For ActiveDirectory the primary domain serves as the server name.
                        ' ActiveDirectoryInfo is dereferenced directly, so the new object must
                        ' already hold it.
                        .ServerName = source.ActiveDirectoryDomain

                        .ServerType = "ActiveDirectory"
                        .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
                        ' Runs after the other fields; it changes the flag only when the flag is
                        ' Deleted.
                        SetEditFlag(.EditFlag)

                    Case "Nds"
                        .Index = "1"
                        .IsEntryInfo = True
                        .ServerType = "Nds"
                        ' For Nds the tree name serves as the server name, and both tree and
                        ' context go into NdsInfo.
                        .ServerName = source.NdsTree
                        .NdsInfo.NdsTree = source.NdsTree
                        .NdsInfo.NdsContext = source.NdsContext
                        SetEditFlag(.EditFlag)

                    Case "Ntlm"
                        .Index = "1"
                        .IsEntryInfo = True
                        .ServerType = "Ntlm"
                        ' For Ntlm the domain serves both as server name and as NtlmInfo's domain.
                        .ServerName = source.NtlmDomain
                        .NtlmInfo.NtlmDomain = source.NtlmDomain
                        SetEditFlag(.EditFlag)
                End Select
            End With

            Return dest
        End Function

        ''' <summary>
        ''' Turns one V40 domain entry into an additional ActiveDirectory authentication-server
        ''' entry. Unlike the two-argument overload, Entry is converted by ChengeBoolean into
        ''' IsEntryInfo. The source Index is kept, so the entry's index comes from the source data
        ''' rather than from its position in the list.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo

            Dim dest As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo
            dest = New DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo With
            {
                .Index = source.Index,
                .IsEntryInfo = Common.CCommon.ChengeBoolean(source.Entry),
                .ServerType = "ActiveDirectory",
                .ServerName = source.ActiveDirectoryDomain
            }
            ' ActiveDirectoryInfo is read straight off the new object, so the constructor must
            ' have created it.
            dest.ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
            SetEditFlag(dest.EditFlag)


            Return dest
        End Function

        ''' <summary>
        ''' Turns Deleted into Modified and leaves every other flag value as it is. ByRef lets the
        ''' change reach the caller's EditFlag, which VB writes back even when the argument is a
        ''' property.
        ''' </summary>
        Private Shared Sub SetEditFlag(ByRef enmEditFlag As DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag)
            Select Case enmEditFlag
                Case DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Deleted
                    enmEditFlag = DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Modified
            End Select
        End Sub
    End Class

End Namespace
