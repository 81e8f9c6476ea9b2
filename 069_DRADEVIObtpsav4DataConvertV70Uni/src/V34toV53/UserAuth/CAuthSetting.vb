' Converts a V34 user-authentication setting into the V53 shape. ConvertItem walks the source
' section by section (common mode, auth mode with its server settings, tracking mode, public user)
' and writes each section into dest. Along the way it turns string flags into Booleans through
' CCommon.ChengeBoolean and derives the newer "All"/"BlackOnly"/"Off" function limits from the
' source's Boolean properties. The ConvertList overloads build single entries, which ConvertItem
' uses to fill the Active Directory domain list and an authentication server list that always ends
' up with 20 entries. SetEditFlag is shared by the server-entry builders and turns a Deleted flag
' into Registered.
Imports DRADEVIO.bt.psa.v4.DataConvertV70.UnityToUnity.V34toV53.Common

Namespace V34toV53.UserAuth
    Public Class CAuthSetting

#Region "一括変換"
        ''' <summary>
        ''' [CAuthSetting]変換
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DataObjectV34.Device.UserAuth.CAuthSetting, ByRef dest As DataObjectV53.Device.UserAuth.CAuthSetting) As DataObjectV53.Device.UserAuth.CAuthSetting

            ' When a dest is passed in, its fields are overwritten in place. Its two domain and
            ' server lists are replaced further down, so entries from an earlier call do not pile
            ' up.
            If dest Is Nothing Then
                dest = New DataObjectV53.Device.UserAuth.CAuthSetting
            End If

            ' Loop counter for copying the Active Directory domain list.
            Dim i As Integer = 0
            With dest
                ' A V34 flag that GetEditFlag does not list comes back as the default value of the
                ' V53 enum.
                .EditFlag = CCommon.GetEditFlag(source.EditFlag)

                With .CommonMode
                    .LimitAction = source.CommonMode.LimitAction
                    ' These source flags are strings. An empty string becomes False, and text that
                    ' CBool cannot read throws.
                    .IsNoAuthPrintOn = CCommon.ChengeBoolean(source.CommonMode.NoAuthPrintOn)
                    .IsNoAuthPullScanOn = CCommon.ChengeBoolean(source.CommonMode.NoAuthPullScanOn)
                End With

                With .AuthMode
                    ' AuthType is kept in a local so that, once inside the nested With blocks, the
                    ' code can decide whether any real server entries are registered. Only the
                    ' exact text "Server" does so.
                    Dim _strAuthType As String = source.AuthMode.AuthType
                    .AuthType = source.AuthMode.AuthType
                    .IsListOn = CCommon.ChengeBoolean(source.AuthMode.ListOn)
                    .AssignedAuthUser = source.AuthMode.AssignedAuthUser
                    .IsPublicUser = CCommon.ChengeBoolean(source.AuthMode.PublicUser)
                    .IsBoxAdmin = CCommon.ChengeBoolean(source.AuthMode.BoxAdmin)
                    With .ServerSetting
                        With .FunctionLimit
                            .IsEnablePrint = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrint)
                            .IsEnableScan = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableScan)
                            .IsEnableFaxSend = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend)
                            .IsEnableCopy = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableCopy)
                            .IsEnablePrintSend = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend)
                            .IsEnableBox = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableBox)
                            ' These two flags are already Booleans on the source and are copied
                            ' without conversion.
                            .IsEnableAddressManualInput = source.AuthMode.ServerSetting.FunctionLimit.IsEnableAddressManualInput
                            .IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb
                            '旧security用の設定＆new securityで作成した旧ファイルを読み込んだときにOFFにしてしまうのを避けるためにここは残す
                            If source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy Then
                                ' The "...2" strings are read from the source's Boolean Is...
                                ' properties, not from the strings converted above. Server-side
                                ' limits only ever receive "All" or "Off", never "BlackOnly".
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
                        ' The plain server fields are copied as they are. ServerType also selects
                        ' below which single-server entry is built.
                        .ServerType = source.AuthMode.ServerSetting.ServerType
                        .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
                        .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
                        .NdsTree = source.AuthMode.ServerSetting.NdsTree
                        .NdsContext = source.AuthMode.ServerSetting.NdsContext
                        '↓V4.1拡張 FW担当分
                        .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword
                        .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
                        '↑V4.1拡張 FW担当分
                        .ActiveDirectoryDomainInfoList = New DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList
                        'フルバックアップから他レコードを登録するように修正　
                        For i = 0 To CType(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList, System.Collections.CollectionBase).Count - 1
                            .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Item(i), Nothing))
                        Next
                        ' intIndex is the 1-based number of the next free slot in the server list.
                        ' A value of 1 means no real entry has been added yet.
                        Dim intIndex As Integer = 1
                        ' Also recreated on every call, for the same reason as the domain list
                        ' above.
                        .AuthenticationServerInfoList = New DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfoList

                        'tdm-for マルチドメインの追加登録データも含めて移行対応
                        'AddByA:[マルチドメイン追加]-2015/06/30
                        Dim intRefIndex As Integer = 0

                        'AuthTypeがServerのときのみserverTypeとDefaultServerを登録
                        If _strAuthType = "Server" Then
                            ' Only "ActiveDirectory", "Nds" and "Ntlm" add entries. Any other
                            ' ServerType, like an AuthType other than "Server", leaves intIndex at
                            ' 1, so the list is filled with blanks only.
                            Select Case source.AuthMode.ServerSetting.ServerType
                                Case "ActiveDirectory"
                                    'AddByA:[マルチドメイン追加]-2015/06/30
                                    .DefaultServer = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain

                                    '１件目の登録処理
                                    .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))

                                    ' Slot 1 now holds the primary domain, built by ConvertList
                                    ' with Index "1", so the next free slot is 2.
                                    intIndex = 2

                                    '追加登録の処理
                                    For intRefIndex = 0 To CType(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList, System.Collections.CollectionBase).Count - 1

                                        ' At most 19 extra domains follow the primary one, for at
                                        ' most 20 entries. With 25 domains, the first 19 are added
                                        ' and intIndex reaches 21, so the padding loop is skipped.
                                        ' All 25 domains still appear in
                                        ' ActiveDirectoryDomainInfoList.
                                        If intRefIndex < 19 Then
                                            ' Entries added here keep the source domain's own
                                            ' Index, not intIndex. Only the padding below numbers
                                            ' entries by position.
                                            .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Item(intRefIndex)))
                                            intIndex += 1
                                        End If

                                    Next
                                Case "Nds"
                                    ' DefaultServer is set to "1", the same Index string that
                                    ' ConvertList gives the single Nds or Ntlm entry.
                                    .DefaultServer = "1"
                                    .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                    intIndex = 2
                                Case "Ntlm"
                                    .DefaultServer = "1"
                                    .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                    intIndex = 2
                            End Select
                        End If

                        ' Pads the list with blank entries that carry only an Index, bringing the
                        ' total to 20. With Nds, intIndex is 2, so entries 2 to 20 are added (19
                        ' blanks). With three AD domains, four entries exist and blanks 5 to 20
                        ' are added. When nothing is registered, blanks 1 to 20 are added.
                        If intIndex <= 20 Then
                            For intRefIndex = intIndex To 20
                                Dim objAuthenticationServerInfo As DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo = New DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo
                                ' Index is stored as text, so slot 7 gets "7".
                                objAuthenticationServerInfo.Index = intRefIndex.ToString
                                .AuthenticationServerInfoList.Add(objAuthenticationServerInfo)
                            Next
                        End If

                    End With
                End With
                ' Tracking type and the public-user identity fields below are copied unchanged,
                ' including the password text.
                .TrackMode.TrackType = source.TrackMode.TrackType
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
                    With .FunctionLimit
                        .IsEnablePrint = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrint)
                        .IsEnableScan = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableScan)
                        .IsEnablePrintSend = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrintSend)
                        .IsEnableCopy = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableCopy)
                        .IsEnableFaxSend = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableFaxSend)
                        .IsEnableBox = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableBox)
                        .IsEnableAddressManualInput = source.PublicUserSetting.FunctionLimit.IsEnableAddressManualInput
                        .IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb

                        '旧security用の設定＆new securityで作成した旧ファイルを読み込んだときにOFFにしてしまうのを避けるためにここは残す
                        If source.PublicUserSetting.FunctionLimit.IsEnablePrint Then
                            ' Colour print permission wins over black-and-white. If neither
                            ' ColorPrint.IsPrint nor BwPrint.IsPrint is set on the source,
                            ' EnablePrint2 is not assigned and keeps whatever dest already held.
                            ' Print-send and copy follow the same rule.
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
                        If source.PublicUserSetting.FunctionLimit.IsEnableScan Then
                            ' Scan depends only on ColorSend.IsSend. Without colour send it falls
                            ' back to "BlackOnly", so EnableScan2 always receives a value when
                            ' scan is enabled.
                            If source.PublicUserSetting.ColorSend.IsSend Then
                                .EnableScan2 = "All"
                            Else
                                .EnableScan2 = "BlackOnly"

                            End If
                        Else
                            .EnableScan2 = "Off"
                        End If
                        ' Copy reads the print flags, not the send flags, so a user who has colour
                        ' send but only black-and-white print gets "BlackOnly" copy.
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
                            ' Fax follows the scan rule: colour send gives "All", and anything
                            ' else gives "BlackOnly".
                            If source.PublicUserSetting.ColorSend.IsSend Then

                                .EnableFaxSend2 = "All"
                            Else
                                .EnableFaxSend2 = "BlackOnly"
                            End If
                        Else
                            .EnableFaxSend2 = "Off"
                        End If

                    End With
                    With .TotalPrint
                        ' Limit values are copied as they are. Only the on/off and permission
                        ' strings go through ChengeBoolean.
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
                    ' Colour send holds only the permission flag and has no limit to copy.
                    .ColorSend.IsSend = CCommon.ChengeBoolean(source.PublicUserSetting.ColorSend.Send)

                End With
            End With

            ' This is the same object the caller now holds through the ByRef dest.
            Return dest

        End Function
        'AddByA:[マルチドメイン追加]-2015/06/30
        '戻り値を型CActiveDirectoryDomainInfoとする
        Public Shared Function ConvertList(ByVal source As DataObjectV34.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, ByRef dest As DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            ' Copies Index, Entry and domain as given. Entry stays a string here, whereas the
            ' server-list overload turns it into a Boolean.
            If dest Is Nothing Then
                dest = New DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            End If

            With dest
                .Index = source.Index
                .Entry = source.Entry
                .ActiveDirectoryDomain = source.ActiveDirectoryDomain

            End With

            Return dest

        End Function
        'AddByA:[マルチドメイン追加]-2015/06/30
        '戻り値を型CAuthenticationServerInfoとする
        Public Shared Function ConvertList(ByVal source As DataObjectV34.Device.UserAuth.Parameter.CServerSetting) As DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo

            ' Builds the primary slot-1 entry from the single-server fields. A ServerType that
            ' matches no case returns a blank entry with default fields. ConvertItem calls this
            ' only for the three listed types.
            Dim dest As DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo = New DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo

            With dest
                Select Case source.ServerType
                    Case "ActiveDirectory"
                        ' Every single-server entry is Index "1" and marked as entered, so it
                        ' always occupies the first slot.
                        .Index = "1"

                        'AddByA:[マルチドメイン追加]-2015/06/30
                        .IsEntryInfo = True
                        .ServerName = source.ActiveDirectoryDomain
                        .ServerType = "ActiveDirectory"
                        ' Calling SetEditFlag passes the EditFlag property ByRef, so VB copies the
                        ' value in and writes the result back to the property. The entry is newly
                        ' constructed, so the call acts on the value a new entry starts with.
                        .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain

                        'AddByA:[マルチドメイン追加]-2015/06/30
                        '共通の関数を使用する
                        SetEditFlag(.EditFlag)

                    Case "Nds"
                        .Index = "1"
                        'AddByA:[マルチドメイン追加]-2015/06/30
                        .IsEntryInfo = True
                        .ServerType = "Nds"
                        ' For Nds, ServerName is the tree name and the context goes only into
                        ' NdsInfo.
                        .ServerName = source.NdsTree
                        .NdsInfo.NdsTree = source.NdsTree
                        .NdsInfo.NdsContext = source.NdsContext

                        'AddByA:[マルチドメイン追加]-2015/06/30
                        '共通の関数を使用する
                        SetEditFlag(.EditFlag)

                    Case "Ntlm"

                        .Index = "1"

                        'AddByA:[マルチドメイン追加]-2015/06/30
                        .IsEntryInfo = True
                        .ServerType = "Ntlm"
                        ' For Ntlm, ServerName is the NTLM domain itself.
                        .ServerName = source.NtlmDomain
                        .NtlmInfo.NtlmDomain = source.NtlmDomain

                        'AddByA:[マルチドメイン追加]-2015/06/30
                        '共通の関数を使用する
                        SetEditFlag(.EditFlag)


                End Select
            End With

            Return dest

        End Function
        '03100124↓v3.0リリースから推奨へコピー
        'AddByA:[マルチドメイン追加]-2015/06/30
        '変調の名称を修正　CAuthenticationServerInfoSettingInfo ⇒ CAuthenticationServerInfo
        Public Shared Function ConvertList(ByVal source As DataObjectV34.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo
            ' Builds an extra Active Directory server entry from one domain record. Index comes
            ' from the source rather than from its position, and the Entry string becomes
            ' IsEntryInfo, with empty meaning False.
            Dim dest As DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo = New DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo

            With dest
                .Index = source.Index
                .IsEntryInfo = CCommon.ChengeBoolean(source.Entry)
                .ServerType = "ActiveDirectory"
                .ServerName = source.ActiveDirectoryDomain
                .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
                'AddByA:[マルチドメイン追加]-2015/06/30
                '共通の関数を使用する
                SetEditFlag(.EditFlag)
            End With

            Return dest

        End Function
        '03100124↑v3.0リリースから推奨へコピー
        'AddByA:[マルチドメイン追加]-2015/06/30
        'データ移行　共通の関数を作成した。
        Private Shared Sub SetEditFlag(ByRef enmEditFlag As DataObjectV53.Device.Common.CEnumDefine.EEditFlag)
            ' Only Deleted is changed, and it becomes Registered. Every other flag passes through
            ' untouched.
            Select Case enmEditFlag
                Case DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Deleted
                    enmEditFlag = DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Registered
            End Select
        End Sub
#End Region

    End Class
End Namespace
