' Converts one user-authentication settings object from the V3.1 data model into the V5.3 model.
' ConvertItem copies the common mode, authentication mode, track mode and public-user sections,
' turning V3.1 flag values into Booleans with Common.CCommon.ChengeBoolean. It also derives new
' "All", "BlackOnly" or "Off" strings from the source's Boolean properties. The ConvertList
' overloads build the V5.3 list entries: domain entries, the first authentication-server entry
' built from the server setting, and further server entries built from domain entries. SetEditFlag
' marks each newly built server entry as Appended, and ConvertItem pads the server list with blank
' entries until it holds twenty.
Namespace V31toV53.UserAuth
Public Class CAuthSetting

    '2014/10/11 2-18-1 Added Start
    '*******************************************************************************************
    ' Summary   : CAuthSettingの変換チェック
    ' Arguments : source - 変換元データ
    '             dest - 変換先データ
    ' Returns   : 変換先データ
    ' description: 
    '　　　・認証設定情報ハンドラ    VER.3.1 → VER.5.3
    ' History   : 2014/10/11 [2-18-1] Create 
    '           : 2014/10/17 bt V02L09 対応　3件の項目値を追加
    '*******************************************************************************************
    Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.CAuthSetting, _
                                        ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CAuthSetting) _
                                            As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CAuthSetting

        ' A single counter is reused by all three loops below, including the padding loop, where
        ' its value becomes each blank entry's Index.
        Dim index As Integer = 0

        ' dest is ByRef, so when the caller passes Nothing the object created here is also handed
        ' back through the argument, not only through the return value.
        If dest Is Nothing Then
            dest = New DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CAuthSetting()
        End If

        With dest

            .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

            With .CommonMode
                .LimitAction = source.CommonMode.LimitAction
                ' ChengeBoolean converts the V3.1 flag into the Boolean that the V5.3 Is…
                ' properties expect; the same pattern repeats for every Is… assignment below.
                .IsNoAuthPrintOn = Common.CCommon.ChengeBoolean(source.CommonMode.NoAuthPrintOn)
                .IsNoAuthPullScanOn = Common.CCommon.ChengeBoolean(source.CommonMode.NoAuthPullScanOn)

            End With

            ' Holds the source authentication type so that it can be tested after the With block
            ' has moved on to ServerSetting.
            Dim type As String

            With .AuthMode
                type = source.AuthMode.AuthType
                .AuthType = source.AuthMode.AuthType
                .IsListOn = Common.CCommon.ChengeBoolean(source.AuthMode.ListOn)
                .AssignedAuthUser = source.AuthMode.AssignedAuthUser
                .IsPublicUser = Common.CCommon.ChengeBoolean(source.AuthMode.PublicUser)
                .IsBoxAdmin = Common.CCommon.ChengeBoolean(source.AuthMode.BoxAdmin)

                With .ServerSetting
                    '----機能制限------
                    With .FunctionLimit
                        ' The Is… values come from the source's Enable… values, while the …2
                        ' strings below are derived from the source's separate IsEnable… Boolean
                        ' properties.
                        .IsEnablePrint = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrint)
                        .IsEnableScan = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableScan)
                        .IsEnableFaxSend = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend)
                        .IsEnableCopy = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableCopy)
                        .IsEnablePrintSend = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend)
                        .IsEnableBox = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableBox)
                        '2014/10/17 bt V02L09 対応

                        If source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = True Then
                            ' At server level a function is either fully on or off, so only "All"
                            ' and "Off" are produced here; unlike the public-user section, there
                            ' is no "BlackOnly" case.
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

                    '----ADサーバー-----
                    '2014/10/17 bt V02L09 対応 ---Add Start---

                    .ServerType = source.AuthMode.ServerSetting.ServerType
                    ' Server and domain fields are copied unchanged, even when the authentication
                    ' type is not "Server".
                    .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
                    .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
                    .NdsTree = source.AuthMode.ServerSetting.NdsTree
                    .NdsContext = source.AuthMode.ServerSetting.NdsContext
                    .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword
                    .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain

                    '*****************************************************************************
                    ' ActiveDirectoryDomainInfoList
                    '*****************************************************************************
                    .ActiveDirectoryDomainInfoList = New DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList
                    ' Each source domain entry gets a fresh V5.3 object because Nothing is passed
                    ' as dest. An empty source list leaves the new list empty, and any list
                    ' already on a reused dest is replaced.
                    For index = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                        .ActiveDirectoryDomainInfoList.Add( _
                            ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Item(index), Nothing))
                    Next

                    '---------------------------------

                    '2014/10/17 bt V02L09 対応　---Add End

                    Dim item As Integer = 1
                    ' item is the Index of the next server slot to fill. It starts at 1, so when
                    ' nothing is added the padding loop fills slots 1 through 20.
                    .AuthenticationServerInfoList = New DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfoList
                    ' Server entries are built only for server authentication; any other type
                    ' leaves the list to be filled entirely with blank entries.
                    If type = "Server" Then

                        Dim sType As String

                        sType = source.AuthMode.ServerSetting.ServerType

                        ' A server type other than these three adds nothing and leaves item at 1.
                        Select Case sType

                            Case "ActiveDirectory"

                                ' For Active Directory the default server is the default domain
                                ' name. Nds and Ntlm below use "1", the Index that the
                                ' one-argument ConvertList gives the first entry.
                                .DefaultServer = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain

                                ' The first entry is built from the server setting itself and
                                ' always carries Index "1".
                                .AuthenticationServerInfoList.Add( _
                                    ConvertList(source.AuthMode.ServerSetting))
                                item = 2

                                ' Only the first 19 domain entries (positions 0 to 18) are added,
                                ' so together with the first entry the list never exceeds 20. For
                                ' example, 25 domains add 19 entries and leave item at 21.
                                For index = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1

                                    '2014/10/17 bt V02L09 対応　---Add Start---
                                    If index < 19 Then
                                        '2014/10/17 bt V02L09 対応　---Add End
                                        .AuthenticationServerInfoList.Add( _
                                            ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Item(index)))
                                        ' item counts the added entries, but each entry keeps its
                                        ' own Index copied from the source domain entry.
                                        item = item + 1
                                    End If
                                Next

                            Case "Nds"

                                .DefaultServer = "1"

                                .AuthenticationServerInfoList.Add( _
                                    ConvertList(source.AuthMode.ServerSetting))

                                item = 2

                            Case "Ntlm"

                                .DefaultServer = "1"

                                .AuthenticationServerInfoList.Add( _
                                     ConvertList(source.AuthMode.ServerSetting))
                                item = 2

                        End Select

                    End If

                    Dim serverDomain As DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo
                    ' Pads the list up to the twentieth slot. With 3 domains, item is 5, so blank
                    ' entries with Index "5" to "20" are added, 16 in all, for a total of 20. When
                    ' item is 21, nothing is added.
                    If item <= 20 Then
                        For index = item To 20
                            serverDomain = New DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo()
                            serverDomain.Index = index.ToString
                            .AuthenticationServerInfoList.Add(serverDomain)
                        Next
                    End If
                End With
            End With

            ' Only the track type is carried over for the track mode.
            With .TrackMode
                '----トラック情報-----
                .TrackType = source.TrackMode.TrackType
            End With

            ' Public-user identity, address, password and tracking fields are copied as they are,
            ' without conversion.
            With .PublicUserSetting
                '----パブリックユーザー-----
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

                    '2014/10/17 bt V02L09 対応
                    'Print
                    If source.PublicUserSetting.FunctionLimit.IsEnablePrint = True Then
                        ' Print enabled gives "All" when colour printing is allowed and
                        ' "BlackOnly" when only black-and-white printing is. When neither is
                        ' allowed, EnablePrint2 is not assigned here and keeps whatever value dest
                        ' already held. These tests read the source's IsPrint properties, not the
                        ' values copied further down, so the order of the sections does not
                        ' matter.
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

                    'PrintSend
                    If source.PublicUserSetting.FunctionLimit.IsEnablePrintSend = True Then
                        ' PrintSend follows the Print rule and uses the same ColorPrint and
                        ' BwPrint tests, so it can likewise stay unassigned.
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

                    'Scan
                    If source.PublicUserSetting.FunctionLimit.IsEnableScan = True Then
                        ' Scan uses ColorSend. Because the fallback is an unconditional
                        ' "BlackOnly", this value is always set.
                        If source.PublicUserSetting.ColorSend.IsSend = True Then
                            .EnableScan2 = "All"
                        Else
                            .EnableScan2 = "BlackOnly"
                        End If
                    Else
                        .EnableScan2 = "Off"
                    End If

                    'Copy
                    If source.PublicUserSetting.FunctionLimit.IsEnableCopy = True Then
                        ' Copy follows the Print rule, keyed on the print permissions rather than
                        ' the send permission.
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

                    'Send
                    If source.PublicUserSetting.FunctionLimit.IsEnableFaxSend = True Then
                        ' Fax send follows the Scan rule: "All" with colour send, otherwise
                        ' "BlackOnly", and "Off" when disabled.
                        If source.PublicUserSetting.ColorSend.IsSend = True Then
                            .EnableFaxSend2 = "All"
                        Else
                            .EnableFaxSend2 = "BlackOnly"
                        End If
                    Else
                        .EnableFaxSend2 = "Off"
                    End If

                End With

                'Total Print Limit
                With .TotalPrint
                    ' The numeric limits are copied unchanged; only the on/off flags go through
                    ' ChengeBoolean.
                    .Limit = source.PublicUserSetting.TotalPrint.Limit
                    .IsLimitOn = Common.CCommon.ChengeBoolean(source.PublicUserSetting.TotalPrint.LimitOn)

                End With

                With .BwPrint
                    .IsLimitOn = Common.CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.LimitOn)
                    .IsPrint = Common.CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.Print)
                    .Limit = source.PublicUserSetting.BwPrint.Limit
                End With

                '--BOX保存カラー--
                With .ColorPrint
                    .IsLimitOn = Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.LimitOn)
                    .IsPrint = Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.Print)
                    .Limit = source.PublicUserSetting.ColorPrint.Limit
                End With

                '----カラー送信---
                With .ColorSend
                    ' Copies the colour-send permission, the counterpart of the source value that
                    ' decided the Scan and fax-send strings above.
                    .IsSend = Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorSend.Send)

                End With
            End With

        End With

        ' Returns the same object that was filled and stored in dest.
        Return dest

    End Function

    '2014/10/17 bt V02L09 対応　---Add Start---
    Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
        ' Uses the same ByRef pattern as ConvertItem: a Nothing dest is replaced by a new object,
        ' which is also visible to the caller.
        If dest Is Nothing Then
            dest = New DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo()
        End If

        With dest
            ' Index and Entry are copied as they are here. The server-list overload for domain
            ' entries converts Entry to a Boolean instead.
            .Index = source.Index
            .Entry = source.Entry
            .ActiveDirectoryDomain = source.ActiveDirectoryDomain
        End With
        Return dest
    End Function
    '2014/10/17 bt V02L09 対応　---Add End

    '2014/10/17 bt V02L09 対応
    Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.Parameter.CServerSetting) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo

        ' Always returns a new entry. If ServerType matches none of the three cases, the entry
        ' keeps only its constructor defaults.
        Dim dest As New DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo

        With dest
            Select Case source.ServerType
                Case "ActiveDirectory"
                    ' Index "1" is fixed because ConvertItem adds this entry right after creating
                    ' the list, making it the first entry.
                    .Index = "1"
                    .IsEntryInfo = True
                    .ServerName = source.ActiveDirectoryDomain
                    .ServerType = "ActiveDirectory"
                    ' The domain name serves both as the display server name and as the Active
                    ' Directory detail.
                    .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
                    With dest
                        ' EditFlag is passed ByRef. If it is a property, Visual Basic copies the
                        ' value in and writes it back after the call, so the change still reaches
                        ' the entry.
                        SetEditFlag(.EditFlag)
                    End With

                Case "Nds"
                    .Index = "1"
                    .IsEntryInfo = True
                    .ServerType = "Nds"
                    ' For NDS the tree name is used as the server name, and the context is kept
                    ' only in NdsInfo.
                    .ServerName = source.NdsTree
                    .NdsInfo.NdsTree = source.NdsTree
                    .NdsInfo.NdsContext = source.NdsContext
                    With dest
                        SetEditFlag(.EditFlag)
                    End With

                Case "Ntlm"
                    .Index = "1"
                    .IsEntryInfo = True
                    .ServerType = "Ntlm"
                    ' For NTLM the domain name serves as both the server name and the NTLM detail.
                    .ServerName = source.NtlmDomain
                    .NtlmInfo.NtlmDomain = source.NtlmDomain
                    With dest
                        SetEditFlag(.EditFlag)
                    End With

            End Select
        End With
        Return dest

    End Function
    ''' <summary>
    ''' Builds the second and later server entries from Active Directory domain entries. The server
    ''' type is fixed to "ActiveDirectory" regardless of the source.
    ''' </summary>
    Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo

        Dim dest As New DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo

        With dest
            ' The source Index is kept, so these entries are numbered by the source data and not
            ' by ConvertItem's item counter.
            .Index = source.Index
            ' Entry is converted to IsEntryInfo here, whereas the first entry always has
            ' IsEntryInfo set to True.
            .IsEntryInfo = Common.CCommon.ChengeBoolean(source.Entry)
            .ServerType = "ActiveDirectory"
            .ServerName = source.ActiveDirectoryDomain
            .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
            With dest
                SetEditFlag(.EditFlag)
            End With

        End With

        Return dest
    End Function

    '-------------------------------------------------------------------
    'Summary   : enmEditFlag値UNCHANGEDをADDに変更
    'Arguments : enmEditFlag - enmEditFlag値
    'Returns   : enmEditFlag値
    '-------------------------------------------------------------------
    Private Shared Sub SetEditFlag(ByRef enmEditFlag As DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag)
        ' Only Registered is changed, to Appended; any other flag value is left as it is.
        Select Case enmEditFlag
            Case DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Registered
                enmEditFlag = DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Appended
        End Select
    End Sub
    '****************************************************************************************
    '2014/10/11 2-18-1 Added End

End Class
End Namespace
