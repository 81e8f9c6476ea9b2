' Converts a V30 user-authentication setting into its V51 form. ConvertItem walks the whole
' setting: it copies plain fields, turns string flags into Booleans through CCommon.ChengeBoolean
' and derives the three-level function limits. It then rebuilds the authentication server list
' through the ConvertList overloads. That list always ends up with exactly twenty entries: the
' converted default server and Active Directory domains come first, followed by blank entries
' numbered up to 20. Each ConvertList overload builds a V51 object from one V30 part, and the
' server-entry overloads share the private SetEditFlag step.
Imports v3 = DRADEVIO.bt.psa.v3
Imports v4 = DRADEVIO.bt.psa.v4


Namespace V30tov51.UserAuth

    Public Class CAuthSetting


        ''' <summary>
        ''' Fills dest from source and returns it. Because dest is ByRef, a caller that passes a
        ''' variable holding Nothing also gets the new object in that variable. Every section reads
        ''' source and its sub-objects directly, and the nested With blocks write into the
        ''' sub-objects that dest already holds.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As v3.DataObjectV30.Device.UserAuth.CAuthSetting, ByRef dest As v4.DataObjectV51.Device.UserAuth.CAuthSetting) As v4.DataObjectV51.Device.UserAuth.CAuthSetting

            Dim iCount As Integer = 0

            If dest Is Nothing Then
                dest = New v4.DataObjectV51.Device.UserAuth.CAuthSetting
            End If

            ' V30型の認証モードの文字列を保存するための変数を宣言
            Dim strAuthType As String

            ' V40型の最大サーバ数を保存するための変数を宣言
            Dim intMaxSrvNo As Integer

            ' V30型のデフォルトサーバ情報を保存するためのオブジェクトを生成
            Dim oAuthSrverInfo As v4.DataObjectV51.Device.UserAuth.Parameter.CAuthenticationServerInfo

            With dest

                ' V30型の編集フラグからV40型へのデフォルトコンバート
                .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

                ' CommonModeをV30型からV40型へ変換
                With .CommonMode
                    .LimitAction = source.CommonMode.LimitAction
                    .IsNoAuthPrintOn = Common.CCommon.ChengeBoolean(source.CommonMode.NoAuthPrintOn)
                    .IsNoAuthPullScanOn = Common.CCommon.ChengeBoolean(source.CommonMode.NoAuthPullScanOn)
                End With

                ' AuthModeをV30型からV40型へ変換
                With .AuthMode

                    ' Saved so that the server list built below is filled only when the V30 mode
                    ' is exactly "Server". A Nothing mode compares as empty and falls through to
                    ' the all-blank list.
                    strAuthType = source.AuthMode.AuthType

                    .AuthType = source.AuthMode.AuthType
                    .IsListOn = Common.CCommon.ChengeBoolean(source.AuthMode.ListOn)
                    .AssignedAuthUser = source.AuthMode.AssignedAuthUser
                    .IsPublicUser = Common.CCommon.ChengeBoolean(source.AuthMode.PublicUser)
                    .IsBoxAdmin = Common.CCommon.ChengeBoolean(source.AuthMode.BoxAdmin)

                    ' V30型のサーバ設定情報をV40型へ変換
                    With .ServerSetting
                        ' V30型の機能制限情報をV40型へ変換
                        With .FunctionLimit
                            ' Each V30 string flag passes through ChengeBoolean, so an empty value
                            ' reads as False and text that VB cannot read as a Boolean throws.
                            .IsEnablePrint = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrint)
                            .IsEnableScan = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableScan)
                            .IsEnableFaxSend = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend)
                            .IsEnableCopy = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableCopy)
                            .IsEnablePrintSend = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend)
                            .IsEnableBox = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableBox)

                            ' V30型の初期ユーザーの０～２を０と１にして変換する
                            If source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy Then
                                ' These two-valued results come from the V30 Boolean Is…
                                ' properties, not from the strings converted above. A set flag
                                ' gives "All" and a clear one gives "Off"; no "BlackOnly" is
                                ' produced for the server-side limits, unlike the public-user
                                ' block below.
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

                        End With ' 機能制限情報終わり

                        ' The raw server fields are copied unchanged. The list entries built below
                        ' are filled separately from source and do not read back from these
                        ' copies.
                        .ServerType = source.AuthMode.ServerSetting.ServerType
                        .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
                        .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
                        .NdsTree = source.AuthMode.ServerSetting.NdsTree
                        .NdsContext = source.AuthMode.ServerSetting.NdsContext
                        .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword
                        .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain

                        ' ＜サーバ設定リストの設定開始＞

                        ' サーバ設定リストをV30型からV40型へコンバート
                        .ActiveDirectoryDomainInfoList = New v4.DataObjectV51.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList
                        ' Copies every V30 domain entry, whatever the authentication mode, and is
                        ' not subject to the 20-entry cap on the server list; an empty source list
                        ' adds nothing. Passing Nothing as the second argument selects the
                        ' two-argument ConvertList overload, which creates each V51 domain info.
                        For iCount = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                            .ActiveDirectoryDomainInfoList.Add(CType(v30tov51.UserAuth.CAuthSetting.ConvertList( _
                                                                      source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(iCount), Nothing), _
                                                                                    v4.DataObjectV51.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo))
                        Next

                        ' サーバ認証からV30型のサーバ設定リスト情報のコンバートを行う(V40形式で)
                        intMaxSrvNo = 1

                        ' サーバ設定情報に設定可能なアイテム数をとりあえず、２０で設定(初期値)
                        ' V40はサーバ設定数が２０固定だが一旦ここでは２０で設定しており、
                        ' V40の型に渡すタイミングでフィルタされる為、問題０

                        ' V51サーバ設定リストを空で生成
                        .AuthenticationServerInfoList = New v4.DataObjectV51.Device.UserAuth.Parameter.CAuthenticationServerInfoList

                        ' intMaxSrvNo holds the index that the blank padding starts from. It stays
                        ' 1 unless one of the server branches below adds entries.
                        If strAuthType = "Server" Then ' 認証モードがサーバの場合

                            ' A server type other than these three adds no entry and leaves
                            ' DefaultServer unset, so the list becomes twenty blanks.
                            Select Case source.AuthMode.ServerSetting.ServerType

                                Case "ActiveDirectory" : ' サーバの種別がADの場合

                                    ' デフォルトのサーバーの設定
                                    .DefaultServer = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain

                                    ' デフォルトサーバ情報を設定
                                    .AuthenticationServerInfoList.Add(CType(v30tov51.UserAuth.CAuthSetting.ConvertList(source.AuthMode.ServerSetting), v4.DataObjectV51.Device.UserAuth.Parameter.CAuthenticationServerInfo))
                                    ' The default server, built by the CServerSetting overload,
                                    ' takes slot 1, so padding would start at 2.
                                    intMaxSrvNo = 2

                                    ' AD型のサーバ設定を今の数１９のAD型設定配列に設定
                                    For iCount = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                                        ' Caps the domain entries at 19 so that, with the default
                                        ' server, at most 20 entries come before the padding. Each
                                        ' added entry moves the padding start on by one. With 3
                                        ' domains the start becomes 5; with 25 domains only the
                                        ' first 19 are added and the start reaches 21.
                                        If iCount < 19 Then
                                            .AuthenticationServerInfoList.Add(CType(v30tov51.UserAuth.CAuthSetting.ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(iCount)), v4.DataObjectV51.Device.UserAuth.Parameter.CAuthenticationServerInfo))
                                            intMaxSrvNo += 1
                                        End If
                                    Next
                                Case "Nds" : ' サーバ種別がNDSの場合

                                    ' NDS and NTLM carry one server only, so the default points at
                                    ' "1", the index that ConvertList gives that single entry.
                                    .DefaultServer = "1"
                                    .AuthenticationServerInfoList.Add(CType(v30tov51.UserAuth.CAuthSetting.ConvertList(source.AuthMode.ServerSetting), v4.DataObjectV51.Device.UserAuth.Parameter.CAuthenticationServerInfo))
                                    intMaxSrvNo = 2

                                Case "Ntlm" : 'サーバ種別がNTLMの場合

                                    .DefaultServer = "1"
                                    .AuthenticationServerInfoList.Add(CType(v30tov51.UserAuth.CAuthSetting.ConvertList(source.AuthMode.ServerSetting), v4.DataObjectV51.Device.UserAuth.Parameter.CAuthenticationServerInfo))
                                    intMaxSrvNo = 2

                            End Select

                        End If

                        ' 空のサーバ設定を設定
                        If intMaxSrvNo <= 20 Then ' サーバ設定開始番号が２０以下の場合
                            ' Pads with blank entries from the next free number up to 20, so the
                            ' list always holds 20 items. For example, AD with 3 domains gives 1 +
                            ' 3 entries, then 16 blanks indexed "5" to "20". When intMaxSrvNo is
                            ' 21, the guard skips the padding.
                            For iCount = intMaxSrvNo To 20

                                ' A new object is made on each pass, so every blank slot is a
                                ' distinct instance rather than one shared entry.
                                oAuthSrverInfo = New v4.DataObjectV51.Device.UserAuth.Parameter.CAuthenticationServerInfo
                                ' Padding indexes count on from intMaxSrvNo, whereas the domain
                                ' entries keep the Index their V30 source carried.
                                oAuthSrverInfo.Index = iCount.ToString()

                                .AuthenticationServerInfoList.Add(oAuthSrverInfo)

                            Next
                        End If

                        ' ＜サーバ設定リストの設定終了＞

                    End With ' サーバ設定情報終わり

                End With ' 認証モード情報終わり

                ' TrackMode情報をV30型からV40型へコンバート
                With .TrackMode
                    .TrackType = source.TrackMode.TrackType
                End With

                ' PublicUserSettingをV30型からV40型へ変換
                With .PublicUserSetting
                    ' Public-user identity and credential fields, the password included, are
                    ' copied as they stand with no conversion.
                    .AuthNo = source.PublicUserSetting.AuthNo
                    .UserType = source.PublicUserSetting.UserType
                    .Address = source.PublicUserSetting.Address
                    .UserName = source.PublicUserSetting.UserName
                    .OverWritePassword = source.PublicUserSetting.OverWritePassword
                    .Password = source.PublicUserSetting.Password
                    .TargetTrackType = source.PublicUserSetting.TargetTrackType
                    .TrackID = source.PublicUserSetting.TrackID
                    .TrackName = source.PublicUserSetting.TrackName

                    ' V30型の機能制限情報をV40型へ変換
                    With .FunctionLimit
                        ' Same string-to-Boolean rules as the server limits. The three-level
                        ' values below read separate V30 Boolean properties instead.
                        .IsEnablePrint = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrint)
                        .IsEnableScan = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableScan)
                        .IsEnablePrintSend = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrintSend)
                        .IsEnableCopy = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableCopy)
                        .IsEnableFaxSend = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableFaxSend)
                        .IsEnableBox = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableBox)

                        ' V30型の権限制御から数値制御変換
                        If source.PublicUserSetting.FunctionLimit.IsEnablePrint Then
                            ' Print, PrintSend and Copy share one rule. When the function is
                            ' enabled, colour print permission gives "All", otherwise
                            ' black-and-white permission gives "BlackOnly". With neither
                            ' permission the field is not assigned and keeps its value in dest.
                            ' When the function is disabled the result is "Off".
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
                            ' Scan and fax send depend on colour send alone. Enabled with colour
                            ' send gives "All" and enabled without it gives "BlackOnly", so these
                            ' two are always assigned.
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

                    End With ' 機能制限終わり

                    ' TotalPrint情報をV30型からV40型へコンバート
                    With .TotalPrint
                        ' Limits are copied as raw values; only the on/off strings pass through
                        ' ChengeBoolean.
                        .Limit = source.PublicUserSetting.TotalPrint.Limit
                        .IsLimitOn = Common.CCommon.ChengeBoolean(source.PublicUserSetting.TotalPrint.LimitOn)
                    End With

                    ' BwPrint情報をV30型からV40型へコンバート
                    With .BwPrint
                        .IsLimitOn = Common.CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.LimitOn)
                        .IsPrint = Common.CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.Print)
                        .Limit = source.PublicUserSetting.BwPrint.Limit
                    End With

                    ' ColorPrint情報をV30型からV40型へコンバート
                    With .ColorPrint
                        .IsLimitOn = Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.LimitOn)
                        .IsPrint = Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.Print)
                        .Limit = source.PublicUserSetting.ColorPrint.Limit
                    End With


                    ' ColorSend情報をV30型からV40型へコンバート
                    With .ColorSend
                        .IsSend = Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorSend.Send)
                    End With

                End With

            End With
            ' Returns the same object that dest now refers to.
            Return dest
        End Function

        ''' <summary>
        ''' Copies one V30 domain entry field by field into a V51 domain info, reusing dest when one
        ''' is given and creating one otherwise. Entry is copied as it stands, without Boolean
        ''' conversion.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As v3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, ByRef dest As v4.DataObjectV51.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As v4.DataObjectV51.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

            If dest Is Nothing Then
                dest = New v4.DataObjectV51.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            End If

            With dest
                .Index = source.Index
                .Entry = source.Entry
                .ActiveDirectoryDomain = source.ActiveDirectoryDomain
            End With

            Return dest

        End Function

        ''' <summary>
        ''' V30のサーバ設定(AuthMode)をV51のサーバ設定リストに変換
        ''' </summary>
        ''' <param name="source">サーバせってい(V30)</param>
        ''' <returns>サーバ設定(V51)</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertList(ByVal source As v3.DataObjectV30.Device.UserAuth.Parameter.CServerSetting) As v4.DataObjectV51.Device.UserAuth.Parameter.CAuthenticationServerInfo

            Dim oAuthenticationServerInfo As v4.DataObjectV51.Device.UserAuth.Parameter.CAuthenticationServerInfo

            ' Always builds a new object; ConvertItem uses it only as slot 1 of the server list.
            oAuthenticationServerInfo = New v4.DataObjectV51.Device.UserAuth.Parameter.CAuthenticationServerInfo

            With oAuthenticationServerInfo

                ' Each known type sets Index "1", marks the entry present and copies its own name
                ' field. Any other type returns the new object with none of these set.
                Select Case source.ServerType

                    Case "ActiveDirectory" ' サーバの種別がActiveDirectoryの場合

                        .Index = "1"
                        .IsEntryInfo = True
                        .ServerName = source.ActiveDirectoryDomain
                        .ServerType = "ActiveDirectory"
                        .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
                        SetEditFlag(.EditFlag)


                    Case "Nds" ' サーバ種別がNDSの場合

                        .Index = "1"
                        .IsEntryInfo = True
                        .ServerType = "Nds"
                        ' For NDS the tree name doubles as the server name, and the context is
                        ' kept alongside it in NdsInfo.
                        .ServerName = source.NdsTree
                        .NdsInfo.NdsTree = source.NdsTree
                        .NdsInfo.NdsContext = source.NdsContext
                        SetEditFlag(.EditFlag)

                    Case "Ntlm" ' サーバ種別がNTLMの場合

                        .Index = "1"
                        .IsEntryInfo = True
                        .ServerType = "Ntlm"
                        .ServerName = source.NtlmDomain
                        .NtlmInfo.NtlmDomain = source.NtlmDomain
                        SetEditFlag(.EditFlag)

                End Select

            End With

            Return oAuthenticationServerInfo

        End Function

        ''' <summary>
        ''' V30のサーバ設定(AuthMode)をV51のサーバ設定リストに変換
        ''' </summary>
        ''' <param name="source">サーバせってい(V30)</param>
        ''' <returns>サーバ設定(V51)</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertList(ByVal source As v3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As v4.DataObjectV51.Device.UserAuth.Parameter.CAuthenticationServerInfo

            Dim oAuthenticationServerInfo As v4.DataObjectV51.Device.UserAuth.Parameter.CAuthenticationServerInfo
            ' Turns one V30 Active Directory domain entry into a full server-list entry, always of
            ' type ActiveDirectory and always as a new object.
            oAuthenticationServerInfo = New v4.DataObjectV51.Device.UserAuth.Parameter.CAuthenticationServerInfo

            With oAuthenticationServerInfo

                ' The source Index is copied as text, so the entry's position in the V51 list is
                ' not renumbered here.
                .Index = source.Index
                ' Unlike the two-argument overload, this one converts Entry to a Boolean, with an
                ' empty value giving False.
                .IsEntryInfo = Common.CCommon.ChengeBoolean(source.Entry)
                .ServerType = "ActiveDirectory"
                .ServerName = source.ActiveDirectoryDomain
                .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
                SetEditFlag(.EditFlag)

            End With

            Return oAuthenticationServerInfo

        End Function

        'EditFlagを設定
        Private Shared Sub SetEditFlag(ByRef enmEditFlag As v4.DataObjectV51.Device.Common.CEnumDefine.EEditFlag)
            ' enmEditFlag is ByRef, and the callers pass the .EditFlag property. VB copies a
            ' property argument in and writes it back to the property after the call.
            Select Case enmEditFlag
                Case v4.DataObjectV51.Device.Common.CEnumDefine.EEditFlag.Registered
                    enmEditFlag = v4.DataObjectV51.Device.Common.CEnumDefine.EEditFlag.Registered
            End Select
        End Sub


    End Class

End Namespace
