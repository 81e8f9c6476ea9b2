' Converts V4.0 user-authentication settings into the V5.3 model. ConvertItem copies the common,
' authentication, tracking and public-user groups field by field, turning V4.0 string flags into
' Booleans with CCommon.ChengeBoolean. It also derives the new "All", "BlackOnly" and "Off"
' function-limit strings from the source's Boolean flags. The ConvertList overloads turn a V4.0
' domain entry into a V5.3 domain entry or authentication-server entry, and the V4.0 server
' setting into the first server entry. ConvertItem uses them to build an authentication-server
' list that always ends up with twenty entries, padding unused slots with empty numbered entries.
Namespace V40toV53.UserAuth
    Public Class CAuthSetting

#Region "認証情報"

        ''' <summary>
        '''　CAuthSettingをV5.3へ変換する
        ''' </summary>
        ''' <param name="source">V4.0のCAuthSettingオブジェクト</param>
        ''' <returns>V5.3のCAuthSettingオブジェクト</returns>
        Public Overloads Shared Function ConvertItem(ByVal source As V4.DataObjectV40.Device.UserAuth.CAuthSetting, ByRef dest As V4.DataObjectV53.Device.UserAuth.CAuthSetting) As V4.DataObjectV53.Device.UserAuth.CAuthSetting
            Dim intIndex As Integer = 0
            ' When the caller passes Nothing, the new object is also written back through the
            ' ByRef parameter; otherwise the caller's instance is filled in place and returned.
            ' source and every nested group read below must be non-null, since none of them is
            ' checked before use.
            If dest Is Nothing Then dest = New V4.DataObjectV53.Device.UserAuth.CAuthSetting

            ' The server-list branch further down tests this saved source value against "Server"
            ' to decide whether real server entries are built.
            Dim strOriginalAuthType As String
            ' endIndex is the first slot number still to be filled with an empty server entry. It
            ' starts at 1 and moves past each entry actually converted.
            Dim endIndex As Integer
            Dim authenticationServerInfo As V4.DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo
            With dest
                ' The V4.0 edit flag is mapped by name; a value GetEditFlag does not list becomes
                ' the V5.3 enum's default.
                .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

                ' These With blocks write into the sub-objects already present on dest rather than
                ' creating new ones, so those sub-objects must exist on the instance passed in or
                ' created above.
                With .CommonMode
                    .LimitAction = source.CommonMode.LimitAction
                    ' Each V4.0 flag is a string. An empty or Nothing value becomes False, and
                    ' text that is neither Boolean nor numeric throws.
                    .IsNoAuthPrintOn = Common.CCommon.ChengeBoolean(source.CommonMode.NoAuthPrintOn)
                    .IsNoAuthPullScanOn = Common.CCommon.ChengeBoolean(source.CommonMode.NoAuthPullScanOn)
                End With
                With .AuthMode
                    strOriginalAuthType = source.AuthMode.AuthType
                    .AuthType = source.AuthMode.AuthType
                    .IsListOn = Common.CCommon.ChengeBoolean(source.AuthMode.ListOn)
                    .AssignedAuthUser = source.AuthMode.AssignedAuthUser
                    .IsPublicUser = Common.CCommon.ChengeBoolean(source.AuthMode.PublicUser)
                    .IsBoxAdmin = Common.CCommon.ChengeBoolean(source.AuthMode.BoxAdmin)

                    With .ServerSetting
                        With .FunctionLimit
                            ' The Is* Booleans come from the V4.0 string fields. The *2 strings
                            ' below are derived instead from separate Boolean Is* properties of
                            ' the source, not from the values converted here.
                            .IsEnablePrint = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrint)
                            .IsEnableScan = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableScan)
                            .IsEnableFaxSend = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend)
                            .IsEnableCopy = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableCopy)
                            .IsEnablePrintSend = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend)
                            .IsEnableBox = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableBox)
                            ' These two limits are copied without conversion, unlike the
                            ' string-based flags above.
                            .IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb
                            .IsEnableAddressManualInput = source.AuthMode.ServerSetting.FunctionLimit.IsEnableAddressManualInput

                            '機能制限のコピー
                            If source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy Then
                                ' For the server setting each new limit string is only "All" or
                                ' "Off". No black-only level is derived here, unlike the
                                ' public-user block below.
                                .EnableCopy2 = "All"
                            Else
                                .EnableCopy2 = "Off"
                            End If

                            'スキャンのコピー
                            If source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan Then
                                .EnableScan2 = "All"
                            Else
                                .EnableScan2 = "Off"
                            End If
                            'プリント送信のコピー
                            If source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend Then
                                .EnablePrintSend2 = "All"
                            Else
                                .EnablePrintSend2 = "Off"
                            End If

                            'ファクスのコピー
                            If source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend Then
                                .EnableFaxSend2 = "All"
                            Else
                                .EnableFaxSend2 = "Off"
                            End If

                            '機能制限のコピー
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

                        ' Every V4.0 domain entry is copied into the V5.3 domain list with no cap
                        ' on count. A Nothing source list would throw when Count is read.
                        .ActiveDirectoryDomainInfoList = New V4.DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList
                        For intIndex = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                            .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(intIndex), Nothing))
                        Next
                        'V4 V2 の値を V5へ変換
                        endIndex = 1

                        ' The authentication-server list is rebuilt from scratch, replacing any
                        ' list dest already held.
                        .AuthenticationServerInfoList = New V4.DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfoList
                        ' Only the "Server" authentication type produces real entries. For any
                        ' other type endIndex stays 1, and the list becomes 20 empty entries
                        ' numbered 1 to 20.
                        If strOriginalAuthType = "Server" Then      '認証サーバの変換する場合

                            ' A ServerType other than these three matches no Case, leaving the
                            ' list empty and endIndex at 1, so it too ends up with 20 empty
                            ' entries.
                            Select Case source.AuthMode.ServerSetting.ServerType
                                Case "ActiveDirectory"
                                    ' For Active Directory the default server is the default
                                    ' domain name itself, whereas Nds and Ntlm use the slot number
                                    ' "1".
                                    .DefaultServer = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
                                    ' Slot 1 holds the entry built from the whole server setting,
                                    ' so padding or further entries start at 2.
                                    .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                    endIndex = 2

                                    'ActiveDirectoryDomainInfoListの追加
                                    For intIndex = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                                        ' At most 19 domain entries are added, so together with
                                        ' slot 1 the list never exceeds 20. For example, with 3
                                        ' domains endIndex ends at 5, and slots 5 to 20 (16
                                        ' entries) are padded below, giving 1 + 3 + 16 = 20. With
                                        ' 25 domains only the first 19 are taken and endIndex
                                        ' reaches 21. Each added entry keeps the Index of its
                                        ' source entry rather than its position.
                                        If intIndex < 19 Then
                                            .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(intIndex)))
                                            endIndex += 1
                                        End If
                                    Next

                                Case "Nds"
                                    .DefaultServer = "1"
                                    .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                    endIndex = 2
                                Case "Ntlm"
                                    .DefaultServer = "1"
                                    .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                    endIndex = 2
                            End Select
                        End If

                        ' endIndex passes 20 only when 19 domains were added, and then no padding
                        ' is needed. Otherwise each remaining slot number becomes an empty entry
                        ' whose Index is that number as text; for Nds or Ntlm, slots 2 to 20 are
                        ' padded.
                        If endIndex <= 20 Then
                            For intIndex = endIndex To 20
                                authenticationServerInfo = New V4.DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo
                                authenticationServerInfo.Index = intIndex.ToString()
                                .AuthenticationServerInfoList.Add(authenticationServerInfo)
                            Next
                        End If
                    End With

                End With
                With .TrackMode
                    .TrackType = source.TrackMode.TrackType
                End With
                With .PublicUserSetting
                    ' Identity, password, track and icon values of the public user are copied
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
                    .IconID = source.PublicUserSetting.IconID
                    With .FunctionLimit
                        ' As in the server setting, the Is* values come from V4.0 strings, while
                        ' the *2 strings below come from the source's Boolean properties.
                        .IsEnablePrint = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrint)
                        .IsEnableScan = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableScan)
                        .IsEnablePrintSend = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrintSend)
                        .IsEnableCopy = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableCopy)
                        .IsEnableFaxSend = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableFaxSend)
                        .IsEnableBox = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableBox)
                        .IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb
                        .IsEnableAddressManualInput = source.PublicUserSetting.FunctionLimit.IsEnableAddressManualInput
                        ' Print, print-send and copy use the source's colour and black-and-white
                        ' print flags. Colour wins with "All", and black-and-white alone gives
                        ' "BlackOnly". When the function is enabled but neither flag is set,
                        ' nothing is assigned, so the field keeps what dest already held.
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


                        ' Scan and fax look only at the colour-send flag. An enabled function
                        ' without colour sending gives "BlackOnly", so these two fields are always
                        ' assigned.
                        If source.PublicUserSetting.FunctionLimit.IsEnableScan Then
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
                            If source.PublicUserSetting.ColorSend.IsSend Then
                                .EnableFaxSend2 = "All"
                            Else
                                .EnableFaxSend2 = "BlackOnly"
                            End If
                        Else
                            .EnableFaxSend2 = "Off"
                        End If

                    End With
                    ' These limit groups are filled after the *2 strings above. Those strings read
                    ' the source's flags, not these converted values, so the order does not affect
                    ' them.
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
        ''' V4.0のCActiveDirectoryDomainInfoオブジェクトをV5.3のCActiveDirectoryDomainInfoに変換する
        ''' </summary>
        ''' <param name="source">V4.0のCActiveDirectoryDomainInfoオブジェクト</param>
        ''' <returns>V5.3のCActiveDirectoryDomainInfoオブジェクト</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertList(ByVal source As V4.DataObjectV40.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, ByRef dest As V4.DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As V4.DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            ' Copies the three domain fields as they are. As in ConvertItem, a Nothing dest gets a
            ' new instance that is also passed back through the ByRef parameter.
            If dest Is Nothing Then dest = New V4.DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            With dest
                .Index = source.Index
                .Entry = source.Entry
                .ActiveDirectoryDomain = source.ActiveDirectoryDomain
            End With
            Return dest
        End Function

        ''' <summary>
        '''　CAuthenticationServerInfoListをV5.3へ変換する
        ''' </summary>
        ''' <param name="source">V4.0のCServerSetting</param>
        ''' <returns>V5.3のCAuthenticationServerInfo</returns>
        Public Shared Function ConvertList(ByVal source As V4.DataObjectV40.Device.UserAuth.Parameter.CServerSetting) As V4.DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo

            ' A ServerType other than the three handled matches no Case and a blank entry is
            ' returned. ConvertItem calls this only inside its matching Case branches.
            Dim dest As New V4.DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo()
            With dest
                ' Each known type fills slot "1" and marks it as an entry. It uses the Active
                ' Directory domain, NDS tree or NTLM domain as the server name and also in that
                ' type's own info object.
                Select Case source.ServerType

                    Case "ActiveDirectory"
                        .Index = "1"
                        .IsEntryInfo = True
                        .ServerName = source.ActiveDirectoryDomain
                        .ServerType = "ActiveDirectory"
                        ' ActiveDirectoryInfo, NdsInfo and NtlmInfo are written without being
                        ' created here, so they must already exist on a new entry.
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
        '''　CAuthenticationServerInfoListをV5.3へ変換する
        ''' </summary>
        ''' <param name="source">V4.0のCActiveDirectoryDomainInfo</param>
        ''' <returns>V5.3のCAuthenticationServerInfo</returns>
        Public Shared Function ConvertList(ByVal source As V4.DataObjectV40.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As V4.DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo

            Dim dest As New V4.DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo()
            With dest
                ' Unlike the server-setting overload, the Index comes from the source entry and
                ' IsEntryInfo from its Entry string. A domain entry can therefore sit in the list
                ' without being marked as an entry.
                .Index = source.Index
                .IsEntryInfo = Common.CCommon.ChengeBoolean(source.Entry)
                .ServerType = "ActiveDirectory"
                .ServerName = source.ActiveDirectoryDomain
                .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
                SetEditFlag(.EditFlag)
            End With
            Return dest
        End Function

        ''' <summary>
        '''　編集フラグの設定
        ''' </summary>
        ''' <param name="enmEditFlag">　編集フラグ</param>
        ''' <remarks></remarks>
        Private Shared Sub SetEditFlag(ByRef enmEditFlag As V4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag)
            Select Case enmEditFlag
                Case V4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Appended
                    enmEditFlag = V4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Appended
            End Select
        End Sub

#End Region


    End Class

End Namespace
