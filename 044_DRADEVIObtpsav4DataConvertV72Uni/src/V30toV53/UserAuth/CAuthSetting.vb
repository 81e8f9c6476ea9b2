' Converts a v3 authentication setting into the v5.3 object field by field, creating the
' destination when the caller passes Nothing. ConvertItem copies the common, auth-mode, track and
' public-user settings, turning v3 string flags into Booleans through CCommon.ChengeBoolean. It
' derives the new "All"/"BlackOnly"/"Off" limit strings from the v3 Boolean flags and the device's
' monochrome flag. The three ConvertList overloads build the Active Directory domain list and the
' authentication server list. Server entries that ConvertList creates pass their EditFlag through
' SetEditFlag, and ConvertItem then pads the server list with Index-only entries up to Index 20.
Namespace V30toV53.UserAuth
    Public Class CAuthSetting
        ''' <summary>
        ''' 認証設定の変換処理
        ''' </summary>
        ''' <param name="source">変換元データオブジェクト</param>
        ''' <param name="dest">変換先データオブジェクト</param>
        ''' <returns>変換先データオブジェクト</returns>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CAuthSetting, _
                                    ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CAuthSetting, ByVal IsMonochrome As Boolean) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CAuthSetting

            'データオブジェクト(v5.3)のインスタンスを生成
            If (dest Is Nothing) Then
                ' Only dest may be Nothing; source is dereferenced straight away, so a Nothing
                ' source raises NullReferenceException.
                dest = New DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CAuthSetting()
            End If
            ' Reused as the loop index of both loops over the v3 Active Directory domain list.
            Dim intServerAuthCount As Integer
            ' Holds the Index the first padding entry will take. It starts at 1 and grows by one
            ' for each server entry added, so it always equals the number of server entries added
            ' plus one.
            Dim intCount As Integer = 1

            With dest

                '編集フラグ
                .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

                'CommonMode
                With .CommonMode
                    .LimitAction = source.CommonMode.LimitAction
                    .IsNoAuthPrintOn = Common.CCommon.ChengeBoolean(source.CommonMode.NoAuthPrintOn)
                    .IsNoAuthPullScanOn = Common.CCommon.ChengeBoolean(source.CommonMode.NoAuthPullScanOn)
                End With

                'AuthMode
                With .AuthMode
                    ' Kept so the server-list block further down can decide, by auth type, whether
                    ' any server entries are built.
                    Dim strAuthType As String = source.AuthMode.AuthType
                    .AuthType = source.AuthMode.AuthType
                    .IsListOn = Common.CCommon.ChengeBoolean(source.AuthMode.ListOn)
                    .AssignedAuthUser = source.AuthMode.AssignedAuthUser
                    .IsPublicUser = Common.CCommon.ChengeBoolean(source.AuthMode.PublicUser)
                    .IsBoxAdmin = Common.CCommon.ChengeBoolean(source.AuthMode.BoxAdmin)

                    'CServerSetting
                    With .ServerSetting
                        'FunctionLimit
                        With .FunctionLimit
                            .IsEnablePrint = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrint)
                            .IsEnableScan = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableScan)
                            .IsEnableFaxSend = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend)
                            .IsEnableCopy = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableCopy)
                            .IsEnablePrintSend = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend)
                            .IsEnableBox = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableBox)
                            ' The server-side limit strings are derived from the v3 Boolean
                            ' IsEnable* properties, not from the values just converted from
                            ' strings. They can only be "All" or "Off"; unlike the public-user
                            ' limits, they never become "BlackOnly".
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

                        'CActiveDirectoryDomainInfoList
                        .ActiveDirectoryDomainInfoList = New DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList()
                        ' Each v3 domain entry is copied one to one, in order. Passing Nothing to
                        ' the two-argument ConvertList makes a fresh object per entry, and the
                        ' list was replaced just before, so any entries dest already held are
                        ' dropped.
                        For intServerAuthCount = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                            .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Item(intServerAuthCount), Nothing))
                        Next

                        'CAuthenticationServerInfoList
                        .AuthenticationServerInfoList = New DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfoList()

                        '追加機能にて追加
                        If strAuthType = "Server" Then
                            ' Server entries are built only for the "Server" auth type. A server
                            ' type other than the three cases adds nothing and leaves
                            ' DefaultServer as it was, so the list is then filled entirely by
                            ' padding.
                            Dim strServerType As String = source.AuthMode.ServerSetting.ServerType
                            Select Case strServerType
                                Case "ActiveDirectory"
                                    ' For Active Directory, the default server is the v3 default
                                    ' domain. The first entry comes from the server setting itself
                                    ' (Index "1"), and the domain-list entries follow.
                                    .DefaultServer = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
                                    .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                    intCount = intCount + 1
                                    For intServerAuthCount = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                                        ' Only the first 19 domain entries are taken, which caps
                                        ' the list at 20 with the head entry. For example, with 25
                                        ' domains: 1 + 19 entries are added, intCount reaches 21,
                                        ' and no padding follows.
                                        If intServerAuthCount < 19 Then
                                            ' These entries keep the Index the v3 item carries;
                                            ' they are not renumbered here.
                                            .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Item(intServerAuthCount)))
                                            intCount = intCount + 1
                                        End If
                                    Next
                                Case "Nds"
                                    ' NDS and NTLM have a single server, so the default points at
                                    ' Index "1" and exactly one entry is added.
                                    .DefaultServer = "1"
                                    .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                    intCount = intCount + 1
                                Case "Ntlm"
                                    .DefaultServer = "1"
                                    .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                    intCount = intCount + 1
                            End Select
                        End If

                        ' Padding entries get Index values running from intCount to 20. For
                        ' example, with NDS intCount is 2, so Index 2..20 are added (19 entries,
                        ' 20 in all). With a non-Server auth type intCount is 1, so 20 padding
                        ' entries are added.
                        If intCount <= 20 Then
                            For intAuthSettingCount As Integer = intCount To 20
                                ' A new object is needed per iteration so that each list slot is a
                                ' distinct entry. Padding entries carry only Index and do not go
                                ' through SetEditFlag.
                                Dim objParamDestination As New DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo()
                                objParamDestination.Index = intAuthSettingCount.ToString
                                .AuthenticationServerInfoList.Add(objParamDestination)
                            Next
                        End If

                    End With

                End With

                'TrackMode
                .TrackMode.TrackType = source.TrackMode.TrackType

                'PublicUserSetting
                With .PublicUserSetting
                    ' Public-user fields are copied as they stand, without conversion, including
                    ' the password and its overwrite setting.
                    .AuthNo = source.PublicUserSetting.AuthNo
                    .UserType = source.PublicUserSetting.UserType
                    .Address = source.PublicUserSetting.Address
                    .UserName = source.PublicUserSetting.UserName
                    .OverWritePassword = source.PublicUserSetting.OverWritePassword
                    .Password = source.PublicUserSetting.Password
                    .TargetTrackType = source.PublicUserSetting.TargetTrackType
                    .TrackID = source.PublicUserSetting.TrackID
                    .TrackName = source.PublicUserSetting.TrackName

                    'FunctionLimit
                    With .FunctionLimit
                        .IsEnablePrint = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrint)
                        .IsEnableScan = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableScan)
                        .IsEnablePrintSend = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrintSend)
                        .IsEnableCopy = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableCopy)
                        .IsEnableFaxSend = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableFaxSend)
                        .IsEnableBox = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableBox)

                        ''Fax送信制限
                        If source.PublicUserSetting.FunctionLimit.IsEnableFaxSend Then
                            If source.PublicUserSetting.ColorSend.IsSend Then
                                .EnableFaxSend2 = "All"
                            Else
                                .EnableFaxSend2 = "BlackOnly"
                            End If
                        Else
                            .EnableFaxSend2 = "Off"
                        End If

                        ''スキャン制限
                        If source.PublicUserSetting.FunctionLimit.IsEnableScan Then
                            If source.PublicUserSetting.ColorSend.IsSend Then
                                .EnableScan2 = "All"
                            Else
                                .EnableScan2 = "BlackOnly"
                            End If
                        Else
                            .EnableScan2 = "Off"
                        End If

                        ''再生・印刷制限、印刷→送信制限、コピー制限

                        '若番IOT、高速複合機単色機
                        If Not IsMonochrome Then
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

                            If source.PublicUserSetting.FunctionLimit.IsEnableCopy Then
                                If source.PublicUserSetting.ColorPrint.IsPrint Then
                                    .EnableCopy2 = "All"
                                ElseIf source.PublicUserSetting.BwPrint.IsPrint Then
                                    .EnableCopy2 = "BlackOnly"
                                End If
                            Else
                                .EnableCopy2 = "Off"
                            End If

                        Else
                            '複合機単色機または単色機
                            If source.PublicUserSetting.FunctionLimit.IsEnableCopy Then
                                .EnableCopy2 = "All"
                            Else
                                .EnableCopy2 = "Off"
                            End If

                            If source.PublicUserSetting.FunctionLimit.IsEnablePrint Then
                                .EnablePrint2 = "All"
                            Else
                                .EnablePrint2 = "Off"
                            End If

                            If source.PublicUserSetting.FunctionLimit.IsEnablePrintSend Then
                                .EnablePrintSend2 = "All"
                            Else
                                .EnablePrintSend2 = "Off"
                            End If
                        End If
                    End With

                    'TotalPrint
                    With .TotalPrint
                        ' Limit values are copied unchanged. Only the on/off switches are read
                        ' from strings, where an empty string gives False.
                        .Limit = source.PublicUserSetting.TotalPrint.Limit
                        .IsLimitOn = Common.CCommon.ChengeBoolean(source.PublicUserSetting.TotalPrint.LimitOn)
                    End With

                    'BwPrint
                    With .BwPrint
                        .IsLimitOn = Common.CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.LimitOn)
                        .IsPrint = Common.CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.Print)
                        .Limit = source.PublicUserSetting.BwPrint.Limit
                    End With

                    'ColorPrint
                    With .ColorPrint
                        .IsLimitOn = Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.LimitOn)
                        .IsPrint = Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.Print)
                        .Limit = source.PublicUserSetting.ColorPrint.Limit
                    End With

                    'ColorSend
                    .ColorSend.IsSend = Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorSend.Send)
                End With


            End With

            ' The same object the caller now holds through the ByRef dest.
            Return dest
        End Function

        ''' <summary>
        ''' CActiveDirectoryDomainInfoListの変換処理
        ''' </summary>
        ''' <param name="source">CActiveDirectoryDomainInfoListの変換元データオブジェクト</param>
        ''' <param name="dest">CActiveDirectoryDomainInfoListの変換先データオブジェクト</param>
        ''' <returns>CActiveDirectoryDomainInfoListの変換先データオブジェクト</returns>
        Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            'データオブジェクト(v5.3)のインスタンスを生成
            If (dest Is Nothing) Then
                ' As in ConvertItem, a Nothing dest gets a new object that also reaches the
                ' caller. Entry is copied as the raw string here, unlike the overload below, which
                ' turns it into a Boolean.
                dest = New DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo()
            End If

            'sourceの内容をdestにコピー
            With dest
                .Index = source.Index
                .Entry = source.Entry
                .ActiveDirectoryDomain = source.ActiveDirectoryDomain
            End With

            Return dest
        End Function

        ''' <summary>
        ''' CAuthenticationServerInfoListの変換処理(CServerSettingより)
        ''' </summary>
        ''' <param name="source">CAuthenticationServerInfoListの変換元データオブジェクト(CServerSetting)</param>
        ''' <returns>CAuthenticationServerInfoListの変換先データオブジェクト</returns>
        Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CServerSetting) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo

            ' A new entry is made on every call. If ServerType matches none of the three cases, it
            ' is returned with no field set and its EditFlag left as constructed.
            Dim dest As New DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo()
            'sourceの内容をdestにコピー
            With dest
                Select Case source.ServerType
                    Case "ActiveDirectory"
                        ' Each server type yields a single, registered entry at Index "1".
                        ' ServerName takes the AD domain, NDS tree or NTLM domain, matching the
                        ' type-specific info block.
                        .Index = "1"
                        .IsEntryInfo = True
                        .ServerName = source.ActiveDirectoryDomain
                        .ServerType = "ActiveDirectory"
                        .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
                        ' 必須項目のため、EditFlag=Non時はRegisterにセットする。
                        SetEditFlag(.EditFlag)
                    Case "Nds"
                        .Index = "1"
                        .IsEntryInfo = True
                        .ServerType = "Nds"
                        .ServerName = source.NdsTree
                        .NdsInfo.NdsTree = source.NdsTree
                        .NdsInfo.NdsContext = source.NdsContext
                        ' 必須項目のため、EditFlag=Non時はRegisterにセットする。
                        SetEditFlag(.EditFlag)
                    Case "Ntlm"
                        .Index = "1"
                        .IsEntryInfo = True
                        .ServerType = "Ntlm"
                        .ServerName = source.NtlmDomain
                        .NtlmInfo.NtlmDomain = source.NtlmDomain
                        ' 必須項目のため、EditFlag=Non時はRegisterにセットする。
                        SetEditFlag(.EditFlag)
                End Select

            End With

            Return dest
        End Function

        ''' <summary>
        ''' CAuthenticationServerInfoListの変換処理(CActiveDirectoryDomainInfoより)
        ''' </summary>
        ''' <param name="source">CAuthenticationServerInfoListの変換元データオブジェクト(CActiveDirectoryDomainInfo)</param>
        ''' <returns>CAuthenticationServerInfoListの変換先データオブジェクト</returns>
        Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo
            ' Index is taken from the source item as it is. Entry goes through ChengeBoolean, so
            ' an empty string is read as False.
            Dim dest As New DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo() _
            With {.Index = source.Index, _
                  .IsEntryInfo = Common.CCommon.ChengeBoolean(source.Entry), _
                  .ServerType = "ActiveDirectory", _
                  .ServerName = source.ActiveDirectoryDomain}
            ' The domain name goes both to ServerName and to the Active Directory info block, as
            ' in the Active Directory case of the CServerSetting overload.
            dest.ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
            ' 必須項目のため、EditFlag=Non時はRegisterにセットする。
            SetEditFlag(dest.EditFlag)

            ' Always a new object; callers add it to AuthenticationServerInfoList themselves.
            Return dest
        End Function
        ''' <summary>
        ''' 編集フラグのセット
        ''' </summary>
        ''' <param name="enmEditFlag">編集フラグ</param>
        Private Shared Sub SetEditFlag(ByRef enmEditFlag As DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag)
            ' 必須項目のため、EditFlag=Non時はRegisterにセットする。
            Select Case enmEditFlag
                ' Only Registered is rewritten, to Appended; every other value passes through
                ' unchanged. Because the argument is ByRef, the change reaches the caller's
                ' EditFlag, and VB writes a property passed ByRef back after the call.
                Case DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Registered
                    enmEditFlag = DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Appended
            End Select
        End Sub


    End Class
End Namespace
