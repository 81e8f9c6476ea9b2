' Converts a V40 user-authentication setting into the V53 shape. ConvertItem walks the source
' section by section: common mode, auth mode with its server settings, track mode and public user.
' Flag values become Booleans through the common helpers, and the newer All/BlackOnly/Off
' permission strings are derived from the source's Boolean and colour fields. ConvertItem always
' ends up with a 20-entry authentication-server list. For server authentication that list starts
' with a main entry and Active Directory domain entries built by the ConvertList overloads, and
' blank numbered entries fill the rest. SetEditFlag, run on the server entries those overloads
' fill in, turns a DELETED edit flag into Modified.
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine

Namespace V40toV53.UserAuth
Public Class CAuthSetting

    ''' <summary>
    ''' Fills dest, created when it is Nothing, from source and returns it. Every nested section of
    ''' source is read without Nothing checks, so source and all its sub-objects must be present.
    ''' The nested dest sections are written through without being created here; only the two lists
    ''' are replaced.
    ''' </summary>
    Public Overloads Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.CAuthSetting, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CAuthSetting) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CAuthSetting

        'メモ　V2.0スキーマにのっとりCAuthSettingを作成（010-0363-023参照）

        If dest Is Nothing Then dest = New psa.v4.DataObjectV53.Device.UserAuth.CAuthSetting

        With dest
            .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

            ' Nested With blocks resolve a leading dot against the innermost block, so here
            ' .LimitAction means dest.CommonMode.LimitAction, while source is always spelled out
            ' in full.
            With .CommonMode 'メンバー名をわかりそうなものにする
                .LimitAction = source.CommonMode.LimitAction
                .IsNoAuthPrintOn = Common.CCommon.ChengeBoolean(source.CommonMode.NoAuthPrintOn)
                .IsNoAuthPullScanOn = Common.CCommon.ChengeBoolean(source.CommonMode.NoAuthPullScanOn) 'デフォルトfalse
            End With

            ' Only the exact value Server later adds the main and domain server entries; any other
            ' auth type leaves the authentication-server list holding blank padding entries only.
            Dim cauthtypeID As String = source.AuthMode.AuthType 'Server or Local or SimpleLimit
            With .AuthMode
                .AuthType = source.AuthMode.AuthType
                .IsListOn = Common.CCommon.ChengeBoolean(source.AuthMode.ListOn)
                .AssignedAuthUser = source.AuthMode.AssignedAuthUser
                .IsPublicUser = Common.CCommon.ChengeBoolean(source.AuthMode.PublicUser)
                .IsBoxAdmin = Common.CCommon.ChengeBoolean(source.AuthMode.BoxAdmin)

                With .ServerSetting
                    With .FunctionLimit 'メンバー名をわかりそうなものにする
                        ' The V40 Enable* values go through ChengeBoolean to fill the V53 Is*
                        ' members, while ScanToUsb and AddressManualInput already carry Is names
                        ' on the source and are copied directly.
                        .IsEnablePrint = psa.v4.DataConvertV72.UnityToUnity.V40toV53.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrint)
                        .IsEnableScan = psa.v4.DataConvertV72.UnityToUnity.V40toV53.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableScan)
                        .IsEnableFaxSend = psa.v4.DataConvertV72.UnityToUnity.V40toV53.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend)
                        .IsEnableCopy = psa.v4.DataConvertV72.UnityToUnity.V40toV53.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableCopy)
                        .IsEnablePrintSend = psa.v4.DataConvertV72.UnityToUnity.V40toV53.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend)
                        .IsEnableBox = psa.v4.DataConvertV72.UnityToUnity.V40toV53.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableBox)
                        .IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb
                        .IsEnableAddressManualInput = source.AuthMode.ServerSetting.FunctionLimit.IsEnableAddressManualInput
                        
                        'CAuthSettingにServerしかなかったときに対応
                        If source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = True Then
                            ' The *2 strings for the server limit come from the source's IsEnable*
                            ' fields, not the Enable* values used above, and take only All or Off;
                            ' for example, IsEnableScan False gives EnableScan2 Off.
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
                    ' Server identity fields are copied unchanged and stay in ServerSetting
                    ' alongside the per-server entries built below.
                    .ServerType = source.AuthMode.ServerSetting.ServerType
                    .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
                    .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
                    .NdsTree = source.AuthMode.ServerSetting.NdsTree
                    .NdsContext = source.AuthMode.ServerSetting.NdsContext
                    .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword
                    .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain

                    ' A fresh list replaces whatever dest held, and each source domain is
                    ' converted through the two-argument ConvertList with Nothing, so each gets a
                    ' new object; unlike the server list below, this copy has no size cap.
                    .ActiveDirectoryDomainInfoList = New psa.v4.DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList
                    For i As Integer = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                        .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(i), Nothing))
                    Next

                    ' Next index the padding loop will use; it only advances when entries are
                    ' added for server authentication.
                    Dim iAuthenticationServerInfoLastIndex As Integer = 1 'Indexは1から始まる
                    .AuthenticationServerInfoList = New psa.v4.DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfoList
                    'サーバー設定の場合のみ下の情報を覚えておく
                    If cauthtypeID = "Server" Then
                        ' The main entry from the one-argument ConvertList always carries Index 1,
                        ' so each branch that adds it moves the next padding index to 2.
                        Select Case source.AuthMode.ServerSetting.ServerType
                            Case "ActiveDirectory"
                                ' Active Directory takes its default server from
                                ' DefaultActiveDirectoryDomain, whereas Nds and Ntlm point at 1,
                                ' the index of their single main entry.
                                .DefaultServer = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
                                .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                'リストの追加分
                                iAuthenticationServerInfoLastIndex = 2
                                ' At most 19 domain entries are added (i from 0 to 18), so
                                ' together with the main entry the list holds 20. The counter
                                ' advances once per added entry, so 5 domains leave it at 7.
                                ' Domain entries take their Index from the source, not from this
                                ' counter.
                                For i As Integer = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                                    If i < 19 Then '20個目まで追加
                                        .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(i)))
                                        iAuthenticationServerInfoLastIndex += 1
                                    End If
                                Next

                            Case "Nds"
                                .DefaultServer = "1"
                                .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                iAuthenticationServerInfoLastIndex = 2
                            Case "Ntlm"
                                .DefaultServer = "1"
                                .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                iAuthenticationServerInfoLastIndex = 2
                        End Select
                    End If

                    ' Pads with blank entries numbered from the counter up to 20, so the list
                    ' always ends with 20 entries. Five AD domains give 6 real entries plus 7 to
                    ' 20; Nds or Ntlm give 1 plus 2 to 20; a non-server type gives 1 to 20. With
                    ' 19 or more domains the counter is 21 and nothing is added.
                    If iAuthenticationServerInfoLastIndex <= 20 Then
                        For i As Integer = iAuthenticationServerInfoLastIndex To 20
                            Dim authenticationserver As New DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo
                            authenticationserver.Index = i.ToString
                            .AuthenticationServerInfoList.Add(authenticationserver)
                        Next
                    End If




                End With

            End With

            With .TrackMode
                .TrackType = source.TrackMode.TrackType
            End With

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
                With .FunctionLimit 'メンバー名をわかりそうなものにする 『V40』ENABLE_ ⇒ 『V3.0』IS_ENABLE_
                    .IsEnablePrint = psa.v4.DataConvertV72.UnityToUnity.V40toV53.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrint)
                    .IsEnableScan = psa.v4.DataConvertV72.UnityToUnity.V40toV53.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableScan)
                    .IsEnablePrintSend = psa.v4.DataConvertV72.UnityToUnity.V40toV53.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrintSend)
                    .IsEnableCopy = psa.v4.DataConvertV72.UnityToUnity.V40toV53.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableCopy)
                    .IsEnableFaxSend = psa.v4.DataConvertV72.UnityToUnity.V40toV53.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableFaxSend)
                    .IsEnableBox = psa.v4.DataConvertV72.UnityToUnity.V40toV53.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableBox)
                    .IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb
                    .IsEnableAddressManualInput = source.PublicUserSetting.FunctionLimit.IsEnableAddressManualInput

                    'コピー、プリント、ファックスのIs欄とColor欄を使ってEnable～欄を作成
                    If source.PublicUserSetting.FunctionLimit.IsEnablePrint = True Then
                        ' IsEnablePrint False gives Off. Otherwise, colour print allowed gives
                        ' All, and black-and-white only gives BlackOnly. If neither IsPrint is
                        ' True, EnablePrint2 is not assigned and keeps dest's prior value.
                        If source.PublicUserSetting.ColorPrint.IsPrint = True Then
                            .EnablePrint2 = "All"
                        ElseIf source.PublicUserSetting.BwPrint.IsPrint = True Then
                            .EnablePrint2 = "BlackOnly"
                        End If
                    Else
                        .EnablePrint2 = "Off"
                    End If

                    ' PrintSend uses the same print colour fields, so IsEnablePrintSend True with
                    ' ColorPrint.IsPrint False and BwPrint.IsPrint True gives BlackOnly.
                    If source.PublicUserSetting.FunctionLimit.IsEnablePrintSend = True Then
                        If source.PublicUserSetting.ColorPrint.IsPrint = True Then
                            .EnablePrintSend2 = "All"
                        ElseIf source.PublicUserSetting.BwPrint.IsPrint = True Then
                            .EnablePrintSend2 = "BlackOnly"
                        End If
                    Else
                        .EnablePrintSend2 = "Off"
                    End If


                    ' Scan and fax use ColorSend.IsSend with a plain Else, so once the function is
                    ' enabled the result is always All or BlackOnly and is never left unassigned.
                    If source.PublicUserSetting.FunctionLimit.IsEnableScan = True Then
                        If source.PublicUserSetting.ColorSend.IsSend = True Then
                            .EnableScan2 = "All"
                        Else
                            .EnableScan2 = "BlackOnly"
                        End If
                    Else
                        .EnableScan2 = "Off"
                    End If

                    ' Same three-way rule as EnablePrint2, including leaving EnableCopy2 untouched
                    ' when neither print colour is allowed.
                    If source.PublicUserSetting.FunctionLimit.IsEnableCopy = True Then
                        If source.PublicUserSetting.ColorPrint.IsPrint = True Then
                            .EnableCopy2 = "All"
                        ElseIf source.PublicUserSetting.BwPrint.IsPrint = True Then
                            .EnableCopy2 = "BlackOnly"

                        End If
                    Else
                        .EnableCopy2 = "Off"
                    End If

                    ' Same rule as EnableScan2: enabled fax gives All when colour sending is
                    ' allowed, otherwise BlackOnly.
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

                ' Limits are copied unchanged; only the on/off and allow flags go through
                ' ChengeBoolean. The *2 strings above read the source's own Is* members, not these
                ' converted values.
                With .TotalPrint
                    .Limit = source.PublicUserSetting.TotalPrint.Limit
                    .IsLimitOn = psa.v4.DataConvertV72.UnityToUnity.V40toV53.Common.CCommon.ChengeBoolean(source.PublicUserSetting.TotalPrint.LimitOn)
                End With

                With .BwPrint
                    .IsLimitOn = psa.v4.DataConvertV72.UnityToUnity.V40toV53.Common.CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.LimitOn)
                    .IsPrint = psa.v4.DataConvertV72.UnityToUnity.V40toV53.Common.CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.Print)
                    .Limit = source.PublicUserSetting.BwPrint.Limit
                End With

                With .ColorPrint
                    .IsLimitOn = psa.v4.DataConvertV72.UnityToUnity.V40toV53.Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.LimitOn)
                    .IsPrint = psa.v4.DataConvertV72.UnityToUnity.V40toV53.Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.Print)
                    .Limit = source.PublicUserSetting.ColorPrint.Limit
                End With

                With .ColorSend
                    .IsSend = psa.v4.DataConvertV72.UnityToUnity.V40toV53.Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorSend.Send)
                End With

            End With

        End With

        Return dest

    End Function

    ''' <summary>
    ''' Two-argument overload used for the domain info list: copies Index, Entry and domain into
    ''' dest, creating it when Nothing, and keeps Entry in its source form.
    ''' </summary>
    Public Overloads Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

        If dest Is Nothing Then dest = New psa.v4.DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

        With dest
            .Index = source.Index
            .Entry = source.Entry
            .ActiveDirectoryDomain = source.ActiveDirectoryDomain
        End With

        Return dest

    End Function

    'Active Directory設定＞基本設定が空の場合に対応
    Public Overloads Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.Parameter.CServerSetting) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo
        ' Builds the main server entry, always Index 1, for whichever server type is set, naming
        ' it after the domain, tree or NTLM domain and filling only the matching sub-info. An
        ' unmatched ServerType returns a new entry with nothing set and no SetEditFlag call.
        Dim dest As New DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo

        With dest 'メンバー名をわかりそうなものにする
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
    'Active Directory設定＞基本設定が空の場合に対応
    Public Overloads Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo
        ' Turns one V40 Active Directory domain into a server-list entry; ServerName and the
        ' Active Directory sub-info both hold the domain name.
        Dim dest As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo

        ' Entry goes through ChengeBoolean, so an empty value reads as False.
        dest = New psa.v4.DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo With {.Index = source.Index,
                                                                                                 .IsEntryInfo = Common.CCommon.ChengeBoolean(source.Entry),
                                                                                                 .ServerType = "ActiveDirectory",
                                                                                                 .ServerName = source.ActiveDirectoryDomain}
        dest.ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain

        ' The new entry's flag is passed ByRef; VB writes the result back even when EditFlag is a
        ' property, so a DELETED initial value becomes Modified.
        SetEditFlag(dest.EditFlag)

        Return dest

    End Function

    ''' <summary>
    ''' Convert編集フラグの再設定
    ''' </summary>
    ''' <param name="enmEditFlag"></param>
    ''' <remarks></remarks>
    Private Shared Sub SetEditFlag(ByRef enmEditFlag As DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag)
        ' Only DELETED changes, to Modified; every other value stays as it was, so calling this
        ' twice has the same effect as calling it once.
        Select Case enmEditFlag
            Case DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.DELETED
                enmEditFlag = DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Modified
        End Select
    End Sub

End Class
End Namespace
