' Converts the V34 user-authentication settings into the V53 model. ConvertItem walks the source
' section by section: general mode, authentication mode with its server settings, track mode and
' public user. It fills a caller-supplied or new destination, turns text flags into Booleans
' through CCommon, and derives the EnableXxx2 strings from the source's Boolean flags. The
' ConvertList overloads do the per-entry work: one copies an Active Directory domain entry, and
' the others build an authentication-server entry from the server setting or from a domain entry.
' ConvertItem then pads the authentication-server list with blank indexed entries so it always
' holds twenty items.
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.V34toV53.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common

Namespace V34toV53.UserAuth

    ''' <summary>
    ''' 認証設定
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CAuthSetting

        ''' <summary>
        ''' Every nested section of source is dereferenced without a check, so any missing one
        ''' throws NullReferenceException. dest is ByRef: when it is Nothing, a new object is
        ''' created, stored back into the caller's variable and returned. Otherwise its existing
        ''' sub-objects are overwritten in place, and any field not set here keeps its previous
        ''' value.
        ''' </summary>
        Public Shared Function ConvertItem( _
                                ByVal source As DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.CAuthSetting, _
                                 ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CAuthSetting _
                           ) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CAuthSetting

            ' Next one-based slot of the authentication-server list. Depending on the branch below
            ' it ends at 1, 2 or up to 21, and it decides where blank padding starts.
            Dim authtypeIndex As Integer = 0
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CAuthSetting()
            End If
            With dest
                ' A V34 flag with no matching member becomes the V53 enum's zero value through
                ' GetEditFlag.
                .EditFlag = CCommon.GetEditFlag(source.EditFlag)

                ' 認証設定　一般
                With .CommonMode
                    .LimitAction = source.CommonMode.LimitAction
                    .IsNoAuthPrintOn = CCommon.ChengeBoolean(source.CommonMode.NoAuthPrintOn)
                    .IsNoAuthPullScanOn = CCommon.ChengeBoolean(source.CommonMode.NoAuthPullScanOn)
                End With
                ' 認証モード
                Dim auth As String
                With .AuthMode
                    ' Captured as a local because inside the nested With .ServerSetting below, a
                    ' leading dot no longer reaches AuthMode; the list-building branch compares
                    ' this copy with "Server".
                    auth = source.AuthMode.AuthType
                    .AuthType = source.AuthMode.AuthType
                    ' ListOn, PublicUser and BoxAdmin are text in V34; empty or Nothing becomes
                    ' False.
                    .IsListOn = CCommon.ChengeBoolean(source.AuthMode.ListOn)
                    .AssignedAuthUser = source.AuthMode.AssignedAuthUser
                    .IsPublicUser = CCommon.ChengeBoolean(source.AuthMode.PublicUser)
                    .IsBoxAdmin = CCommon.ChengeBoolean(source.AuthMode.BoxAdmin)
                    With .ServerSetting
                        ''ファンクションリミット
                        With .FunctionLimit
                            ' The six text flags go through ChengeBoolean, while the manual-input
                            ' and scan-to-USB flags are already Boolean and are copied directly.
                            .IsEnablePrint = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrint)
                            .IsEnableScan = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableScan)
                            .IsEnableFaxSend = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend)
                            .IsEnableCopy = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableCopy)
                            .IsEnablePrintSend = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend)
                            .IsEnableBox = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableBox)
                            .IsEnableAddressManualInput = source.AuthMode.ServerSetting.FunctionLimit.IsEnableAddressManualInput
                            .IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb

                            'フロントエンドのアイテムを保持する項目を追加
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
                        .ServerType = source.AuthMode.ServerSetting.ServerType
                        .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
                        .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
                        .NdsTree = source.AuthMode.ServerSetting.NdsTree
                        .NdsContext = source.AuthMode.ServerSetting.NdsContext
                        .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword
                        .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
                        ' A fresh list replaces whatever dest held. Passing Nothing as dest
                        ' selects the two-argument ConvertList overload, so each element becomes a
                        ' V53 domain entry with the same Index, Entry and domain name.
                        .ActiveDirectoryDomainInfoList = New CActiveDirectoryDomainInfoList
                        For i As Integer = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                            .ActiveDirectoryDomainInfoList.Add( _
                                                              ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(i), _
                                                              Nothing))
                        Next

                        ' Slot 1 remains the first free slot when no server entry is added, that
                        ' is when the authentication type is not Server or the server type is none
                        ' of the three handled below.
                        authtypeIndex = 1

                        ''NetWareサーバー
                        ''SmtpAuthenticationの設定により、参照先が変わります。
                        ''authtypeがserver
                        ''1.Ntlm AutheticationWithPassword=0　ActiveDirectoryDomain=NtlmDomain
                        ''2.ActiveDirectory AutheticationWithPassword=1　ActiveDirectoryDomain=ActiveDirectoryDoamin
                        ''3.Nds AutheticationWithPassword=0
                        ''AuthenticationWithPasswordがどれに設定されてもActiveDirectoryDomainInfoListには最低でも2つAdd
                        .AuthenticationServerInfoList = New CAuthenticationServerInfoList
                        Dim ans As CAuthenticationServerInfo
                        ' Only a Server authentication type adds real entries; under Server, an
                        ' unmatched ServerType adds nothing and leaves authtypeIndex at 1.
                        If auth = "Server" Then
                            Select Case source.AuthMode.ServerSetting.ServerType
                                Case "ActiveDirectory"

                                    ''SmtpAuthenticationダイレクト設定
                                    .DefaultServer = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
                                    ' The first entry is built from the server setting itself and
                                    ' always carries Index "1".
                                    .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                    authtypeIndex = 2

                                    ''ADリストよりSmtpAuthenticationに設定していないものAdd
                                    For i As Integer = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                                        ' At most 19 domain entries are copied (i from 0 to 18),
                                        ' so together with the server-setting entry there are at
                                        ' most 20 real entries. Example: 3 domains give 4 entries
                                        ' and authtypeIndex 5, while 25 domains give 20 entries
                                        ' and authtypeIndex 21.
                                        If i < 19 Then
                                            ' The one-argument overload yields an
                                            ' authentication-server entry rather than a domain
                                            ' entry; its Index comes from the domain entry, not
                                            ' from authtypeIndex.
                                            .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(i)))
                                            authtypeIndex += 1
                                        End If
                                    Next

                                Case "Nds"
                                    ''ダイレクト設定
                                    .DefaultServer = "1"
                                    .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                    authtypeIndex = 2

                                Case "Ntlm"
                                    ''ダイレクト設定
                                    .DefaultServer = "1"
                                    .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                    authtypeIndex = 2
                            End Select
                        End If

                        ''残りをAddして0詰め
                        If authtypeIndex <= 20 Then
                            For i As Integer = authtypeIndex To 20
                                ans = New CAuthenticationServerInfo
                                ans.Index = i.ToString
                                .AuthenticationServerInfoList.Add(ans)
                            Next
                        End If


                    End With
                End With
                ' Track mode carries only its type, copied verbatim.
                With .TrackMode
                    .TrackType = source.TrackMode.TrackType
                End With
                ' パブリックユーザー
                With .PublicUserSetting
                    ' Public-user identity fields, password included, are copied as they are
                    ' without conversion.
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
                        ' As in the server function limit, the text flags are converted and the
                        ' two already-Boolean flags are copied directly.
                        .IsEnablePrint = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrint)
                        .IsEnableScan = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableScan)
                        .IsEnablePrintSend = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrintSend)
                        .IsEnableCopy = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableCopy)
                        .IsEnableFaxSend = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableFaxSend)
                        .IsEnableBox = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableBox)
                        .IsEnableAddressManualInput = source.PublicUserSetting.FunctionLimit.IsEnableAddressManualInput
                        .IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb

                        'フロントエンドのアイテムを保持する項目を追加
                        If source.PublicUserSetting.FunctionLimit.IsEnablePrint = True Then
                            If source.PublicUserSetting.ColorPrint.IsPrint = True Then
                                .EnablePrint2 = "All"
                            ElseIf source.PublicUserSetting.BwPrint.IsPrint = True Then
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

                        ' Scan and fax depend only on ColorSend.IsSend: True gives "All" and
                        ' anything else "BlackOnly", so an enabled scan or fax is always assigned.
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
                    End With
                    ' トータルプリント
                    With .TotalPrint
                        ' These limit sections are filled after the EnableXxx2 strings, which
                        ' therefore read the source's Boolean IsPrint and IsSend rather than the
                        ' values converted here from text; Limit values are copied unchanged.
                        .Limit = source.PublicUserSetting.TotalPrint.Limit
                        .IsLimitOn = CCommon.ChengeBoolean(source.PublicUserSetting.TotalPrint.LimitOn)
                    End With
                    ' モノクロプリント
                    With .BwPrint
                        .IsLimitOn = CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.LimitOn)
                        .IsPrint = CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.Print)
                        .Limit = source.PublicUserSetting.BwPrint.Limit
                    End With
                    ' フルカラープリント
                    With .ColorPrint
                        .IsLimitOn = CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.LimitOn)
                        .IsPrint = CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.Print)
                        .Limit = source.PublicUserSetting.ColorPrint.Limit
                    End With
                    ' フルカラー送信
                    With .ColorSend
                        .IsSend = CCommon.ChengeBoolean(source.PublicUserSetting.ColorSend.Send)
                    End With

                End With

            End With
            Return dest
        End Function

        ''' <summary>
        ''' List要素
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, _
                                           ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo _
                                           ) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

            ' Same ByRef pattern as ConvertItem: a Nothing dest is allocated and written back.
            ' Index, Entry and domain name are then copied as they are.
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
        ''' サーバーセッティング --> リスト
        ''' </summary>
        ''' <param name="source"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.Parameter.CServerSetting _
                                ) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo

            Dim dest As New DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo

            With dest
                ' Each handled type yields an entry with Index "1" and IsEntryInfo True, with
                ' ServerName taken from the field matching its type: the domain, the NDS tree or
                ' the NTLM domain. Any other ServerType returns a new entry with none of these
                ' set.
                Select Case source.ServerType
                    Case "ActiveDirectory"
                        .Index = "1"
                        .IsEntryInfo = True
                        .ServerName = source.ActiveDirectoryDomain
                        .ServerType = "ActiveDirectory"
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
        ''' ADドメインリスト　-->　Authenticationサーバーシートリスト
        ''' </summary>
        ''' <param name="source"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo _
                                ) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo
            Dim dest As New DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo
            With dest
                ' Unlike the server-setting overload, Index comes from the source entry and
                ' IsEntryInfo from its Entry text: empty or Nothing gives False, and "True" gives
                ' True.
                .Index = source.Index
                .IsEntryInfo = CCommon.ChengeBoolean(source.Entry)
                .ServerType = "ActiveDirectory"
                .ServerName = source.ActiveDirectoryDomain
                .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
                SetEditFlag(.EditFlag)
            End With
            Return dest

        End Function

        Private Shared Sub SetEditFlag(ByRef enmEditFlag As DataObjectV53.Device.Common.CEnumDefine.EEditFlag)

            'enmに16,8を渡した時既存データと競合するとエラー
            '対応は変換前にエラーと成ってしまうかもしれないが変換部ではEnumに渡された値をそのまま書き込む
            '前段階にEnum無し（4,8）のチェックが必要

            Select Case enmEditFlag
                Case DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Appended
                    enmEditFlag = DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Appended
            End Select

        End Sub


    End Class

End Namespace
