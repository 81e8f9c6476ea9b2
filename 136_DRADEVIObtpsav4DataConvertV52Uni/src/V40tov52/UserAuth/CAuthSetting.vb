' Converts v40 authentication settings into their v52 form. ConvertItem fills dest section by
' section: common mode, auth mode with its server settings, track mode, then public-user settings.
' Flag strings pass through CCommon.ChengeBoolean and the edit flag through GetEditFlag. The
' ConvertList overloads build list items: a copy of a domain entry, a primary server entry from
' the server settings, and an extra Active Directory server entry from a domain entry. For server
' authentication, the authentication-server list holds the real entries and is then padded with
' index-only entries up to index 20. Every nested v40 section is read without null checks.
Option Strict On


Namespace V40tov52.UserAuth
    ''' <summary>
    ''' 認証データを変換するクラスです。
    ''' </summary>
    Public Class CAuthSetting

        ''' <summary>
        ''' 認証データを変換します
        ''' </summary>
        ''' <param name="source">認証情報設定（v40）</param>
        ''' <param name="dest">認証情報設定（v52）</param>
        ''' <returns>認証情報設定（v52）</returns>
        Public Shared Function ConvertItem(ByVal source As DataObjectV40.Device.UserAuth.CAuthSetting, _
                                           ByRef dest As DataObjectV52.Device.UserAuth.CAuthSetting) As DataObjectV52.Device.UserAuth.CAuthSetting

            ' dest is ByRef, so a new setting created here also reaches the caller, and the nested
            ' objects such as CommonMode and AuthMode must already exist on it, because they are
            ' written through With blocks.
            If IsNothing(dest) Then dest = New DataObjectV52.Device.UserAuth.CAuthSetting

            With dest
                ' The v40 edit flag is mapped by name to the v52 enum.
                .EditFlag = DataConvertV52.UnityToUnity.V40tov52.Common.CCommon.GetEditFlag(source.EditFlag)

                '共通モード設定ー>共通モード設定
                With .CommonMode
                    .LimitAction = source.CommonMode.LimitAction
                    ' The v40 flags are strings, and an empty value turns into False.
                    .IsNoAuthPrintOn = DataConvertV52.UnityToUnity.V40tov52.Common.CCommon.ChengeBoolean(source.CommonMode.NoAuthPrintOn)
                    .IsNoAuthPullScanOn = DataConvertV52.UnityToUnity.V40tov52.Common.CCommon.ChengeBoolean(source.CommonMode.NoAuthPullScanOn)
                End With

                '認証モード設定
                Dim strAuthType As String
                With .AuthMode

                    ' The auth type is kept in a local so the server-list branch further down can
                    ' test it inside the nested With blocks.
                    strAuthType = source.AuthMode.AuthType

                    .AuthType = source.AuthMode.AuthType
                    .IsListOn = DataConvertV52.UnityToUnity.V40tov52.Common.CCommon.ChengeBoolean(source.AuthMode.ListOn)
                    .AssignedAuthUser = source.AuthMode.AssignedAuthUser
                    .IsPublicUser = DataConvertV52.UnityToUnity.V40tov52.Common.CCommon.ChengeBoolean(source.AuthMode.PublicUser)
                    .IsBoxAdmin = DataConvertV52.UnityToUnity.V40tov52.Common.CCommon.ChengeBoolean(source.AuthMode.BoxAdmin)

                    'サーバー認証の場合
                    With .ServerSetting
                        '機能制限
                        With .FunctionLimit
                            .IsEnablePrint = DataConvertV52.UnityToUnity.V40tov52.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrint)
                            .IsEnableScan = DataConvertV52.UnityToUnity.V40tov52.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableScan)
                            .IsEnableFaxSend = DataConvertV52.UnityToUnity.V40tov52.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend)
                            .IsEnableCopy = DataConvertV52.UnityToUnity.V40tov52.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableCopy)
                            .IsEnablePrintSend = DataConvertV52.UnityToUnity.V40tov52.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend)
                            .IsEnableBox = DataConvertV52.UnityToUnity.V40tov52.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableBox)
                            ' These two are already Boolean in v40 and are copied directly.
                            .IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb
                            .IsEnableAddressManualInput = source.AuthMode.ServerSetting.FunctionLimit.IsEnableAddressManualInput

                            '設定するデータが'All'か'Off'しかないため、すべて場合分けする。
                            If source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy Then
                                ' This reads the Boolean IsEnableCopy of the v40 limit, not the
                                ' EnableCopy string converted above, and the other four two-state
                                ' fields below follow the same rule.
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

                        .ServerType = source.AuthMode.ServerSetting.ServerType             '"None", "ActiveDirectory", "Nds", "Ntlm"
                        .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
                        .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
                        .NdsTree = source.AuthMode.ServerSetting.NdsTree
                        .NdsContext = source.AuthMode.ServerSetting.NdsContext
                        .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword


                        .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
                        ' A fresh list replaces whatever dest held, so repeated calls never
                        ' accumulate entries.
                        .ActiveDirectoryDomainInfoList = New DataObjectV52.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList

                        ' This holds the next free Index for the authentication-server list, and
                        ' padding starts from it.
                        Dim intRemainCount As Integer = 0

                        Dim i As Integer
                        ' Every v40 domain entry is copied here with no cap, unlike the server
                        ' list below, and a Nothing list would throw on Count.
                        For i = 0 To (source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1)
                            .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Item(i), Nothing))
                        Next
                        ' Default, 1(8)
                        intRemainCount = 1 ' (4)
                        ' With the default start of 1, any auth type other than "Server" gets 20
                        ' padding entries, indexed "1" to "20".
                        .AuthenticationServerInfoList = New DataObjectV52.Device.UserAuth.Parameter.CAuthenticationServerInfoList
                        ' The comparison is an exact, case-sensitive match on the v40 AuthType.
                        If strAuthType = "Server" Then
                            'サーバー認証の場合
                            '変換元の動作
                            'ComboServer.Item(0) = "ActiveDirectory"
                            'ComboServer.Item(1) = "Ntlm"
                            'ComboServer.Item(2) = "Nds"
                            '変換先の動作
                            'NA 0(8)で入ってくる時は切り捨てる。
                            Select Case source.AuthMode.ServerSetting.ServerType
                                Case "ActiveDirectory"
                                    ' For Active Directory, DefaultServer takes the default domain
                                    ' name, while Nds and Ntlm use "1", the Index of the primary
                                    ' entry.
                                    .DefaultServer = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
                                    ' The primary entry always carries Index "1", so the next free
                                    ' index becomes 2.
                                    .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                    intRemainCount = 2
                                    ' ActiveDirectory のパラメータ
                                    ' v40 にて Index = 1 ～。 ActiveDirectoryDomainInfoList.Count は 1(8)
                                    ' v52 にて Index = 2 ～。
                                    For i = 0 To (source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1)
                                        '最大20個
                                        If i < 19 Then
                                            ' At most 19 domain entries are added (i from 0 to
                                            ' 18), so together with the primary entry the list
                                            ' holds up to 20 real entries. Each takes its source
                                            ' item's Index plus one. Example: three domains
                                            ' give intRemainCount 2 + 3 = 5.
                                            .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Item(i)))
                                            ' Domain entries take their source Index plus one,
                                            ' while the padding continues from this count, so the
                                            ' two run on only when the v40 indexes are 1, 2, 3 and
                                            ' so on in order. For example, source indexes 1, 2 and
                                            ' 3 become 2, 3 and 4, and the padding starts at 5.
                                            intRemainCount += 1
                                        End If
                                    Next

                                Case "Nds"
                                    .DefaultServer = "1"
                                    .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                    intRemainCount = 2
                                ' Any other ServerType, such as "None", adds no real entry and
                                ' leaves DefaultServer untouched and intRemainCount at 1.
                                Case "Ntlm"
                                    .DefaultServer = "1"
                                    .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                    intRemainCount = 2
                            End Select
                        End If
                        Dim subAuthenticationServerInfo As DataObjectV52.Device.UserAuth.Parameter.CAuthenticationServerInfo
                        ' The largest reachable count is 21, from 19 or more domains, which gives
                        ' 20 real entries and no padding.
                        If intRemainCount <= 20 Then
                            ' Padding runs from intRemainCount to 20 inclusive, and each entry
                            ' carries only an Index string. Example: intRemainCount 2 (Nds or
                            ' Ntlm) adds 19 entries, "2" to "20", for 20 in all. A count over
                            ' 20 adds nothing.
                            For i = intRemainCount To 20
                                ' Padding entries keep every other field at its constructor value,
                                ' and their EditFlag does not pass through SetEditFlag.
                                subAuthenticationServerInfo = New DataObjectV52.Device.UserAuth.Parameter.CAuthenticationServerInfo
                                subAuthenticationServerInfo.Index = i.ToString
                                .AuthenticationServerInfoList.Add(subAuthenticationServerInfo)
                            Next
                        End If

                    End With
                End With

                'トラッキング認証モード設定
                With .TrackMode
                    .TrackType = source.TrackMode.TrackType
                End With


                'パブリックユーザー登録情報設定
                With .PublicUserSetting
                    ' The public-user identity fields, including the password, are copied as they
                    ' are.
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

                    '機能制限
                    With .FunctionLimit
                        .IsEnablePrint = DataConvertV52.UnityToUnity.V40tov52.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrint)
                        .IsEnableScan = DataConvertV52.UnityToUnity.V40tov52.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableScan)
                        .IsEnablePrintSend = DataConvertV52.UnityToUnity.V40tov52.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrintSend)
                        .IsEnableCopy = DataConvertV52.UnityToUnity.V40tov52.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableCopy)
                        .IsEnableFaxSend = DataConvertV52.UnityToUnity.V40tov52.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableFaxSend)
                        .IsEnableBox = DataConvertV52.UnityToUnity.V40tov52.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableBox)
                        .IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb
                        .IsEnableAddressManualInput = source.PublicUserSetting.FunctionLimit.IsEnableAddressManualInput

                        ' When printing is enabled, a colour print allowance gives "All" and
                        ' otherwise a black-and-white allowance gives "BlackOnly". When neither
                        ' IsPrint is True, EnablePrint2 is not assigned and keeps the value dest
                        ' already had. These are the Boolean IsPrint properties, not the Print
                        ' strings converted further down.
                        If source.PublicUserSetting.FunctionLimit.IsEnablePrint Then
                            If source.PublicUserSetting.ColorPrint.IsPrint = True Then
                                .EnablePrint2 = "All"
                            ElseIf source.PublicUserSetting.BwPrint.IsPrint = True Then
                                .EnablePrint2 = "BlackOnly"
                            End If
                        Else
                            .EnablePrint2 = "Off"
                        End If
                        ' Print-send follows the same colour, then black-and-white, then
                        ' unassigned order as print.
                        If source.PublicUserSetting.FunctionLimit.IsEnablePrintSend Then
                            If source.PublicUserSetting.ColorPrint.IsPrint = True Then
                                .EnablePrintSend2 = "All"
                            ElseIf source.PublicUserSetting.BwPrint.IsPrint = True Then
                                .EnablePrintSend2 = "BlackOnly"
                            End If
                        Else
                            .EnablePrintSend2 = "Off"
                        End If
                        ' Scan depends only on ColorSend.IsSend, so an enabled scan without colour
                        ' send always gives "BlackOnly", and it is never left unassigned.
                        If source.PublicUserSetting.FunctionLimit.IsEnableScan Then
                            If source.PublicUserSetting.ColorSend.IsSend = True Then
                                .EnableScan2 = "All"
                            Else
                                .EnableScan2 = "BlackOnly"
                            End If
                        Else
                            .EnableScan2 = "Off"
                        End If
                        ' Copy uses the print allowances, with the same three outcomes as print.
                        If source.PublicUserSetting.FunctionLimit.IsEnableCopy Then
                            If source.PublicUserSetting.ColorPrint.IsPrint = True Then
                                .EnableCopy2 = "All"
                            ElseIf source.PublicUserSetting.BwPrint.IsPrint = True Then
                                .EnableCopy2 = "BlackOnly"
                            End If
                        Else
                            .EnableCopy2 = "Off"
                        End If
                        ' Fax send follows the scan rule, based on ColorSend.IsSend.
                        If source.PublicUserSetting.FunctionLimit.IsEnableFaxSend Then
                            If source.PublicUserSetting.ColorSend.IsSend = True Then
                                .EnableFaxSend2 = "All"
                            Else
                                .EnableFaxSend2 = "BlackOnly"
                            End If
                        Else
                            .EnableFaxSend2 = "Off"
                        End If

                    End With

                    '合計枚数
                    With .TotalPrint
                        ' The limit value is copied as is, and only its on/off flag is converted
                        ' from a string.
                        .Limit = source.PublicUserSetting.TotalPrint.Limit
                        .IsLimitOn = DataConvertV52.UnityToUnity.V40tov52.Common.CCommon.ChengeBoolean(source.PublicUserSetting.TotalPrint.LimitOn)
                    End With

                    'モノクロカウンタ
                    With .BwPrint
                        .IsLimitOn = DataConvertV52.UnityToUnity.V40tov52.Common.CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.LimitOn)
                        ' The Print string is converted on its own, apart from the IsPrint Boolean
                        ' used for the EnablePrint2 choice above.
                        .IsPrint = DataConvertV52.UnityToUnity.V40tov52.Common.CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.Print)
                        .Limit = source.PublicUserSetting.BwPrint.Limit
                    End With

                    'カラーカウンタ
                    With .ColorPrint
                        .IsLimitOn = DataConvertV52.UnityToUnity.V40tov52.Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.LimitOn)
                        .IsPrint = DataConvertV52.UnityToUnity.V40tov52.Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.Print)
                        .Limit = source.PublicUserSetting.ColorPrint.Limit
                    End With

                    'スプールスキャン
                    With .ColorSend
                        .IsSend = DataConvertV52.UnityToUnity.V40tov52.Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorSend.Send)
                    End With

                End With


            End With


            ' The returned reference is the same object the caller's dest now holds.
            Return dest

        End Function


        ''' <summary>
        ''' リストデータを変換します。（ActiveDirectoryDomain用）
        ''' </summary>
        ''' <param name="source">ActiveDirectoryDomain情報（v40）</param>
        ''' <param name="dest">ActiveDirectoryDomain情報（v52）</param>
        ''' <returns>ActiveDirectoryDomain情報（v52）</returns>
        Public Shared Function ConvertList(ByVal source As DataObjectV40.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, _
                                           ByRef dest As DataObjectV52.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectV52.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

            ' A Nothing dest is replaced by a new object, which is also written back to the caller
            ' through ByRef.
            If IsNothing(dest) Then dest = New DataObjectV52.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

            With dest
                ' The Index is copied unchanged here, unlike the server-info overload, which adds
                ' one to it.
                .Index = source.Index
                .Entry = source.Entry
                .ActiveDirectoryDomain = source.ActiveDirectoryDomain
            End With


            Return dest

        End Function

        ''' <summary>
        ''' 最初のサーバー情報をもとに、認証サーバー情報を作成します。
        ''' </summary>
        ''' <param name="source">サーバー設定（v40）</param>
        ''' <returns>認証サーバー情報（v52）</returns>
        Public Shared Function ConvertList(ByVal source As DataObjectV40.Device.UserAuth.Parameter.CServerSetting) As DataObjectV52.Device.UserAuth.Parameter.CAuthenticationServerInfo
            Dim objDest As New DataObjectV52.Device.UserAuth.Parameter.CAuthenticationServerInfo()

            With objDest
                ' Any ServerType other than the three handled, such as "None", returns the new
                ' object with only its constructor values.
                Select Case source.ServerType
                    '"None", "ActiveDirectory", "Nds", "Ntlm"
                    Case "ActiveDirectory"
                        .Index = "1"
                        .IsEntryInfo = True
                        .ServerName = source.ActiveDirectoryDomain
                        .ServerType = "ActiveDirectory"
                        ' The ActiveDirectoryInfo sub-object is written directly, so the new
                        ' CAuthenticationServerInfo must already hold one, and the same holds for
                        ' NdsInfo and NtlmInfo below.
                        .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain

                        ' Passing a property ByRef makes VB copy it in and write the result back,
                        ' so .EditFlag is updated.
                        Call SetEditFlag(.EditFlag)

                    Case "Nds"
                        .Index = "1"
                        .IsEntryInfo = True
                        .ServerType = "Nds"
                        ' The server name comes from the NDS tree, and the context goes only into
                        ' NdsInfo.
                        .ServerName = source.NdsTree
                        .NdsInfo.NdsTree = source.NdsTree
                        .NdsInfo.NdsContext = source.NdsContext

                        Call SetEditFlag(.EditFlag)

                    Case "Ntlm"
                        .Index = "1"
                        .IsEntryInfo = True
                        .ServerType = "Ntlm"
                        .ServerName = source.NtlmDomain
                        .NtlmInfo.NtlmDomain = source.NtlmDomain

                        Call SetEditFlag(.EditFlag)
                End Select
            End With

            Return objDest

        End Function

        ''' <summary>
        ''' Active Directory の情報を設定する
        ''' </summary>
        ''' <param name="source">ActiveDirectoryDomain情報（v40）</param>
        ''' <returns>認証サーバー情報（v52）</returns>
        Public Shared Function ConvertList(ByVal source As DataObjectV40.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectV52.Device.UserAuth.Parameter.CAuthenticationServerInfo
            Dim objDest As New DataObjectV52.Device.UserAuth.Parameter.CAuthenticationServerInfo()

            With objDest
                ' The text index is shifted up by one, so "1" gives "2". An empty or non-numeric
                ' Index makes CInt throw InvalidCastException.
                .Index = (CInt(source.Index) + 1).ToString()

                ' Unlike the primary entry, which is always marked as entered, this flag follows
                ' the v40 Entry string, where empty means False.
                .IsEntryInfo = DataConvertV52.UnityToUnity.V40tov52.Common.CCommon.ChengeBoolean(source.Entry)

                '"None", "ActiveDirectory", "Nds", "Ntlm"
                .ServerType = "ActiveDirectory"
                .ServerName = source.ActiveDirectoryDomain
                .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain

                Call SetEditFlag(.EditFlag)
            End With

            Return objDest

        End Function

        ''' <summary>
        ''' 編集フラグ変換処理 
        ''' </summary>
        ''' <param name="enmEditFlag">編集フラグ</param>
        Private Shared Sub SetEditFlag(ByRef enmEditFlag As DataObjectV52.Device.Common.CEnumDefine.EEditFlag)
            ' Only Appended is changed, to Modified, and Modified, Registered, Deleted and any
            ' other value pass through unchanged.
            Select Case enmEditFlag
                Case DataObjectV52.Device.Common.CEnumDefine.EEditFlag.Appended
                    enmEditFlag = DataObjectV52.Device.Common.CEnumDefine.EEditFlag.Modified

                Case Else
                    '処理なし
            End Select
        End Sub

    End Class

End Namespace
