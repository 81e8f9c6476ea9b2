' Builds a V66 user-authentication setting from a V322 one, copying the common mode, auth mode,
' server setting, track mode and public-user settings field by field. String flags go through
' CCommon.ChengeBoolean and the edit flag through CCommon.GetEditFlag. The authentication-server
' list always ends with 20 entries: first the entries seeded from the V322 server type and its
' Active Directory domains, using the single-argument ConvertList overloads, then empty numbered
' padding entries. Extended "All"/"BlackOnly"/"Off" function settings are derived from the
' source's enable flags and, for the public user, from its color and black-and-white permissions.
' Server entries built from source data have a NotRegistered edit flag changed to Appended by
' SetEditFlag.
Imports DRADEVIO.bt.psa.v4.DataObjectV66.Device.Common.CEnumDefine
Imports DRADEVIO.bt.psa.v4.DataObjectV66.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV66.Device.UserAuth.Parameter

Namespace V322toV66.UserAuth

    ''' <summary>
    ''' cAuthSettingV66互換オブジェクトConverter
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CAuthSetting

        ''' <summary>
        ''' V66に変換
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function ConvertItem(ByVal source As DataObjectV322.Device.UserAuth.CAuthSetting _
                                       , ByRef dest As DataObjectV66.Device.UserAuth.CAuthSetting _
                                       ) As DataObjectV66.Device.UserAuth.CAuthSetting

            ' One counter serves the domain copy, the capped server copy and the padding loop. The
            ' padding loop starts it at wk_bNo rather than 0.
            Dim i As Integer = 0

            ' When dest is Nothing, a new setting is created and handed back through the ByRef
            ' parameter as well as returned. Otherwise the existing object is overwritten in
            ' place.
            If dest Is Nothing Then
                dest = New DataObjectV66.Device.UserAuth.CAuthSetting
            End If

            ' Every member assigned below overwrites dest, so an existing dest keeps only the
            ' members this method does not touch.
            With dest

                ''<EditFlag>
                .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

                ''<CommonMode>
                With .CommonMode

                    ''<LimitAction>
                    .LimitAction = source.CommonMode.LimitAction

                    ''<IsNoAuthPrintOn>
                    .IsNoAuthPrintOn = Common.CCommon.ChengeBoolean(source.CommonMode.NoAuthPrintOn)

                    ''<IsNoAuthPullScanOn>
                    .IsNoAuthPullScanOn = Common.CCommon.ChengeBoolean(source.CommonMode.NoAuthPullScanOn)

                End With ''''' </CommonMode>

                ''<AuthMode>
                Dim wk_bAuthType As String
                ' The V322 auth type is held in wk_bAuthType because the server list is built
                ' after this With block closes, and only for the "Server" type.
                With .AuthMode

                    ''<AuthType>
                    wk_bAuthType = source.AuthMode.AuthType
                    ' AuthType is copied as the same string, with no mapping between versions.
                    .AuthType = source.AuthMode.AuthType
                    ''<IsListOn>
                    .IsListOn = Common.CCommon.ChengeBoolean(source.AuthMode.ListOn)

                    ''<AssignedAuthUser>
                    .AssignedAuthUser = source.AuthMode.AssignedAuthUser

                    ''<IsPublicUser>
                    .IsPublicUser = Common.CCommon.ChengeBoolean(source.AuthMode.PublicUser)

                    ''<IsBoxAdmin>
                    .IsBoxAdmin = Common.CCommon.ChengeBoolean(source.AuthMode.BoxAdmin)

                    ''<ServerSetting>
                    With .ServerSetting

                        ''<FunctionLimit>
                        With .FunctionLimit

                            ''<IsEnablePrint>
                            .IsEnablePrint = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrint)
                            ''<IsEnableScan>
                            .IsEnableScan = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableScan)
                            ''<IsEnableFaxSend>
                            .IsEnableFaxSend = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend)
                            ''<IsEnableCopy>
                            .IsEnableCopy = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableCopy)
                            ''<IsEnablePrintSend>
                            .IsEnablePrintSend = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend)
                            ''<IsEnableBox>
                            .IsEnableBox = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableBox)
                            ''<IsEnableScanToUsb>
                            .IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb
                            ' IsEnableScanToUsb and IsEnableAddressManualInput are copied as they
                            ' are, without going through ChengeBoolean.
                            .IsEnableAddressManualInput = source.AuthMode.ServerSetting.FunctionLimit.IsEnableAddressManualInput

                            ''''''' Copy拡張 '''''''
                            If source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = True Then
                                ' Server-level extended settings have no color distinction. Each
                                ' is "All" when the matching source IsEnable* property is True and
                                ' "Off" otherwise.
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
                        End With '<FunctionLimit> ''''
                        ''' </FunctionLimit>
                        ''<ServerType>
                        .ServerType = source.AuthMode.ServerSetting.ServerType
                        ''<ActiveDirectoryDomain>
                        .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
                        ''<NtlmDomain>
                        .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
                        ''<NdsTree>
                        .NdsTree = source.AuthMode.ServerSetting.NdsTree
                        ''<NdsContext>
                        .NdsContext = source.AuthMode.ServerSetting.NdsContext
                        ''<AuthenticationWithPassword>
                        .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword
                        ''<DefaultActiveDirectoryDomain>
                        .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain

                        ''<AdsDomainInfoGroup> 
                        .ActiveDirectoryDomainInfoList = New CActiveDirectoryDomainInfoList
                        ' The V66 domain list is replaced by a fresh one that receives a copy of
                        ' every V322 domain, with no cap on count. The capped copy into the server
                        ' list comes later.
                        For i = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                            ' Passing Nothing as dest makes each V322 domain become a new V66
                            ' domain object.
                            .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(i), Nothing))
                        Next
                    End With '<ServerSetting> '''''''''''''
                End With '<AuthMode> '''''''''''''''''
                ' wk_bNo is the Index the first padding entry will get. It stays 1 when nothing is
                ' seeded, so the list then holds 20 empty entries numbered 1 to 20.
                Dim wk_bNo As Integer = 1
                ' The server list is replaced for every auth type, so any list dest held before is
                ' discarded.
                .AuthMode.ServerSetting.AuthenticationServerInfoList = New CAuthenticationServerInfoList

                ' Only the auth type "Server" seeds entries from source data. Any other value
                ' leaves the list to the padding loop alone.
                If wk_bAuthType = "Server" Then

                    ' Only these three server types seed entries. Any other type under "Server"
                    ' leaves wk_bNo at 1, so padding starts from 1.
                    Select Case source.AuthMode.ServerSetting.ServerType
                        Case "ActiveDirectory"
                            .AuthMode.ServerSetting.DefaultServer = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
                            ' The first entry is built from the server setting's primary Active
                            ' Directory domain.
                            .AuthMode.ServerSetting.AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                            wk_bNo = 2
                            For i = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                                ' At most 19 domains follow the first entry, keeping the list
                                ' within 20. Example: 3 domains make 4 seeded entries and leave
                                ' wk_bNo at 5, so padding adds Index 5 to 20. With 25 domains, 19
                                ' are added and wk_bNo reaches 21, so no padding runs.
                                If i < 19 Then
                                    ' Each domain entry keeps its own source Index, so wk_bNo only
                                    ' counts entries added and is not written onto them.
                                    .AuthMode.ServerSetting.AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(i)))
                                    wk_bNo = wk_bNo + 1
                                End If
                            Next
                        Case "Nds"
                            ' For Nds and Ntlm the default server is "1", and a single seeded
                            ' entry comes before padding that starts from 2.
                            .AuthMode.ServerSetting.DefaultServer = "1"
                            .AuthMode.ServerSetting.AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                            wk_bNo = 2
                        Case "Ntlm"
                            .AuthMode.ServerSetting.DefaultServer = "1"
                            .AuthMode.ServerSetting.AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                            wk_bNo = 2

                    End Select
                End If

                ' Padding brings the list to exactly 20 entries. Each padding entry gets only its
                ' Index and keeps its other defaults, with no SetEditFlag call.
                If wk_bNo <= 20 Then
                    For i = wk_bNo To 20
                        Dim objAuthenticationServerInfo As New CAuthenticationServerInfo
                        ' Index is stored as text, so the fifth padding position gets "5".
                        objAuthenticationServerInfo.Index = i.ToString()
                        .AuthMode.ServerSetting.AuthenticationServerInfoList.Add(objAuthenticationServerInfo)
                    Next
                End If

                ''<TrackMode>
                With .TrackMode

                    ''<TrackType>
                    .TrackType = source.TrackMode.TrackType

                End With '<TrackMode> ''''''''''''''''''

                ''<AuthUserSettingGroup type="Public">
                With .PublicUserSetting

                    ''<AuthNo>
                    .AuthNo = source.PublicUserSetting.AuthNo

                    ''<UserType>
                    .UserType = source.PublicUserSetting.UserType

                    ''<Address>
                    .Address = source.PublicUserSetting.Address

                    ''<UserName>
                    .UserName = source.PublicUserSetting.UserName

                    ''<OverWritePassword>
                    .OverWritePassword = source.PublicUserSetting.OverWritePassword

                    ''<Password>
                    .Password = source.PublicUserSetting.Password

                    ''<TargetTrackType>
                    .TargetTrackType = source.PublicUserSetting.TargetTrackType

                    ''<TrackID>
                    .TrackID = source.PublicUserSetting.TrackID

                    ''<TrackName>
                    .TrackName = source.PublicUserSetting.TrackName

                    ''<TotalPrint>
                    With .TotalPrint

                        ''<Limit>
                        .Limit = source.PublicUserSetting.TotalPrint.Limit

                        ''<IsLimitOn>
                        .IsLimitOn = Common.CCommon.ChengeBoolean(source.PublicUserSetting.TotalPrint.LimitOn)

                    End With ''''' </TotalPrint>

                    ''<BwPrint>
                    With .BwPrint

                        ''<IsLimitOn>
                        .IsLimitOn = Common.CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.LimitOn)

                        ''<IsPrint>
                        .IsPrint = Common.CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.Print)

                        ''<Limit>
                        .Limit = source.PublicUserSetting.BwPrint.Limit

                    End With ''' </BwPrint>

                    ''<ColorPrint>
                    With .ColorPrint

                        ''<IsLimitOn>
                        .IsLimitOn = Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.LimitOn)

                        ''<IsPrint>
                        .IsPrint = Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.Print)

                        ''<Limit>
                        .Limit = source.PublicUserSetting.ColorPrint.Limit

                    End With ''' </ColorPrint>

                    ''<ColorSend>
                    With .ColorSend

                        ''<IsSend>
                        .IsSend = Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorSend.Send)

                    End With ''''' </ColorSend>

                    ''<FunctionLimit>
                    With .FunctionLimit

                        ''<IsEnablePrint>
                        .IsEnablePrint = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrint)
                        ''<IsEnableScan>
                        .IsEnableScan = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableScan)
                        ''<IsEnablePrintSend>
                        .IsEnablePrintSend = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrintSend)
                        ''<IsEnableCopy>
                        .IsEnableCopy = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableCopy)
                        ''<IsEnableFaxSend>
                        .IsEnableFaxSend = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableFaxSend)
                        ''<IsEnableBox>
                        .IsEnableBox = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableBox)
                        ''<IsEnableScanToUsb>
                        .IsEnableAddressManualInput = source.PublicUserSetting.FunctionLimit.IsEnableAddressManualInput
                        .IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb

                        ''''''' Copy拡張 '''''''
                        If source.PublicUserSetting.FunctionLimit.IsEnablePrint = True Then
                            ' For the public user, print permission also depends on color. Color
                            ' print allowed gives "All"; otherwise black-and-white print gives
                            ' "BlackOnly". If neither is set, EnablePrint2 is not assigned and
                            ' keeps its prior value. Print-send and copy follow the same rule.
                            If source.PublicUserSetting.ColorPrint.IsPrint = True Then
                                .EnablePrint2 = "All"
                            ElseIf source.PublicUserSetting.BwPrint.IsPrint = True Then
                                ' "BlackOnly" here needs the function enabled, color print off and
                                ' black-and-white print on.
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
                        ' Scan and fax send depend on ColorSend instead: color send gives "All"
                        ' and anything else gives "BlackOnly". Unlike print, these are therefore
                        ' always assigned when the function is enabled.
                        If source.PublicUserSetting.FunctionLimit.IsEnableScan = True Then
                            If source.PublicUserSetting.ColorSend.IsSend = True Then
                                .EnableScan2 = "All"
                            Else
                                .EnableScan2 = "BlackOnly"
                            End If
                        Else
                            .EnableScan2 = "Off"
                        End If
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
                    End With '<FunctionLimit> ''''
                End With '</AuthUserSettingGroup> ''''''''''
            End With
            Return dest
        End Function


        ''' <summary>
        ''' Copies one Active Directory domain entry field by field into a V66 domain entry,
        ''' creating that entry when dest is Nothing, as ConvertItem calls it.
        ''' </summary>
        Public Overloads Shared Function ConvertList(ByVal source As DataObjectV322.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo _
                                              , ByRef dest As DataObjectV66.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo _
                                              ) As DataObjectV66.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

            If dest Is Nothing Then
                dest = New DataObjectV66.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            End If

            With dest

                ''<Index>
                .Index = source.Index

                ''<Entry>
                .Entry = source.Entry

                ''<ActiveDirectoryDomain>
                .ActiveDirectoryDomain = source.ActiveDirectoryDomain

            End With

            Return dest

        End Function

        ''' <summary>
        ''' Builds the first authentication-server entry from the server setting's own type, for
        ''' ConvertItem to place ahead of the domain entries.
        ''' </summary>
        Public Overloads Shared Function ConvertList(ByVal source As DataObjectV322.Device.UserAuth.Parameter.CServerSetting) As CAuthenticationServerInfo
            Dim objDataObject As New CAuthenticationServerInfo
            With objDataObject
                ' ActiveDirectory and Ntlm give entry "1", marked as an entry, with the domain as
                ' server name. Nds sets only IsEntryInfo to False, leaving Index, ServerType and
                ' ServerName at their defaults. Any other type returns an entry with all defaults
                ' and no SetEditFlag call.
                Select Case source.ServerType
                    Case "ActiveDirectory"
                        .Index = "1"
                        .IsEntryInfo = True
                        ' ServerName and the Active Directory info both take the primary domain,
                        ' as the domain entries do in the other overload.
                        .ServerName = source.ActiveDirectoryDomain
                        .ServerType = "ActiveDirectory"
                        .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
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
            Return objDataObject
        End Function

        ''' <summary>
        ''' Turns one V322 domain entry into a server entry. It keeps the entry's Index and reads
        ''' its Entry text as a Boolean, so an empty Entry gives False.
        ''' </summary>
        Public Overloads Shared Function ConvertList(ByVal source As DataObjectV322.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As CAuthenticationServerInfo
            Dim objDataObject As New CAuthenticationServerInfo
            With objDataObject
                .Index = source.Index
                .IsEntryInfo = Common.CCommon.ChengeBoolean(source.Entry)
                .ServerType = "ActiveDirectory"
                .ServerName = source.ActiveDirectoryDomain
                .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
                SetEditFlag(.EditFlag)

            End With
            Return objDataObject
        End Function

        '''<summary>変換用EditFlagを設定する</summary>
        '''<param name="enmEditFlag">[I/O] 変換後EditFlag</param>
        '''<returns></returns>
        Private Shared Sub SetEditFlag(ByRef enmEditFlag As EEditFlag)
            '変換則①星取表のEditFlag変換タイミングはADDにする（2014/09/01決定）
            Select Case enmEditFlag
                ' Only NotRegistered is rewritten, to Appended. Every other flag is left as it is.
                Case DataObjectV66.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    enmEditFlag = DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Appended
            End Select

        End Sub
    End Class

End Namespace
