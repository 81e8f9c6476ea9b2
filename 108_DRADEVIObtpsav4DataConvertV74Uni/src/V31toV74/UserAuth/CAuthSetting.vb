' Converts V31 user-authentication settings into the V74 object model. ConvertItem walks the
' source tree section by section: it copies string fields directly, parses V31 string flags
' through CCommon.ChengeBoolean, and derives the newer All/BlackOnly/Off function-limit strings
' from the source's Boolean flags. The ConvertList overloads build single list entries. One copies
' Active Directory domain records, and the other two turn the server setting or a domain record
' into an authentication-server entry whose edit flag passes through SetEditFlag. ConvertItem then
' pads the authentication-server list with index-only entries, so the list always holds 20
' entries.
Imports DRADEVIO.bt.psa.v4.DataConvertV74.UnityToUnity.V31toV74.Common

Namespace V31toV74.UserAuth

    ''' <summary>
    ''' ユーザー認証設定情報変換クラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CAuthSetting

        ''' <summary>
        ''' ユーザー認証設定情報を変換します。
        ''' </summary>
        ''' <param name="source">元ユーザー認証設定情報</param>
        ''' <param name="dest">出力データ</param>
        ''' <returns>出力データ</returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function ConvertItem(ByVal source As bt.psa.v3.DataObjectV31.Device.UserAuth.CAuthSetting, _
                                            ByRef dest As DataObjectV74.Device.UserAuth.CAuthSetting) _
                        As DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.CAuthSetting


            ' dest is ByRef. When the caller passes Nothing, a new V74 object is created here and
            ' also written back to the caller's variable, and every section below is filled on
            ' that object.
            If dest Is Nothing Then
                dest = New DataObjectV74.Device.UserAuth.CAuthSetting
            End If

            With dest
                ' The edit flag goes through CCommon.GetEditFlag, so for example a V31 Appended
                ' flag becomes V74 Added.
                .EditFlag = CCommon.GetEditFlag(source.EditFlag)

                With .CommonMode
                    .LimitAction = source.CommonMode.LimitAction
                    .IsNoAuthPrintOn = CCommon.ChengeBoolean(source.CommonMode.NoAuthPrintOn)
                    .IsNoAuthPullScanOn = CCommon.ChengeBoolean(source.CommonMode.NoAuthPullScanOn)
                End With

                ' The authentication type is kept in a local variable so that the server-list
                ' build further down can test it for "Server" from inside the nested With blocks.
                Dim strAuthMode As String
                With .AuthMode
                    strAuthMode = source.AuthMode.AuthType
                    .AuthType = source.AuthMode.AuthType
                    .IsListOn = CCommon.ChengeBoolean(source.AuthMode.ListOn)
                    .AssignedAuthUser = source.AuthMode.AssignedAuthUser
                    .IsPublicUser = CCommon.ChengeBoolean(source.AuthMode.PublicUser)
                    .IsBoxAdmin = CCommon.ChengeBoolean(source.AuthMode.BoxAdmin)

                    With .ServerSetting

                        Dim i As Integer = 0

                        ' The Is* Booleans are parsed from the V31 string fields, while the *2
                        ' strings come from the source's own Boolean flags: True gives "All" and
                        ' False gives "Off". These server-side limits never produce "BlackOnly".
                        With .FunctionLimit
                            .IsEnablePrint = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrint)
                            .IsEnableScan = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableScan)
                            .IsEnableFaxSend = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend)
                            .IsEnableCopy = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableCopy)
                            .IsEnablePrintSend = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend)
                            .IsEnableBox = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableBox)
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

                        ' A fresh list replaces whatever dest held. Each V31 domain record is
                        ' copied by the two-argument ConvertList, which creates a new V74 record
                        ' when given Nothing; a source list with no items leaves this list empty.
                        .ActiveDirectoryDomainInfoList = New DataObjectV74.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList
                        For i = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                            '1件ずつConvert
                            .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(i), Nothing))
                        Next

                        '未登録の場合デフォルトのレコード分だけ追加
                        Dim j As Integer = 1

                        ' j is the Index of the first placeholder still to be added. It starts at
                        ' 1, becomes 2 once the primary server entry is added, and grows by one
                        ' for each copied domain, so the padding loop below fills the remaining
                        ' positions up to 20.
                        .AuthenticationServerInfoList = New DataObjectV74.Device.UserAuth.Parameter.CAuthenticationServerInfoList()
                        ' Server entries are built only when the authentication type equals
                        ' "Server" and the server type is one of the three cases below. Otherwise
                        ' j stays 1 and the list is made of 20 placeholders.
                        If strAuthMode = "Server" Then
                            Select Case source.AuthMode.ServerSetting.ServerType
                                Case "ActiveDirectory"
                                    ' The primary entry comes from the server setting with Index
                                    ' "1", followed by at most 19 domain records (i from 0 to 18),
                                    ' so the list never exceeds 20 entries. For example, 3 domains
                                    ' give j = 5, while 25 domains give j = 21 and the last 6
                                    ' records are not added.
                                    .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                    j = 2
                                    For i = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                                        If i < 19 Then '0-19 index = 1-20
                                            ' These entries take their Index from the source
                                            ' record, not from j, so j only counts how many
                                            ' entries were added.
                                            .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(i)))
                                            j = j + 1
                                        End If
                                    Next
                                Case "Nds"
                                    ' For Nds the entry comes from the Nds branch of ConvertList,
                                    ' which marks it as not an entry and sets no Index or server
                                    ' name.
                                    .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                    j = 2
                                Case "Ntlm"
                                    .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                    j = 2
                            End Select
                        End If


                        ' Padding adds bare entries that carry only an Index, from j up to 20. For
                        ' Nds or Ntlm j is 2, which gives placeholders "2" to "20". In every path
                        ' the list ends with exactly 20 entries.
                        If j <= 20 Then
                            For i = j To 20
                                Dim objCAuthenticationServerInfo As New DataObjectV74.Device.UserAuth.Parameter.CAuthenticationServerInfo
                                objCAuthenticationServerInfo.Index = i.ToString
                                .AuthenticationServerInfoList.Add(objCAuthenticationServerInfo)
                            Next
                        End If
                    End With

                End With

                '追跡ユーザータイプの変換を行います。
                .TrackMode.TrackType = source.TrackMode.TrackType

                '公用ユーザー設定を変換します。
                With .PublicUserSetting
                    ' The public-user fields, including the password text, are copied as they
                    ' stand without any conversion.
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
                        ' As with the server limits, the Is* Booleans come from the V31 strings
                        ' and the *2 strings come from the source's Boolean flags. Here, though,
                        ' the colour settings also decide between "All" and "BlackOnly".
                        .IsEnablePrint = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrint)
                        .IsEnableScan = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableScan)
                        .IsEnablePrintSend = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrintSend)
                        .IsEnableCopy = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableCopy)
                        .IsEnableFaxSend = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableFaxSend)
                        .IsEnableBox = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableBox)

                        ' Print, PrintSend and Copy follow the print colour flags: an enabled
                        ' function with ColorPrint.IsPrint gives "All", and otherwise
                        ' BwPrint.IsPrint gives "BlackOnly". When the function is enabled but
                        ' neither print flag is set, the *2 field is not assigned and keeps the
                        ' value dest already held.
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

                        ' Scan and FaxSend follow the send colour flag instead and are always
                        ' assigned. Enabled with ColorSend.IsSend gives "All", enabled without it
                        ' gives "BlackOnly", and disabled gives "Off".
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
                    ' Counter limits are copied as they stand, while their on/off and print/send
                    ' switches are parsed from V31 strings, with an empty string giving False.
                    With .TotalPrint
                        .Limit = source.PublicUserSetting.TotalPrint.Limit
                        .IsLimitOn = CCommon.ChengeBoolean(source.PublicUserSetting.TotalPrint.LimitOn)
                    End With
                    With .BwPrint
                        .IsLimitOn = CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.LimitOn)
                        .IsPrint = CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.Print)
                        .Limit = source.PublicUserSetting.BwPrint.Limit
                    End With
                    ' The colour flags tested in the function-limit block above are read from the
                    ' source object, not from these dest values, so the order of these blocks does
                    ' not change the result.
                    With .ColorPrint
                        .IsLimitOn = CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.LimitOn)
                        .IsPrint = CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.Print)
                        .Limit = source.PublicUserSetting.ColorPrint.Limit
                    End With
                    With .ColorSend
                        .IsSend = CCommon.ChengeBoolean(source.PublicUserSetting.ColorSend.Send)
                    End With
                End With
            End With

            Return dest
        End Function

        ''' <summary>
        ''' サーバー設定情報を変換します(デフォルト用)。
        ''' </summary>
        ''' <param name="source">サーバー設定情報</param>
        ''' <returns>認証サーバー情報</returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function ConvertList( _
            ByVal source As bt.psa.v3.DataObjectV31.Device.UserAuth.Parameter.CServerSetting) _
            As DataObjectV74.Device.UserAuth.Parameter.CAuthenticationServerInfo

            ' Builds the primary authentication-server entry from the top-level server setting.
            ' ConvertItem calls it only inside its matching ServerType cases; any other ServerType
            ' returns the object as constructed.
            Dim objCAuthenticationServerInfo As New DataObjectV74.Device.UserAuth.Parameter.CAuthenticationServerInfo()

            With objCAuthenticationServerInfo
                Select Case source.ServerType
                    ' ActiveDirectory and Ntlm entries get Index "1" and are marked as entries.
                    ' Each copies its matching domain both into ServerName and into its
                    ' type-specific info block.
                    Case "ActiveDirectory"
                        .Index = "1"
                        .IsEntryInfo = True
                        .ServerName = source.ActiveDirectoryDomain
                        .ServerType = "ActiveDirectory"
                        .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
                        ' SetEditFlag receives the property ByRef. For a property, VB copies the
                        ' value in and writes the result back after the call.
                        SetEditFlag(.EditFlag)
                    ' The Nds entry only clears IsEntryInfo; its Index, ServerType and ServerName
                    ' stay as the constructor left them.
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

            Return objCAuthenticationServerInfo
        End Function

        ''' <summary>
        ''' 活性ディレクトリー認証ドメイン情報を変換します(デフォルト用)。
        ''' </summary>
        ''' <param name="source">活性ディレクトリー認証ドメイン情報</param>
        ''' <returns>認証サーバー情報</returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function ConvertList( _
            ByVal source As bt.psa.v3.DataObjectV31.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) _
            As DataObjectV74.Device.UserAuth.Parameter.CAuthenticationServerInfo

            ' Builds the secondary Active Directory entries. Index comes from the V31 record, and
            ' the V31 Entry string is parsed, so an empty Entry gives IsEntryInfo False.
            Dim objCAuthenticationServerInfo As New DataObjectV74.Device.UserAuth.Parameter.CAuthenticationServerInfo() With _
                { _
                    .Index = source.Index, _
                    .IsEntryInfo = CCommon.ChengeBoolean(source.Entry), _
                    .ServerType = "ActiveDirectory", _
                    .ServerName = source.ActiveDirectoryDomain _
                }

            With objCAuthenticationServerInfo
                ' The domain is set again inside ActiveDirectoryInfo, so this entry has the same
                ' shape as the primary Active Directory entry built from the server setting.
                .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
                SetEditFlag(.EditFlag)
            End With

            Return objCAuthenticationServerInfo
        End Function

        ''' <summary>
        ''' Copies one V31 domain record into the V74 domain-list form, creating the destination
        ''' when Nothing is passed, as ConvertItem does. Entry is copied without parsing, unlike in
        ''' the authentication-server overload above.
        ''' </summary>
        Public Overloads Shared Function ConvertList( _
                       ByVal source As bt.psa.v3.DataObjectV31.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, _
                       ByRef dest As DataObjectV74.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) _
                       As DataObjectV74.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

            If dest Is Nothing Then
                dest = New DataObjectV74.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            End If

            With dest
                .Index = source.Index
                .Entry = source.Entry
                .ActiveDirectoryDomain = source.ActiveDirectoryDomain
            End With

            Return dest
        End Function

        ''' <summary>
        ''' 認証サーバータイプを[削除]→[失効]その他そのままの状態にコンバートします。
        ''' </summary>
        ''' <param name="enmEditFlag">編集済みフラグ</param>
        ''' <remarks></remarks>
        Private Shared Sub SetEditFlag(ByRef enmEditFlag As DRADEVIO.bt.psa.v4.DataObjectV74.Device.Common.CEnumDefine.EEditFlag)

            ' Only Deleted is rewritten, to Added; every other edit flag is left unchanged.
            ' Entries from the ActiveDirectory, Nds and Ntlm branches and from the domain overload
            ' pass through here, but placeholder entries do not.
            Select Case enmEditFlag
                Case DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Deleted
                    enmEditFlag = DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Added
            End Select

        End Sub
    End Class

End Namespace
