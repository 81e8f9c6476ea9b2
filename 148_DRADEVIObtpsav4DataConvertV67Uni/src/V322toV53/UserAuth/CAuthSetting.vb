' Converts V3.22 user-authentication settings into the V5.3 shape. ConvertItem walks the source
' section by section, turning string flags into Booleans through CCommon.ChengeBoolean and mapping
' the edit flag through CCommon.GetEditFlag. It also derives the newer three-state permission
' strings (All, BlackOnly, Off) from the source's Boolean switches. The ConvertList overloads
' build single server entries: one copies a domain entry, and the other two turn a server setting
' or a domain entry into an authentication-server record, each then passing its edit flag through
' SetEditFlag. ConvertItem always rebuilds the authentication-server list with exactly twenty
' entries.
Imports DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth
Imports NewCAuthSetting = DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataConvertV67.UnityToUnity.V322toV53.Common

Namespace V322toV53.UserAuth

    ''' <summary>
    ''' CAuthSettingデータ変換クラス
    ''' </summary>
    ''' <remarks>CAuthSettingデータを変換する機能を提供する</remarks>
    Public Class CAuthSetting
        ''' <summary>
        ''' AuthSettingデータ変換
        ''' </summary>
        ''' <param name="source">変換する元のデータ</param>
        ''' <param name="dest">変換後のデータ</param>
        ''' <returns></returns>
        ''' <remarks>CAuthSettingデータを変換する機能を提供する</remarks>
        ''' <history>
        ''' [通算3.最短期間リリース(V5.3)対応]
        ''' </history>
        Public Shared Function ConvertItem(ByVal source As DataObjectV322.Device.UserAuth.CAuthSetting, _
                                           ByRef dest As NewCAuthSetting.CAuthSetting) As NewCAuthSetting.CAuthSetting

            ' intIndex is shared by the three loops below, and intServerNum tracks the next free
            ' slot number in the authentication-server list.
            Dim intIndex As Integer = 0
            Dim AuthServer As String
            Dim intServerNum As Integer
            Dim objAuthenticationServerInfo As DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo

            ' A caller may pass an existing object to be filled. Passing Nothing gets a new one,
            ' and because dest is ByRef the caller's variable is set to it as well. The source and
            ' every nested section read below are accessed without checks, so they must all be
            ' present.
            If dest Is Nothing Then dest = New NewCAuthSetting.CAuthSetting

            With dest

                .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

                '認証機能の使用
                With .CommonMode
                    .LimitAction = source.CommonMode.LimitAction
                    ' The V3.22 side stores these switches as strings; an empty string or Nothing
                    ' becomes False.
                    .IsNoAuthPrintOn = CCommon.ChengeBoolean(source.CommonMode.NoAuthPrintOn)
                    .IsNoAuthPullScanOn = CCommon.ChengeBoolean(source.CommonMode.NoAuthPullScanOn)
                End With

                '認証方式
                With .AuthMode
                    ' Kept in a local because the decision to fill the server list is made further
                    ' down, deep inside the nested ServerSetting block.
                    AuthServer = source.AuthMode.AuthType
                    .AuthType = source.AuthMode.AuthType
                    .IsListOn = CCommon.ChengeBoolean(source.AuthMode.ListOn)
                    .AssignedAuthUser = source.AuthMode.AssignedAuthUser
                    .IsPublicUser = CCommon.ChengeBoolean(source.AuthMode.PublicUser)
                    .IsBoxAdmin = CCommon.ChengeBoolean(source.AuthMode.BoxAdmin)

                    With .ServerSetting
                        '制限機能設定
                        With .FunctionLimit

                            .IsEnablePrint = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrint)
                            .IsEnableScan = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableScan)
                            .IsEnableFaxSend = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend)
                            .IsEnableCopy = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableCopy)
                            .IsEnablePrintSend = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend)
                            .IsEnableBox = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableBox)

                            ' These two are already Booleans on the source and are copied
                            ' directly.
                            .IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb
                            .IsEnableAddressManualInput = source.AuthMode.ServerSetting.FunctionLimit.IsEnableAddressManualInput

                            '2011/10/20: ここについて 通算15 MOD START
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
                            '2011/10/20: ここについて 通算15 MOD END

                        End With

                        'サーバー設定
                        .ServerType = source.AuthMode.ServerSetting.ServerType

                        .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
                        .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
                        .NdsTree = source.AuthMode.ServerSetting.NdsTree
                        .NdsContext = source.AuthMode.ServerSetting.NdsContext
                        .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword

                        .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain

                        ' A fresh list is built on each call, so a reused dest never keeps domains
                        ' from an earlier conversion. Each domain is copied by the two-argument
                        ' ConvertList into a new object. The source list's Count is read, so it
                        ' must not be Nothing.
                        .ActiveDirectoryDomainInfoList = New NewCAuthSetting.Parameter.CActiveDirectoryDomainInfoList
                        For intIndex = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                            .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(intIndex), Nothing))
                        Next

                        '2009/07/24 ディレクトリーサーバーの数だけ増やす
                        intServerNum = 1


                        ' The list is recreated here and, after the branches and the padding loop
                        ' below, always holds twenty entries.
                        .AuthenticationServerInfoList = New NewCAuthSetting.Parameter.CAuthenticationServerInfoList
                        '許可するサーバーの設定
                        If AuthServer = "Server" Then
                            Select Case source.AuthMode.ServerSetting.ServerType
                                Case "ActiveDirectory"
                                    ' For Active Directory the default server is the default
                                    ' domain name, whereas Nds and Ntlm below point it at entry 1.
                                    .DefaultServer = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
                                    ' The server setting itself becomes the first entry, so the
                                    ' next free slot is 2.
                                    .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                    intServerNum = 2


                                    For intIndex = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                                        ' Caps domain entries at 19 so that, together with the
                                        ' first server entry, there are at most twenty real
                                        ' entries. Example: 3 domains add three entries and leave
                                        ' intServerNum at 5; 25 domains stop after 19, leaving it
                                        ' at 21. Domain entries keep their source Index rather
                                        ' than taking the slot number.
                                        If intIndex < 19 Then
                                            .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Item(intIndex)))
                                            intServerNum = intServerNum + 1
                                        End If
                                    Next

                                Case "Nds"
                                    .DefaultServer = "1"
                                    .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                    intServerNum = 2
                                Case "Ntlm"
                                    .DefaultServer = "1"
                                    .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                    intServerNum = 2
                            End Select
                        End If
                        ' Pads with blank entries whose Index is the slot number, up to slot 20.
                        ' Example: Nds leaves intServerNum at 2, so slots 2 to 20 add 19 blanks
                        ' for a total of twenty. At 21 the loop is skipped entirely.
                        If intServerNum <= 20 Then
                            For intIndex = intServerNum To 20
                                objAuthenticationServerInfo = New DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo
                                objAuthenticationServerInfo.Index = intIndex.ToString
                                .AuthenticationServerInfoList.Add(objAuthenticationServerInfo)
                            Next
                        End If

                    End With

                End With

                '通行履歴の保存
                With .TrackMode

                    '初期表示を移動ボタンを残すために暫定措置（File No.4 # 4336
                    .TrackType = source.TrackMode.TrackType

                End With

                'パブリックユーザー設定
                With .PublicUserSetting
                    ' Public-user identity, password and track fields are copied as they are.
                    .AuthNo = source.PublicUserSetting.AuthNo
                    .UserType = source.PublicUserSetting.UserType
                    .Address = source.PublicUserSetting.Address

                    .UserName = source.PublicUserSetting.UserName
                    .OverWritePassword = source.PublicUserSetting.OverWritePassword
                    .Password = source.PublicUserSetting.Password

                    .TargetTrackType = source.PublicUserSetting.TargetTrackType
                    .TrackID = source.PublicUserSetting.TrackID
                    .TrackName = source.PublicUserSetting.TrackName

                    '許可数設定のトータルプリント数の設定
                    With .TotalPrint
                        ' Limit values pass through unchanged; only the on/off switches are
                        ' converted from strings.
                        .Limit = source.PublicUserSetting.TotalPrint.Limit
                        .IsLimitOn = CCommon.ChengeBoolean(source.PublicUserSetting.TotalPrint.LimitOn)
                    End With

                    'モノクロプリント数の設定
                    With .BwPrint

                        .IsLimitOn = CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.LimitOn)
                        .IsPrint = CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.Print)
                        .Limit = source.PublicUserSetting.BwPrint.Limit
                    End With
                    'カラープリントの設定
                    With .ColorPrint
                        .IsLimitOn = CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.LimitOn)
                        .IsPrint = CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.Print)
                        .Limit = source.PublicUserSetting.ColorPrint.Limit
                    End With


                    'カラー送信
                    With .ColorSend
                        .IsSend = CCommon.ChengeBoolean(source.PublicUserSetting.ColorSend.Send)
                    End With

                    'Scan or メール送信(Email/FTP/SMB)
                    With .FunctionLimit
                        .IsEnablePrint = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrint)
                        .IsEnableScan = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableScan)
                        .IsEnablePrintSend = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrintSend)
                        .IsEnableCopy = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableCopy)
                        .IsEnableFaxSend = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableFaxSend)
                        .IsEnableBox = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableBox)


                        .IsEnableAddressManualInput = source.PublicUserSetting.FunctionLimit.IsEnableAddressManualInput
                        .IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb
                        ' These strings combine the function switch with the colour settings.
                        ' Print, print-send and copy give All when colour printing is allowed and
                        ' BlackOnly when only monochrome printing is. When neither is allowed,
                        ' dest's existing value is left untouched, which matters when a reused
                        ' dest is passed in. Example: print enabled, ColorPrint.IsPrint False and
                        ' BwPrint.IsPrint True gives BlackOnly.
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
                        ' Scan and fax send depend on ColorSend.IsSend instead, so when enabled
                        ' they always become All or BlackOnly.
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

                End With

            End With

            ' The same object is returned and also left in the ByRef dest.
            Return dest
        End Function

        ''' <summary>
        ''' 許可するサーバー設定変換(list)
        ''' </summary>
        ''' <param name="source">変換する元のデータ</param>
        ''' <param name="dest">変換後のデータ</param>
        ''' <returns></returns>
        ''' <remarks>CActiveDirectoryDomainInfoListデータを部分的に変換する機能を提供する</remarks>
        ''' <history>
        ''' [通算3.最短期間リリース(V5.3)対応]
        ''' </history>
        Public Shared Function ConvertList(ByVal source As DataObjectV322.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, _
                                           ByRef dest As DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo


            ' Reuses dest when one is given. Entry is copied as text here, while the one-argument
            ' overload converts it with ChengeBoolean.
            If dest Is Nothing Then dest = New DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            With dest

                ' Index is kept from the source, so the copied domain list keeps its V3.22
                ' numbering.
                .Index = source.Index
                .Entry = source.Entry
                .ActiveDirectoryDomain = source.ActiveDirectoryDomain

            End With

            Return dest
        End Function

        ''' <summary>
        ''' 許可するサーバー設定変換
        ''' </summary>
        ''' <param name="source">変換する元のデータ</param>
        ''' <returns></returns>
        ''' <remarks>CServerSettingデータを部分的に変換する機能を提供する</remarks>
        ''' <history>
        ''' [通算3.最短期間リリース(V5.3)対応]
        ''' </history>
        Public Shared Function ConvertList(ByVal source As DataObjectV322.Device.UserAuth.Parameter.CServerSetting) As DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo
            ' Builds the first authentication-server entry from the server setting itself, always
            ' with Index 1 and marked as entered. The server name comes from the field that
            ' matches the type: the domain for ActiveDirectory and Ntlm, the tree for Nds. For any
            ' other ServerType nothing is set and SetEditFlag is not applied, so the object is
            ' returned as constructed.
            Dim dest As New DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo
            With dest
                Select Case source.ServerType

                    Case "ActiveDirectory"
                        .Index = "1"
                        .IsEntryInfo = True
                        .ServerName = source.ActiveDirectoryDomain
                        .ServerType = "ActiveDirectory"
                        .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
                        ' Runs after the fields are set, turning an Appended flag on the new entry
                        ' into Modified.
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
        ''' 許可するサーバー設定変換
        ''' </summary>
        ''' <param name="source">変換する元のデータ</param>
        ''' <returns></returns>
        ''' <remarks>CActiveDirectoryDomainInfoデータを部分的に変換する機能を提供する</remarks>
        ''' <history>
        ''' [通算3.最短期間リリース(V5.3)対応]
        ''' </history>
        Public Shared Function ConvertList(ByVal source As DataObjectV322.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo

            ' Turns one Active Directory domain entry into an authentication-server entry. Unlike
            ' the server-setting overload, the Index comes from the source, and the entry flag is
            ' parsed from the string Entry, where an empty string gives False.
            Dim dest As New DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo
            With dest
                .Index = source.Index
                .IsEntryInfo = CCommon.ChengeBoolean(source.Entry)
                .ServerType = "ActiveDirectory"
                .ServerName = source.ActiveDirectoryDomain
                .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
                SetEditFlag(.EditFlag)
            End With
            Return dest

        End Function

        '2011/07/13 通算26 ADD START
        Private Shared Sub SetEditFlag(ByRef enmEditFlag As DataObjectV53.Device.Common.CEnumDefine.EEditFlag)

            ' Callers pass the EditFlag property to this ByRef parameter. Visual Basic copies the
            ' property value in and writes the result back after the call, so the change reaches
            ' the entry. Appended becomes Modified, and every other flag is left as it was.
            If enmEditFlag = DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Appended Then

                enmEditFlag = DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Modified

            End If

        End Sub
        '2011/07/13 通算26 ADD END


    End Class

End Namespace
