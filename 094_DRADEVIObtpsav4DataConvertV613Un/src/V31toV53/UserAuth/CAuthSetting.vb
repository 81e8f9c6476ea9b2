' Moves a user authentication setting from the v3.1 data objects into the v5.3 ones. ConvertItem
' walks the source from top to bottom: common mode, then auth mode with its server setting, then
' track mode, then the public user setting. Along the way it copies fields, passes flag-like
' values through GCom.CCommon.ChengeBoolean, and derives the newer "All"/"BlackOnly"/"Off" strings
' from the source's Boolean limits. It also rebuilds two lists: the Active Directory domain list,
' and a 20-slot authentication server list whose first entries come from the v3.1 server setting
' when the auth type is "Server". The ConvertList overloads each build one list entry, and the two
' that produce CAuthenticationServerInfo pass the new entry's EditFlag through SetEditFlag.
Imports DataObject31 = DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth

Imports DataObject = DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth
Imports DataObjectCommon = DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common

Imports GCom = DRADEVIO.bt.psa.v4.DataConvertV613.UnityToUnity.V31toV53.Common

Namespace V31toV53.UserAuth

    ''' <summary>
    ''' ユーザ認証設定クラス(kmjobapi.dll->kmjobapi53.dll)
    ''' </summary>
    ''' <remarks>ver31fix01.dll-> ver53.dllのデータ移行クラス</remarks>
    Public Class CAuthSetting

        ''' <summary>
        ''' ユーザ認証設定データの移行メソッド
        ''' </summary>
        ''' <param name="source">移行元データ</param>
        ''' <param name="dest">移行先データ</param>
        ''' <returns>移行先のデータオブジェクト</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DataObject31.CAuthSetting, _
                                           ByRef dest As DataObject.CAuthSetting) _
                                            As DataObject.CAuthSetting

            ' Shared loop counter, reused by the domain copy, the server list fill and the
            ' placeholder padding below.
            Dim inCount As Integer
            ' Keeps the source auth type so the server list step, several With levels further
            ' down, can test it.
            Dim strAuthType As String

            'データ移行
            If dest Is Nothing Then
                ' dest is ByRef, so an object created here reaches the caller as well as being
                ' returned, and an existing dest is updated in place. The nested objects
                ' (CommonMode, AuthMode, ServerSetting, FunctionLimit, PublicUserSetting and its
                ' parts) are written through With without being created here, so they must already
                ' exist on dest.
                dest = New DataObject.CAuthSetting
            End If

            With dest
                ' EditFlag is not copied directly but mapped through GCom.CCommon.GetEditFlag.
                .EditFlag = GCom.CCommon.GetEditFlag(source.EditFlag)

                '共通設定
                With dest.CommonMode
                    .LimitAction = source.CommonMode.LimitAction
                    .IsNoAuthPrintOn = GCom.CCommon.ChengeBoolean(source.CommonMode.NoAuthPrintOn)
                    .IsNoAuthPullScanOn = GCom.CCommon.ChengeBoolean(source.CommonMode.NoAuthPullScanOn)
                End With
                '個別ユーザ設定のを使用する認証方法
                With dest.AuthMode
                    strAuthType = source.AuthMode.AuthType
                    .AuthType = source.AuthMode.AuthType
                    .IsListOn = GCom.CCommon.ChengeBoolean(source.AuthMode.ListOn)
                    .AssignedAuthUser = source.AuthMode.AssignedAuthUser
                    .IsPublicUser = GCom.CCommon.ChengeBoolean(source.AuthMode.PublicUser)
                    .IsBoxAdmin = GCom.CCommon.ChengeBoolean(source.AuthMode.BoxAdmin)
                    With .ServerSetting
                        With .FunctionLimit
                            .IsEnablePrint = GCom.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrint)
                            .IsEnableScan = GCom.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableScan)
                            .IsEnableFaxSend = GCom.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend)
                            .IsEnableCopy = GCom.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableCopy)
                            .IsEnablePrintSend = GCom.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend)
                            .IsEnableBox = GCom.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableBox)
                            ' The five "2" strings are derived from the source's IsEnable* values,
                            ' not from the Enable* values converted above. The server function
                            ' limit has no colour distinction, so each string is only ever "All"
                            ' or "Off".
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
                        '<2008.06.16 追加
                        .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword
                        .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain

                        'ＡＤのドメインは、複数に対応している。(最大２０件)
                        .ActiveDirectoryDomainInfoList = New DataObject.Parameter.CActiveDirectoryDomainInfoList
                        ' The domain list was just replaced with a new one, so domain entries in
                        ' an existing dest are dropped. Each source entry goes through the ByRef
                        ' overload with a Nothing literal, so a fresh object is made per entry.
                        For inCount = 0 To _
                            source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1

                            '２ch対応-Add
                            .ActiveDirectoryDomainInfoList.Add( _
                                ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(inCount), Nothing))

                        Next

                        'ver3.1fix01でサーバ設定レジストリは使用しないと考えられる。
                        '認証サーバーモードからデータを移行する。
                        Dim inAryIndex As Integer = 1

                        ' Every path below leaves this list with exactly 20 entries. For Active
                        ' Directory with 3 domains: 1 server entry + 3 domain entries + 16
                        ' placeholders (indexes 5 to 20).
                        .AuthenticationServerInfoList = New DataObject.Parameter.CAuthenticationServerInfoList

                        ' Only the "Server" auth type seeds the list from the v3.1 server setting.
                        ' Any other auth type, or a server type not matched below, leaves
                        ' inAryIndex at 1, so all 20 slots become placeholders indexed 1 to 20.
                        If strAuthType = "Server" Then
                            Select Case source.AuthMode.ServerSetting.ServerType
                                Case "ActiveDirectory"
                                    ' For Active Directory the default server is the default
                                    ' domain name. Nds and Ntlm use "1", the Index that
                                    ' ConvertList(CServerSetting) gives to the first entry.
                                    .DefaultServer = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
                                    'ＡＤタイプ
                                    .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                    ' inAryIndex is the next free slot number; slot 1 now holds
                                    ' the server setting entry.
                                    inAryIndex = 2

                                    For inCount = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                                        ' At most 19 domains are taken, so together with the
                                        ' server entry the list never exceeds 20. With 25 domains,
                                        ' domains 0 to 18 are added, inAryIndex reaches 21, and
                                        ' the padding loop is skipped.
                                        If inCount < 19 Then
                                            ' These entries take their Index from the source
                                            ' domain entry, not from inAryIndex; only the
                                            ' placeholders are numbered from inAryIndex.
                                            .AuthenticationServerInfoList.Add( _
                                                ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(inCount)))
                                            inAryIndex = inAryIndex + 1
                                        End If
                                    Next


                                Case "Nds"
                                    'ＮＤＳタイプ
                                    .DefaultServer = "1"
                                    .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                    inAryIndex = 2

                                Case "Ntlm"
                                    'ＮＴＬＭタイプ
                                    .DefaultServer = "1"
                                    .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                    inAryIndex = 2

                            End Select
                        End If

                        ' Pads up to slot 20. For Nds or Ntlm, inAryIndex is 2, so 19 placeholders
                        ' with indexes 2 to 20 are added.
                        If inAryIndex <= 20 Then
                            For inCount = inAryIndex To 20
                                ' Placeholders get only their Index, as a string; every other
                                ' member keeps whatever a new CAuthenticationServerInfo holds.
                                Dim InfoClass As New DataObject.Parameter.CAuthenticationServerInfo
                                InfoClass.Index = inCount.ToString
                                .AuthenticationServerInfoList.Add(InfoClass)
                            Next
                        End If

                    End With

                End With
                'トラック選択時のクライアント情報
                .TrackMode.TrackType = source.TrackMode.TrackType
                '認証なしでのパブリックユーザー設定
                With dest.PublicUserSetting
                    ' Public user identity and track fields are copied as they are, without
                    ' conversion.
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
                        .IsEnablePrint = GCom.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrint)
                        .IsEnableScan = GCom.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableScan)
                        .IsEnablePrintSend = GCom.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrintSend)
                        .IsEnableCopy = GCom.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableCopy)
                        .IsEnableFaxSend = GCom.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableFaxSend)
                        .IsEnableBox = GCom.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableBox)
                        ' Print, PrintSend and Copy share one rule: colour print enabled gives
                        ' "All"; otherwise black-and-white print enabled gives "BlackOnly". If
                        ' neither is enabled, the string keeps its previous value. The rule reads
                        ' the source's IsPrint values, so it does not depend on the
                        ' BwPrint/ColorPrint copies made further down.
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
                        ' Scan and FaxSend consult only ColorSend.IsSend, so an enabled function
                        ' always yields "All" or "BlackOnly".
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


                    ' Limit values are copied raw, while the LimitOn and Print flags go through
                    ' ChengeBoolean.
                    With .TotalPrint
                        .Limit = source.PublicUserSetting.TotalPrint.Limit
                        .IsLimitOn = GCom.CCommon.ChengeBoolean(source.PublicUserSetting.TotalPrint.LimitOn)
                    End With

                    With .BwPrint
                        .IsLimitOn = GCom.CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.LimitOn)
                        .IsPrint = GCom.CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.Print)
                        .Limit = source.PublicUserSetting.BwPrint.Limit

                    End With

                    With .ColorPrint
                        .IsLimitOn = GCom.CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.LimitOn)
                        .IsPrint = GCom.CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.Print)
                        .Limit = source.PublicUserSetting.ColorPrint.Limit
                    End With

                    .ColorSend.IsSend = GCom.CCommon.ChengeBoolean(source.PublicUserSetting.ColorSend.Send)

                End With
            End With
            ' The returned object is the same reference the caller now holds in dest.
            Return dest

        End Function

        ''' <summary>
        ''' ActiveDirectoryドメイン設定クラスをサーバー設定クラスに移行するメソッド
        ''' </summary>
        ''' <param name="source">移行元データ</param>
        ''' <param name="dest">移行先データ</param>
        ''' <returns>移行先のデータオブジェクト</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertList(ByVal source As DataObject31.Parameter.CActiveDirectoryDomainInfo,
                                           ByRef dest As DataObject.Parameter.CActiveDirectoryDomainInfo) _
                                            As DataObject.Parameter.CActiveDirectoryDomainInfo

            ' Same create-if-Nothing pattern as ConvertItem. Entry is copied raw into Entry here,
            ' whereas the overload taking only a domain entry converts it with ChengeBoolean into
            ' IsEntryInfo.
            If dest Is Nothing Then
                dest = New DataObject.Parameter.CActiveDirectoryDomainInfo
            End If

            With dest
                .Index = source.Index
                .Entry = source.Entry
                .ActiveDirectoryDomain = source.ActiveDirectoryDomain
            End With

            Return dest

        End Function

        ''' <summary>
        ''' ActiveDirectoryドメイン設定クラスをサーバー設定クラスに移行するメソッド
        ''' </summary>
        ''' <param name="source">移行元データ</param>
        ''' <returns>移行先のデータオブジェクト</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertList(ByVal source As DataObject31.Parameter.CServerSetting) As DataObject.Parameter.CAuthenticationServerInfo

            ' Always produces slot "1" marked as an entry. The server name comes from the field
            ' that matches the server type: the AD domain, the NDS tree or the NTLM domain. A
            ' server type outside the three cases returns an entry with none of these set.
            Dim dest As New DataObject.Parameter.CAuthenticationServerInfo

            With dest

                ' Each case writes into its own sub-object (ActiveDirectoryInfo, NdsInfo or
                ' NtlmInfo) without creating it, so a new CAuthenticationServerInfo must already
                ' hold these.
                Select Case source.ServerType
                    Case "ActiveDirectory"
                        ''ＡＤタイプ 
                        .Index = "1"
                        .IsEntryInfo = True
                        .ServerName = source.ActiveDirectoryDomain
                        .ServerType = "ActiveDirectory"
                        .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
                        ' Passing .EditFlag ByRef works whether it is a field or a property,
                        ' because VB copies a ByRef property argument back after the call.
                        SetEditFlag(.EditFlag)


                    Case "Nds"
                        'ＮＤＳタイプ 
                        .Index = "1"
                        .IsEntryInfo = True
                        .ServerType = "Nds"
                        .ServerName = source.NdsTree
                        .NdsInfo.NdsTree = source.NdsTree
                        .NdsInfo.NdsContext = source.NdsContext
                        SetEditFlag(.EditFlag)

                    Case "Ntlm"
                        'ＮＴＬＭタイプ 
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

        Public Shared Function ConvertList(ByVal source As DataObject31.Parameter.CActiveDirectoryDomainInfo) As DataObject.Parameter.CAuthenticationServerInfo
            ' Converts one v3.1 domain entry into a server list entry of type "ActiveDirectory".
            ' The domain string serves both as ServerName and as the ActiveDirectoryInfo domain.
            Dim dest As New DataObject.Parameter.CAuthenticationServerInfo With {
                    .Index = source.Index,
                    .IsEntryInfo = GCom.CCommon.ChengeBoolean(source.Entry),
                    .ServerType = "ActiveDirectory",
                    .ServerName = source.ActiveDirectoryDomain
            }
            dest.ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
            SetEditFlag(dest.EditFlag)
            Return dest

        End Function
        ''' <summary>
        ''' Turns Appended into Modified and leaves every other value unchanged. It is applied only
        ''' to newly built server entries, so their flag ends up as whatever the constructor set,
        ''' with Appended promoted to Modified.
        ''' </summary>
        Private Shared Sub SetEditFlag(ByRef enmEditFlag As DataObjectCommon.CEnumDefine.EEditFlag)

            Select Case enmEditFlag
                Case DataObjectCommon.CEnumDefine.EEditFlag.Appended
                    enmEditFlag = DataObjectCommon.CEnumDefine.EEditFlag.Modified

            End Select

        End Sub


    End Class

End Namespace
