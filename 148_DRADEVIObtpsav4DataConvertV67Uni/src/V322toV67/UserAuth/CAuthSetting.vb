' Converts the V322 user-authentication setting into its V67 form. ConvertItem copies the common,
' authentication-mode, track-mode and public-user sections, turning V322 string flags into
' Booleans with CCommon.ChengeBoolean and deriving the newer All/BlackOnly/Off function-limit
' strings from the source's Boolean flags. For server authentication it rebuilds the
' authentication server list with the three ConvertList overloads: one entry from the server
' setting itself, then one per configured Active Directory domain. The list is then padded with
' index-only entries so that it always holds exactly 20 items.
Namespace V322toV67.UserAuth
Public Class CAuthSetting

    '''<summary>
    ''' V322からV67へデータを変換するコンストラクタクラス
    ''' </summary>
    ''' <param name="source">V322 データタイプ</param>
    ''' <param name="dest">V67 データタイプ</param>
    ''' <returns>V67 データタイプ</returns>
    Public Shared Function ConvertItem(ByVal source As DataObjectV322.Device.UserAuth.CAuthSetting, ByRef dest As DataObjectV67.Device.UserAuth.CAuthSetting) As DataObjectV67.Device.UserAuth.CAuthSetting
        '------------------------------------------------------------------------------------------
        '機能:V322からV67へデータを変換するコンストラクタクラス
        '
        '引数:source	V322 データタイプ
        '　　　dest	    V67 データタイプ
        '
        '戻り値:
        '
        '説明:
        '------------------------------------------------------------------------------------------
        '------------------------------------------------------------------------------------------

        Dim nCount As Integer = 0                       '汎用カウンタ
        ' Holds the source AuthType so it can be tested later inside the nested With on
        ' ServerSetting, where AuthMode is no longer the implicit target.
        Dim strAuthType As String
        ' Next 1-based slot of the authentication server list; it stays one more than the number
        ' of entries added so far, which the padding loop relies on.
        Dim nAuthenticationServerInfoNo As Integer

        ' 戻り値を初期化
        If dest Is Nothing Then dest = New DataObjectV67.Device.UserAuth.CAuthSetting

        ' Only dest itself is created here. CommonMode, AuthMode, ServerSetting, FunctionLimit,
        ' TrackMode, PublicUserSetting and their children are written without being created, so
        ' they must already exist on dest, and every matching source section must be non-null.
        With dest
            .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

            With .CommonMode
                .LimitAction = source.CommonMode.LimitAction
                ' NoAuthPrintOn and the other V322 flags read through ChengeBoolean are strings;
                ' an empty value becomes False and unparsable text throws.
                .IsNoAuthPrintOn = Common.CCommon.ChengeBoolean(source.CommonMode.NoAuthPrintOn)
                .IsNoAuthPullScanOn = Common.CCommon.ChengeBoolean(source.CommonMode.NoAuthPullScanOn)
            End With

            With .AuthMode
                strAuthType = source.AuthMode.AuthType
                .AuthType = source.AuthMode.AuthType
                .IsListOn = Common.CCommon.ChengeBoolean(source.AuthMode.ListOn)
                .AssignedAuthUser = source.AuthMode.AssignedAuthUser
                .IsPublicUser = Common.CCommon.ChengeBoolean(source.AuthMode.PublicUser)
                .IsBoxAdmin = Common.CCommon.ChengeBoolean(source.AuthMode.BoxAdmin)

                ' AuthModeをMFPのAuthMode設定画面表示仕様に合わせている

                With .ServerSetting
                    ' 機能制限の設定
                    With .FunctionLimit
                        ' The Is* flags come from the V322 string fields, while the *2 strings
                        ' below are derived separately from the V322 Boolean IsEnable* fields.
                        .IsEnablePrint = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrint)

                        .IsEnableScan = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableScan)

                        .IsEnableFaxSend = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend)

                        .IsEnableCopy = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableCopy)

                        .IsEnablePrintSend = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend)

                        .IsEnableBox = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableBox)

                        ' These two are already Booleans in V322 and are copied as they are.
                        .IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb
                        .IsEnableAddressManualInput = source.AuthMode.ServerSetting.FunctionLimit.IsEnableAddressManualInput

                        '機能制限のtoV67での対応
                        If source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy Then
                            ' Server-side limits have no colour distinction: each enabled function
                            ' maps to All and each disabled one to Off, never BlackOnly.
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

                    ' Plain copies of the server identity fields; DefaultActiveDirectoryDomain is
                    ' also used below as DefaultServer for Active Directory.
                    .ServerType = source.AuthMode.ServerSetting.ServerType
                    .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
                    .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
                    .NdsTree = source.AuthMode.ServerSetting.NdsTree
                    .NdsContext = source.AuthMode.ServerSetting.NdsContext
                    .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword
                    .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain

                    ' ADリストを再設定
                    .ActiveDirectoryDomainInfoList = New DataObjectV67.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList
                    ' Every domain is copied, with no cap, into the V67 domain list, each as a new
                    ' object because dest is passed as Nothing. The V322 list must not be Nothing;
                    ' an empty list leaves the V67 list empty.
                    For nCount = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                        .ActiveDirectoryDomainInfoList.Add( _
                            ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(nCount), Nothing))
                    Next

                    ' AuthenticationServerInfoのリストを再設定
                    nAuthenticationServerInfoNo = 1
                    ' The list is always replaced, so entries already held by a reused dest are
                    ' discarded.
                    .AuthenticationServerInfoList = New DataObjectV67.Device.UserAuth.Parameter.CAuthenticationServerInfoList

                    ' Only server authentication adds real entries. Any other AuthType, or a
                    ' ServerType outside the three cases below, leaves the list empty and
                    ' DefaultServer untouched, so the padding loop adds twenty placeholders with
                    ' Index 1 to 20.
                    If strAuthType = "Server" Then
                        Select Case source.AuthMode.ServerSetting.ServerType
                            ' Entry 1 is built from the server setting's ActiveDirectoryDomain,
                            ' while DefaultServer takes the DefaultActiveDirectoryDomain text.
                            Case "ActiveDirectory"
                                ' サーバータイプがADの場合
                                ' AuthenticationServerInfoの先頭項目にはdefaultドメインを設定する
                                .DefaultServer = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
                                .AuthenticationServerInfoList.Add( _
                                    ConvertList(source.AuthMode.ServerSetting))
                                ' From here the counter tracks the number of entries; the domain
                                ' entries keep the Index values from the V322 list, not the
                                ' counter.
                                nAuthenticationServerInfoNo = 2

                                'デフォルトドメインで設定したIndex番号を除いてListの作成
                                For nCount = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                                    '-- レジストリの領域サイズを超えないため
                                    If nCount < 19 Then
                                        ' Only the first 19 domains are added, so that together
                                        ' with the entry from the server setting the list never
                                        ' exceeds 20 items; the loop still runs over the whole
                                        ' list. For example, 25 domains give 1 + 19 entries and a
                                        ' counter of 21, so no padding follows.
                                        .AuthenticationServerInfoList.Add( _
                                       ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(nCount)))
                                        nAuthenticationServerInfoNo += 1
                                    End If
                                Next
                            ' For NDS the first entry gets only IsEntryInfo False from
                            ' ConvertList; its Index and server fields stay as the new object has
                            ' them.
                            Case "Nds"
                                ' AuthenticationServerInfoのリストを作成
                                .DefaultServer = "1"

                                ' 1つめのAuthenticationServerInfoを設定
                                .AuthenticationServerInfoList.Add( _
                                    ConvertList(source.AuthMode.ServerSetting))
                                nAuthenticationServerInfoNo = 2

                            Case "Ntlm"
                                ' As in the NDS case, DefaultServer is the index text of the first
                                ' entry rather than a domain name.
                                .DefaultServer = "1"

                                ' 1つめのAuthenticationServerInfoを設定
                                .AuthenticationServerInfoList.Add( _
                                    ConvertList(source.AuthMode.ServerSetting))
                                nAuthenticationServerInfoNo = 2

                        End Select

                    End If

                    ' Pads with entries carrying only an Index, from the counter up to 20, so the
                    ' list ends with exactly 20 items. For example, Active Directory with 5
                    ' domains gives 6 entries and a counter of 7, so placeholders with Index 7 to
                    ' 20 are added.
                    If nAuthenticationServerInfoNo <= 20 Then
                        ' Entryで設定できるactive domainのindex
                        For nCount = nAuthenticationServerInfoNo To 20
                            ' A fresh object is made on each pass, so no two placeholders share an
                            ' instance.
                            Dim objActiveDirectoryDomainInfo As New DataObjectV67.Device.UserAuth.Parameter.CAuthenticationServerInfo
                            objActiveDirectoryDomainInfo.Index = nCount.ToString()

                            ' デフォルトドメイン以外をListに追加していく
                            .AuthenticationServerInfoList.Add(objActiveDirectoryDomainInfo)
                        Next
                    End If

                End With
            End With

            With .TrackMode
                .TrackType = source.TrackMode.TrackType
            End With

            ' Public-user identity and track fields, Password included, are copied unchanged.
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

                With .TotalPrint
                    ' Limits are copied as they are; only the on/off flags are converted from
                    ' strings.
                    .Limit = source.PublicUserSetting.TotalPrint.Limit
                    .IsLimitOn = Common.CCommon.ChengeBoolean(source.PublicUserSetting.TotalPrint.LimitOn)
                End With

                With .BwPrint
                    .IsLimitOn = Common.CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.LimitOn)
                    .IsPrint = Common.CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.Print)
                    .Limit = source.PublicUserSetting.BwPrint.Limit
                End With

                With .ColorPrint
                    .IsLimitOn = Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.LimitOn)
                    .IsPrint = Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.Print)
                    .Limit = source.PublicUserSetting.ColorPrint.Limit
                End With

                With .ColorSend
                    .IsSend = Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorSend.Send)
                End With

                ' As with the server limits, Is* come from V322 strings and the USB and
                ' manual-input flags are copied; the *2 values below also depend on the public
                ' user's Boolean colour flags.
                With .FunctionLimit
                    .IsEnablePrint = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrint)
                    .IsEnableScan = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableScan)
                    .IsEnablePrintSend = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrintSend)
                    .IsEnableCopy = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableCopy)
                    .IsEnableFaxSend = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableFaxSend)
                    .IsEnableBox = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableBox)
                    .IsEnableAddressManualInput = source.PublicUserSetting.FunctionLimit.IsEnableAddressManualInput
                    .IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb

                    'EnablePrint2
                    If source.PublicUserSetting.FunctionLimit.IsEnablePrint Then
                        ' There are three outcomes: disabled gives Off, enabled with colour print
                        ' gives All, and enabled with only black-and-white print gives BlackOnly.
                        ' If the function is enabled but neither print flag is set, no branch
                        ' assigns EnablePrint2, so it keeps whatever dest already held.
                        If source.PublicUserSetting.ColorPrint.IsPrint Then
                            .EnablePrint2 = "All"
                        ElseIf source.PublicUserSetting.BwPrint.IsPrint Then
                            .EnablePrint2 = "BlackOnly"
                        End If
                    Else
                        .EnablePrint2 = "Off"
                    End If
                    'EnablePrintSend2
                    If source.PublicUserSetting.FunctionLimit.IsEnablePrintSend Then
                        ' Uses the same rule as EnablePrint2 and is based on the print
                        ' permissions.
                        If source.PublicUserSetting.ColorPrint.IsPrint Then
                            .EnablePrintSend2 = "All"
                        ElseIf source.PublicUserSetting.BwPrint.IsPrint Then
                            .EnablePrintSend2 = "BlackOnly"
                        End If
                    Else
                        .EnablePrintSend2 = "Off"
                    End If
                    'EnableScan2
                    If source.PublicUserSetting.FunctionLimit.IsEnableScan Then
                        ' Scan and fax send look at ColorSend.IsSend instead; every enabled case
                        ' assigns a value, BlackOnly whenever colour sending is off.
                        If source.PublicUserSetting.ColorSend.IsSend Then
                            .EnableScan2 = "All"
                        Else
                            .EnableScan2 = "BlackOnly"
                        End If
                    Else
                        .EnableScan2 = "Off"
                    End If
                    'EnableCopy2
                    If source.PublicUserSetting.FunctionLimit.IsEnableCopy Then
                        ' Copy follows the print flags, with the same unassigned case as
                        ' EnablePrint2 when neither print flag is set.
                        If source.PublicUserSetting.ColorPrint.IsPrint Then
                            .EnableCopy2 = "All"
                        ElseIf source.PublicUserSetting.BwPrint.IsPrint Then
                            .EnableCopy2 = "BlackOnly"
                        End If
                    Else
                        .EnableCopy2 = "Off"
                    End If
                    'EnableFaxSend2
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

        ' The same object was also stored through the ByRef dest, so the caller's variable and the
        ' return value refer to it.
        Return dest

    End Function

    ''' <summary>
    ''' データタイプ Parameter.CActiveDirectoryDomainInfo から V67 Entry名版 Parameter.CActiveDirectoryDomainInfo への変換処理
    ''' </summary>
    ''' <param name="source">データタイプ Parameter.CActiveDirectoryDomainInfo</param>
    ''' <param name="dest">V67 Entry名を含む版 Parameter.CActiveDirectoryDomainInfo</param>
    ''' <returns>V67 Entry名を含む版 Parameter.CActiveDirectoryDomainInfo</returns>
    Public Shared Function ConvertList(ByVal source As DataObjectV322.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, ByRef dest As DataObjectV67.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectV67.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
        '------------------------------------------------------------------------------------------
        '機能:データタイプ Parameter.CActiveDirectoryDomainInfo から V67 Entry名版 Parameter.CActiveDirectoryDomainInfo への変換処理
        '
        '引数:source	データタイプ Parameter.CActiveDirectoryDomainInfo
        '　　　dest	    V67 Entry名を含む版 Parameter.CActiveDirectoryDomainInfo
        '
        '戻り値:         V67 Entry名を含む版 Parameter.CActiveDirectoryDomainInfo
        '
        '説明:
        '------------------------------------------------------------------------------------------
        '------------------------------------------------------------------------------------------

        If dest Is Nothing Then dest = New DataObjectV67.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

        ' Copies fields one to one. Entry stays a string here, unlike the overload that converts
        ' it with ChengeBoolean.
        With dest
            ' dest is ByRef and is created when Nothing; the call in ConvertItem passes Nothing,
            ' so each call there yields a new domain object.
            .Index = source.Index
            .Entry = source.Entry
            .ActiveDirectoryDomain = source.ActiveDirectoryDomain
        End With

        Return dest

    End Function

    ''' <summary>
    ''' V322 Entry名のないParameter.CServerSetting から V67版 Parameter.CAuthenticationServerInfo への変換処理
    ''' </summary>
    ''' <param name="source">データタイプ Parameter.CServerSetting</param>
    ''' <returns>V67 Parameter.CAuthenticationServerInfo</returns>
    Public Shared Function ConvertList(ByVal source As DataObjectV322.Device.UserAuth.Parameter.CServerSetting) As DataObjectV67.Device.UserAuth.Parameter.CAuthenticationServerInfo
        '------------------------------------------------------------------------------------------
        '機能:V322 Entry名のないParameter.CServerSetting から V67版 Parameter.CAuthenticationServerInfo への変換処理
        '
        '引数:    source
        '
        '戻り値:  V67 Parameter.CAuthenticationServerInfo
        '
        '説明:
        '------------------------------------------------------------------------------------------
        '------------------------------------------------------------------------------------------

        Dim dest As New DataObjectV67.Device.UserAuth.Parameter.CAuthenticationServerInfo

        ' Builds the first server entry from the server setting. Active Directory and NTLM both
        ' take Index 1 and IsEntryInfo True and fill the matching info object, which must already
        ' exist on the new entry. NDS sets only IsEntryInfo False, and any other ServerType
        ' returns the object with its constructor values.
        With dest
            Select Case source.ServerType
                Case "ActiveDirectory"
                    ' ADの場合
                    .Index = "1"
                    .IsEntryInfo = True
                    .ServerName = source.ActiveDirectoryDomain
                    .ServerType = "ActiveDirectory"
                    .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
                    ' VB passes the .EditFlag property to a ByRef parameter by copying it in and
                    ' writing the result back after the call.
                    SetEditFlag(.EditFlag)
                Case "Nds"
                    .IsEntryInfo = False
                    SetEditFlag(.EditFlag)
                Case "Ntlm"
                    ' NTLMの場合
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
    ''' データタイプ Parameter.CActiveDirectoryDomainInfo からバージョン V67 Entry名を含む版 Parameter.CAuthenticationServerInfo への変換処理
    ''' </summary>
    ''' <param name="source">データタイプ Parameter.CActiveDirectoryDomainInfo</param>
    ''' <returns>バージョン V67 Entry名を含む版 Parameter.CAuthenticationServerInfo</returns>
    Public Shared Function ConvertList(ByVal source As DataObjectV322.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectV67.Device.UserAuth.Parameter.CAuthenticationServerInfo
        '------------------------------------------------------------------------------------------
        '機能:データタイプ Parameter.CActiveDirectoryDomainInfo からバージョン V67 Entry名を含む版 Parameter.CAuthenticationServerInfo への変換処理
        '
        '引数:    source		データタイプ Parameter.CActiveDirectoryDomainInfo
        '
        '戻り値:	V67 Entry名を含む版 Parameter.CAuthenticationServerInfo
        '
        '説明:
        '------------------------------------------------------------------------------------------
        '------------------------------------------------------------------------------------------

        Dim dest As New DataObjectV67.Device.UserAuth.Parameter.CAuthenticationServerInfo

        ' Builds one domain entry: Index comes from the V322 entry, and IsEntryInfo is the Entry
        ' string run through ChengeBoolean, so an empty Entry gives False and text such as True or
        ' 1 gives True.
        With dest
            .Index = source.Index
            .IsEntryInfo = Common.CCommon.ChengeBoolean(source.Entry)
            .ServerType = "ActiveDirectory"
            .ServerName = source.ActiveDirectoryDomain
            .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
            SetEditFlag(.EditFlag)
        End With

        Return dest

    End Function

    ''' <summary>
    ''' EditFlag を変換する
    ''' 4での新しい仕様 DBビジーのエラーに対する対応
    ''' </summary>
    ''' <param name="enmEditFlag">変換する設定値</param>
    Private Shared Sub SetEditFlag(ByRef enmEditFlag As DataObjectV67.Device.Common.CEnumDefine.EEditFlag)
        ' Registered is the only case handled; for any other value the flag passed in is not
        ' reassigned.
        Select Case enmEditFlag
            Case DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Registered
                enmEditFlag = DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Registered
        End Select
    End Sub

End Class
End Namespace
