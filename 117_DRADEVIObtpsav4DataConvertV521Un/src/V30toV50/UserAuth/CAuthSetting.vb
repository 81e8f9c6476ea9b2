' Copies user-authentication settings from the V30 data object into the V50 one. ConvertItem walks
' common mode, auth mode with its server settings, track mode and the public-user settings, using
' CCommon to map the edit flag and to turn string flags into Booleans. It also derives the "All",
' "BlackOnly" and "Off" function-limit strings. The ConvertList overloads repack domain entries
' and server settings into V50 list items. SetEditFlag changes a Registered flag on new server
' entries into Appended.
Imports DRADEVIO.bt.psa.v3
Imports DRADEVIO.bt.psa.v4

Namespace V30toV50.UserAuth

    Public Class CAuthSetting

        ''' <summary>
        ''' Fills dest in place and returns the same instance; when dest is Nothing, a new one is
        ''' created and handed back through the ByRef parameter. Source and each nested object it
        ''' reads (CommonMode, AuthMode, ServerSetting, PublicUserSetting and so on) must be
        ''' non-null, or a NullReferenceException is thrown.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DataObjectV30.Device.UserAuth.CAuthSetting, _
                                           ByRef dest As DataObjectV50.Device.UserAuth.CAuthSetting) As DataObjectV50.Device.UserAuth.CAuthSetting
            ' One loop counter is shared by the domain-copy loop and the Active Directory server
            ' loop. Each loop resets it in its For header.
            Dim intCout As Integer = 0
            If dest Is Nothing Then
                dest = New DataObjectV50.Device.UserAuth.CAuthSetting
            End If

            '※authtype == Server の時のみserverSetting に情報を設定する。
            'Local（v3）の場合 authTypeはLocal authModeItemの情報をPublicUserSettingにて設定する。
            '　but Equipmentで情報がない場合クリア（これは外部API必用な情報なので、情報を推測せず作成する）
            '（クリアはServerのみなので、Localの場合は設定の必用なし)
            '--------------------------------------------------------------------
            '  RefPublicUserのみ
            '--------------------------------------------------------------------
            ' setting
            ' Common

            With dest
                ' The edit flag is mapped by name through GetEditFlag, so an unlisted V30 value
                ' becomes the V50 default.
                .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

                ' Common Mode
                With .CommonMode
                    .LimitAction = source.CommonMode.LimitAction
                    .IsNoAuthPrintOn = Common.CCommon.ChengeBoolean(source.CommonMode.NoAuthPrintOn)
                    .IsNoAuthPullScanOn = Common.CCommon.ChengeBoolean(source.CommonMode.NoAuthPullScanOn)
                End With

                ' Auth Mode
                Dim strAuthType As String
                With .AuthMode
                    ' The V30 auth type is saved here because it later decides whether any server
                    ' entries are built. Only the exact, case-sensitive text "Server" builds them.
                    strAuthType = source.AuthMode.AuthType


                    .AuthType = source.AuthMode.AuthType
                    ' ChengeBoolean turns empty text into False, so a missing V30 value ends up as
                    ' a disabled flag.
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

                            ' ---- ERROR IF
                            If source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy Then
                                ' The "2" strings come from the V30 object's own Is* Boolean
                                ' properties, not from the string fields converted just above.
                                ' True gives "All" and False gives "Off"; this server block never
                                ' produces "BlackOnly".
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
                            ' ---- ERROR IF

                        End With

                        .ServerType = source.AuthMode.ServerSetting.ServerType
                        .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
                        .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
                        .NdsTree = source.AuthMode.ServerSetting.NdsTree
                        .NdsContext = source.AuthMode.ServerSetting.NdsContext
                        .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword
                        .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain

                        ' ドメイン情報{
                        .ActiveDirectoryDomainInfoList = New DataObjectV50.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList
                        ' The domain list is rebuilt as a new list, so entries in a reused dest
                        ' are dropped. Every source domain is copied with no cap, unlike the
                        ' server list below. Passing Nothing makes ConvertList create each item.
                        For intCout = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                            .ActiveDirectoryDomainInfoList.Add( _
                            ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Item(intCout), Nothing))
                        Next
                        ' }

                        ' サーバー情報{
                        Dim intIndex As Integer = 1
                        ' This variable is used only for the blank padding entries added at the
                        ' end.
                        Dim objAuthServer As DataObjectV50.Device.UserAuth.Parameter.CAuthenticationServerInfo ' V30->V50のサーバー情報
                        ' The server list is also replaced with a new list, so it holds only what
                        ' this conversion adds.
                        .AuthenticationServerInfoList = New DataObjectV50.Device.UserAuth.Parameter.CAuthenticationServerInfoList
                        ' AUTHが化バーの場合
                        If strAuthType = "Server" Then

                            ' GW本体情報をV50の1Noに設定します
                            Select Case source.AuthMode.ServerSetting.ServerType
                                ' AD
                                Case "ActiveDirectory"
                                    ' For Active Directory, DefaultServer takes the default domain
                                    ' name, whereas the Nds and Ntlm branches use the text "1".
                                    .DefaultServer = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
                                    ' The first entry is built from the main server setting and
                                    ' always gets Index "1".
                                    .AuthenticationServerInfoList.Add( _
                                    ConvertList(source.AuthMode.ServerSetting))
                                    ' G/H本体情報をV50の1Noに設定します
                                    intIndex = 2

                                    ' AD最大分ループして設定するよ
                                    For intCout = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                                        'v30版だとactivedirectory情報が検索に掛からない物でも保持している(顧客設定だと消えない)
                                        'v50ではてっきり引き継がれると思ってたら思い切り消されていた、多分こちらが正解で
                                        '採用される予定
                                        'が、ユニティAPIの動作を準拠したいため従わざる得ない
                                        'よってAPIと同じく削除する。
                                        '--------------------------------------------------------------------
                                        'UNITY2.0　(5.1.0.4)～2.1.2.0睨みでは、ADの動作的には残ってる
                                        '2.1.2.0～現在仕様動作は直ったのか、現在残ってるレコードの
                                        'EDITFLAGがpredeleteになりカウント数がオーバーしても削除していく様子(2009/02/26現在)
                                        'よって今後2.1.2.0以降のRefなら残してもOKかも情報がある。
                                        '---------------------------------------------------------------------
                                        If (intCout < 19) Then
                                            ' Only domains 0 to 18 become server entries, so
                                            ' together with the main entry there are at most 20.
                                            ' For example, 25 domains give 1 + 19 = 20 entries,
                                            ' and intIndex ends at 21, so no padding follows.
                                            ' These entries keep the source Index and turn the
                                            ' Entry string into a Boolean.
                                            .AuthenticationServerInfoList.Add( _
                                                 ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Item(intCout)))
                                            intIndex = intIndex + 1
                                        End If
                                    Next

                                    ' NDS
                                Case "Nds"

                                    ' GW本体情報をV50の1Noに設定します
                                    .DefaultServer = "1"
                                    ' Nds adds only the main entry; domain entries are never added
                                    ' as servers here.
                                    .AuthenticationServerInfoList.Add( _
                                    ConvertList(source.AuthMode.ServerSetting))
                                    ' GW本体情報分ナンバーを加算します
                                    intIndex = 2

                                    ' NTLM
                                Case "Ntlm"
                                    ' GW本体情報をV50の1Noに設定します
                                    .DefaultServer = "1"
                                    ' Ntlm also adds only the main entry.
                                    .AuthenticationServerInfoList.Add( _
                                    ConvertList(source.AuthMode.ServerSetting))
                                    ' GW本体情報分ナンバーを加算します
                                    intIndex = 2
                            End Select
                        End If
                        ' Noを埋める必要がある場合の対処
                        If intIndex <= 20 Then
                            ' Blank entries are added with Index values from intIndex up to 20.
                            ' When the auth type is not "Server" or the server type is unknown,
                            ' intIndex is still 1, so 20 blank entries "1" to "20" are added. With
                            ' Active Directory and 3 domains, intIndex is 5, so 16 blanks are
                            ' added, for 1 + 3 + 16 = 20 entries in total.
                            For k As Integer = intIndex To 20
                                objAuthServer = New DataObjectV50.Device.UserAuth.Parameter.CAuthenticationServerInfo
                                objAuthServer.Index = k.ToString
                                .AuthenticationServerInfoList.Add(objAuthServer)
                            Next
                        End If
                    End With
                    ' Local Settingは RefPublicUserse
                    ' }

                End With


                ' Card Mode
                With .TrackMode
                    ' The track type is copied as-is; no mapping is applied.
                    .TrackType = source.TrackMode.TrackType
                End With

                ' PublicUserSetting
                With .PublicUserSetting
                    ' The public-user identity strings, including the password and
                    ' OverWritePassword, are copied unchanged.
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
                        ' ---- ERROR IF

                        '2009/03/10 修正--}
                        'v30(Unity2.0.5.1)だと6項目分の機能制限設定が出来るので全てVal設定する様にした
                        If source.PublicUserSetting.FunctionLimit.IsEnablePrint Then
                            ' If printing is allowed and colour printing is on, the value is
                            ' "All"; if only black-and-white printing is on, it is "BlackOnly". If
                            ' neither is on, EnablePrint2 is not assigned and keeps whatever value
                            ' the V50 object already held.
                            If source.PublicUserSetting.ColorPrint.IsPrint Then
                                .EnablePrint2 = "All"
                            ElseIf source.PublicUserSetting.BwPrint.IsPrint Then
                                .EnablePrint2 = "BlackOnly"
                            End If
                        Else
                            .EnablePrint2 = "Off"
                        End If

                        ' Print-send reads the print colour flags, not the send flags, and uses
                        ' the same rule as print, including no assignment when neither flag is on.
                        If source.PublicUserSetting.FunctionLimit.IsEnablePrintSend Then
                            If source.PublicUserSetting.ColorPrint.IsPrint Then
                                .EnablePrintSend2 = "All"
                            ElseIf source.PublicUserSetting.BwPrint.IsPrint Then
                                .EnablePrintSend2 = "BlackOnly"
                            End If
                        Else
                            .EnablePrintSend2 = "Off"
                        End If

                        If source.PublicUserSetting.FunctionLimit.IsEnableScan Then
                            ' Scan reads only the colour-send flag. Unlike print, a false
                            ' colour-send flag always gives "BlackOnly", so this value is always
                            ' assigned.
                            If source.PublicUserSetting.ColorSend.IsSend Then
                                .EnableScan2 = "All"
                            Else
                                .EnableScan2 = "BlackOnly"
                            End If
                        Else
                            .EnableScan2 = "Off"
                        End If

                        If source.PublicUserSetting.FunctionLimit.IsEnableCopy Then
                            ' Copy reads the print colour flags and, like print, is left
                            ' unassigned when neither colour nor black-and-white printing is on.
                            If source.PublicUserSetting.ColorPrint.IsPrint Then
                                .EnableCopy2 = "All"
                            ElseIf source.PublicUserSetting.BwPrint.IsPrint Then
                                .EnableCopy2 = "BlackOnly"
                            End If
                        Else
                            .EnableCopy2 = "Off"
                        End If

                        If source.PublicUserSetting.FunctionLimit.IsEnableFaxSend Then
                            ' Fax send follows the scan rule: colour-send on gives "All",
                            ' otherwise "BlackOnly".
                            If source.PublicUserSetting.ColorSend.IsSend Then
                                .EnableFaxSend2 = "All"
                            Else
                                .EnableFaxSend2 = "BlackOnly"
                            End If
                        Else
                            .EnableFaxSend2 = "Off"
                        End If

                        ' '--}

                    End With

                    ' Total Print
                    With .TotalPrint
                        ' The limit is copied as-is, and only the on/off flag goes through
                        ' ChengeBoolean.
                        .Limit = source.PublicUserSetting.TotalPrint.Limit
                        .IsLimitOn = Common.CCommon.ChengeBoolean(source.PublicUserSetting.TotalPrint.LimitOn)
                    End With

                    ' B & W Print
                    With .BwPrint
                        ' The V50 IsPrint values set here come from the V30 string fields. The "2"
                        ' strings above read the V30 Boolean properties instead, so the two can
                        ' differ if the V30 object lets them disagree.
                        .IsLimitOn = Common.CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.LimitOn)
                        .IsPrint = Common.CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.Print)
                        .Limit = source.PublicUserSetting.BwPrint.Limit
                    End With

                    ' Color Print
                    With .ColorPrint
                        .IsLimitOn = Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.LimitOn)
                        .IsPrint = Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.Print)
                        .Limit = source.PublicUserSetting.ColorPrint.Limit
                    End With

                    ' Color Send
                    With .ColorSend
                        ' Colour send has only its on/off flag; no limit is copied.
                        .IsSend = Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorSend.Send)
                    End With

                End With
            End With

            Return dest

        End Function

        ' ドメイン情報の詰め替え
        Public Shared Function ConvertList(ByVal source As DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, _
                                           ByRef dest As DataObjectV50.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectV50.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            ' When dest is Nothing, a new item is created and passed back through ByRef. Entry
            ' stays a string here, unlike in the server-entry overload, which turns it into a
            ' Boolean.
            If dest Is Nothing Then
                dest = New DataObjectV50.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            End If
            With dest
                .Index = source.Index
                .Entry = source.Entry
                .ActiveDirectoryDomain = source.ActiveDirectoryDomain
            End With
            Return dest
        End Function

        ' サーバー情報の詰め替え
        Public Shared Function ConvertList(ByVal source As DataObjectV30.Device.UserAuth.Parameter.CServerSetting) As DataObjectV50.Device.UserAuth.Parameter.CAuthenticationServerInfo
            ' Builds the main server entry with Index "1" and takes the server name from the
            ' type's own field: the AD domain, the NDS tree, or the NTLM domain. Any other server
            ' type returns the new entry with none of these fields set.
            Dim objAuthServer As New DataObjectV50.Device.UserAuth.Parameter.CAuthenticationServerInfo
            With objAuthServer
                Select Case source.ServerType
                    Case "ActiveDirectory"

                        .Index = "1"
                        .IsEntryInfo = True
                        .ServerName = source.ActiveDirectoryDomain
                        .ServerType = "ActiveDirectory"
                        .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
                        ' EditFlag is passed ByRef, so VB writes the changed value back into the
                        ' entry, whether EditFlag is a field or a property.
                        SetEditFlag(objAuthServer.EditFlag)
                    Case "Nds"

                        .Index = "1"
                        .IsEntryInfo = True
                        .ServerType = "Nds"
                        .ServerName = source.NdsTree
                        .NdsInfo.NdsTree = source.NdsTree
                        .NdsInfo.NdsContext = source.NdsContext
                        SetEditFlag(objAuthServer.EditFlag)

                    Case "Ntlm"

                        .Index = "1"
                        .IsEntryInfo = True
                        .ServerType = "Ntlm"
                        .ServerName = source.NtlmDomain
                        .NtlmInfo.NtlmDomain = source.NtlmDomain
                        SetEditFlag(objAuthServer.EditFlag)
                End Select

            End With

            Return objAuthServer
        End Function

        ' サーバー情報の詰め替え
        Public Shared Function ConvertList(ByVal source As DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectV50.Device.UserAuth.Parameter.CAuthenticationServerInfo
            ' Builds an Active Directory server entry from one domain record. It keeps the source
            ' Index and turns the Entry string into IsEntryInfo, with empty text giving False.
            Dim objAuthServer As New DataObjectV50.Device.UserAuth.Parameter.CAuthenticationServerInfo
            With objAuthServer
                .Index = source.Index
                .IsEntryInfo = Common.CCommon.ChengeBoolean(source.Entry)
                .ServerType = "ActiveDirectory"
                .ServerName = source.ActiveDirectoryDomain
                .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
                SetEditFlag(objAuthServer.EditFlag)
            End With
            Return objAuthServer
        End Function

        ''' <summary>
        ''' Only Registered is changed, to Appended; every other flag value is left as it was.
        ''' </summary>
        Private Shared Sub SetEditFlag(ByRef enmEditFlag As DataObjectV50.Device.Common.CEnumDefine.EEditFlag)
            Select Case enmEditFlag
                Case DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Registered
                    enmEditFlag = DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Appended
            End Select
        End Sub

    End Class

End Namespace
