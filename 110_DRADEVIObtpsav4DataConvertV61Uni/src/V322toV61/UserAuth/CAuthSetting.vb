' Converts the V322 user-authentication settings into the V61 model. ConvertItem walks the common
' mode, auth mode, server settings, track mode and public-user settings, and CCommon.ChengeBoolean
' turns the V322 Boolean text into Booleans. The new V61 permission strings are derived from the
' source's Boolean flags. For server authentication it builds a twenty-entry server list: slot 1
' comes from the ConvertList overload taking the whole server setting, Active Directory domains
' follow from the one-argument domain overload, and blank numbered entries pad the rest.
Imports DRADEVIO.bt.psa.v4.DataConvertV61.UnityToUnity.V322toV61.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV61.Device.UserAuth.Parameter

Namespace V322toV61.UserAuth
Public Class CAuthSetting


    ''' <summary>
    ''' 認証設定変換
    ''' </summary>
    ''' <param name="source"></param>
    ''' <param name="dest"></param>
    ''' <returns></returns>
    Public Shared Function ConvertItem _
                            ( _
                                ByVal source As DataObjectV322.Device.UserAuth.CAuthSetting, _
                                ByRef dest As DataObjectV61.Device.UserAuth.CAuthSetting _
                            ) As DataObjectV61.Device.UserAuth.CAuthSetting

        ' intCnt is reused as the loop index for the domain list, the server list and the padding
        ' loop.
        Dim intCnt As Integer = 0
        ' intDebCnt is the number of the next authentication server slot to fill. Every slot from
        ' it up to 20 is padded with a blank entry at the end.
        Dim intDebCnt As Integer

        ' A Nothing dest gets a new V61 object. The nested objects such as CommonMode, AuthMode,
        ' ServerSetting and PublicUserSetting are written into but never created here. Every
        ' source section read below must be non-Nothing.
        If dest Is Nothing Then dest = New DataObjectV61.Device.UserAuth.CAuthSetting

        '認証設定の変換
        With dest
            ' The edit flag goes through the shared name-by-name enum mapping rather than a
            ' numeric cast.
            .EditFlag = CCommon.GetEditFlag(source.EditFlag)

            With .CommonMode
                .LimitAction = source.CommonMode.LimitAction
                ' V322 stores these switches as text, so empty or Nothing text becomes False.
                .IsNoAuthPrintOn = CCommon.ChengeBoolean(source.CommonMode.NoAuthPrintOn)
                .IsNoAuthPullScanOn = CCommon.ChengeBoolean(source.CommonMode.NoAuthPullScanOn)
            End With

            With .AuthMode
                Dim strSystemType As String

                ' The auth type is kept in a local so the server-list branch further down can test
                ' it from inside the nested ServerSetting block.
                strSystemType = source.AuthMode.AuthType
                .AuthType = source.AuthMode.AuthType
                .IsListOn = CCommon.ChengeBoolean(source.AuthMode.ListOn)
                .AssignedAuthUser = source.AuthMode.AssignedAuthUser
                .IsPublicUser = CCommon.ChengeBoolean(source.AuthMode.PublicUser)
                .IsBoxAdmin = CCommon.ChengeBoolean(source.AuthMode.BoxAdmin)

                'バージョン別に値変換--ここから
                With .ServerSetting
                    '認証取得項目
                    With .FunctionLimit
                        ' The Is* Booleans here come from the source's text fields. The *2 strings
                        ' below come from the source's separate Boolean IsEnable* fields, so each
                        ' pair is fed by a different source field.
                        .IsEnablePrint = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrint)
                        .IsEnableScan = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableScan)
                        .IsEnableFaxSend = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend)
                        .IsEnableCopy = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableCopy)
                        .IsEnablePrintSend = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend)
                        .IsEnableBox = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableBox)

                        'SCANtoUSB
                        .IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb
                        .IsEnableAddressManualInput = source.AuthMode.ServerSetting.FunctionLimit.IsEnableAddressManualInput

                        'Copy
                        If source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = True Then
                            ' At server level each *2 field only ever becomes "All" or "Off";
                            ' "BlackOnly" is produced only for the public user further down.
                            .EnableCopy2 = "All"
                        Else
                            .EnableCopy2 = "Off"
                        End If

                        'Scan
                        If source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = True Then
                            .EnableScan2 = "All"
                        Else
                            .EnableScan2 = "Off"
                        End If

                        'PrintSend
                        If source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = True Then
                            .EnablePrintSend2 = "All"
                        Else
                            .EnablePrintSend2 = "Off"
                        End If

                        'FaxSend
                        If source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = True Then
                            .EnableFaxSend2 = "All"
                        Else
                            .EnableFaxSend2 = "Off"
                        End If


                        'Print
                        If source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = True Then
                            .EnablePrint2 = "All"
                        Else
                            .EnablePrint2 = "Off"
                        End If


                    End With

                    ' The flat V322 server fields are still copied across, even though they are
                    ' also folded into the server list below.
                    .ServerType = source.AuthMode.ServerSetting.ServerType
                    .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
                    .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
                    .NdsTree = source.AuthMode.ServerSetting.NdsTree
                    .NdsContext = source.AuthMode.ServerSetting.NdsContext

                    .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword

                    .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain

                    ' A new list replaces whatever dest held, so converting into the same dest
                    ' twice does not pile up entries. The source list must not be Nothing, because
                    ' its Count is read.
                    .ActiveDirectoryDomainInfoList = New DataObjectV61.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList

                    'ドメインリスト変換
                    For intCnt = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                        ' Passing Nothing as the ByRef dest selects the two-argument overload,
                        ' which creates and returns a fresh domain entry for each item.
                        .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Item(intCnt), Nothing))
                    Next

                    'サーバー情報設定カウンターに1を設定
                    intDebCnt = 1

                    'サーバー情報を生成後にコレクションに追加
                    .AuthenticationServerInfoList = New DataObjectV61.Device.UserAuth.Parameter.CAuthenticationServerInfoList

                    Dim strServerType As String
                    Dim intMaxCnt As Integer
                    'Serverの場合はサーバー情報を作成
                    If strSystemType = "Server" Then

                        'サーバー情報の種類を設定（文字列）
                        strServerType = source.AuthMode.ServerSetting.ServerType

                        ' For Active Directory, slot 1 holds the common server setting and each
                        ' domain in the list takes one more slot. For example, three domains give
                        ' four entries and leave intDebCnt at 5.
                        If strServerType = "ActiveDirectory" Then
                            '以前のActiveDirectoryの場合

                            '共通情報を生成
                            .DefaultServer = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
                            ' The overload taking the whole server setting builds the slot-1 entry
                            ' with Index "1".
                            .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))

                            '共通情報の登録が終わっているので「2」を設定
                            intDebCnt = 2

                            intMaxCnt = source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                            ' Domains past the nineteenth are skipped. With 19 or more domains,
                            ' intDebCnt ends at 21 and no padding is added, so the list holds
                            ' exactly 20 entries.
                            For intCnt = 0 To intMaxCnt
                                'サーバー情報には19件追加可能なため、19件を超えたらここでストップ
                                If intCnt < 19 Then
                                    ' Each domain entry keeps the source's Index text instead of
                                    ' taking intDebCnt, while the counter still advances by one
                                    ' per entry.
                                    .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Item(intCnt)))
                                    intDebCnt += 1
                                End If

                            Next
                        ElseIf strServerType = "Nds" Then
                            '以前のNDSの場合

                            '共通情報を生成
                            .DefaultServer = "1"
                            ' NDS and NTLM carry a single server, so only slot 1 is filled and
                            ' DefaultServer points at it as "1".
                            .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))

                            '共通情報の登録が終わっているので「2」を設定
                            intDebCnt = 2
                        ElseIf strServerType = "Ntlm" Then

                            '共通情報を生成
                            .DefaultServer = "1"
                            .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))

                            '共通情報の登録が終わっているので「2」を設定
                            intDebCnt = 2
                        End If


                    End If

                    '未設定の部分は初期化情報を設定
                    If intDebCnt <= 20 Then

                        ' Pads with blank entries numbered from intDebCnt to 20, so the list
                        ' always ends with twenty slots. A non-server auth type or an unlisted
                        ' server type leaves intDebCnt at 1, giving twenty blanks indexed "1" to
                        ' "20". NDS or NTLM gives blanks "2" to "20", and three Active Directory
                        ' domains give blanks "5" to "20".
                        For intCnt = intDebCnt To 20

                            ' A new object is created on each pass, so every padded slot is a
                            ' distinct instance with its own Index.
                            Dim cnv As New DataObjectV61.Device.UserAuth.Parameter.CAuthenticationServerInfo

                            cnv.Index = intCnt.ToString
                            .AuthenticationServerInfoList.Add(cnv)

                        Next

                    End If

                End With

            End With

            '認証トラック設定
            With .TrackMode
                ' The track mode carries over only its TrackType.
                .TrackType = source.TrackMode.TrackType
            End With

            'パブリックユーザー設定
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
                    .Limit = source.PublicUserSetting.TotalPrint.Limit
                    ' Limit values are copied unchanged, while the on/off switches are converted
                    ' from text.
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

                With .ColorSend
                    .IsSend = CCommon.ChengeBoolean(source.PublicUserSetting.ColorSend.Send)
                End With

                With .FunctionLimit
                    .IsEnablePrint = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrint)
                    .IsEnableScan = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableScan)
                    .IsEnablePrintSend = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrintSend)
                    .IsEnableCopy = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableCopy)
                    .IsEnableFaxSend = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableFaxSend)
                    .IsEnableBox = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableBox)

                    ' These two flags are already Boolean in V322, so they are copied directly.
                    .IsEnableAddressManualInput = source.PublicUserSetting.FunctionLimit.IsEnableAddressManualInput
                    .IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb

                    ' Print, print-send and copy become "All" when colour printing is allowed,
                    ' "BlackOnly" when only black-and-white printing is, and "Off" when the
                    ' function is disabled. If the function is enabled but neither print flag is
                    ' True, the field is not assigned and keeps the value dest already had.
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

                    ' Scan and fax send depend on ColorSend instead. Enabled with colour sending
                    ' gives "All" and enabled without it gives "BlackOnly", so these two fields
                    ' are always assigned.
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
            End With
        End With

        ' The same instance that was stored in the ByRef dest is returned, so callers may use
        ' either one.
        Return dest

    End Function

    ''' <summary>
    ''' ドメインをもつリストデータを変換(CActiveDirectoryDomainInfo)
    ''' </summary>
    ''' <param name="source"></param>
    ''' <param name="dest"></param>
    ''' <returns></returns>
    Public Shared Function ConvertList _
                           ( _
                               ByVal source As DataObjectV322.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, _
                               ByRef dest As DataObjectV61.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo _
                           ) As DataObjectV61.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

        ' Index and Entry are copied as text here. The one-argument overload below instead turns
        ' Entry into a Boolean.
        If dest Is Nothing Then dest = New DataObjectV61.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

        With dest
            .Index = source.Index
            .Entry = source.Entry
            .ActiveDirectoryDomain = source.ActiveDirectoryDomain
        End With

        Return dest

    End Function

    ''' <summary>
    ''' ドメインをもつリストデータを変換(CServerSetting)
    ''' </summary>
    ''' <param name="source"></param>
    ''' <returns></returns>
    Public Shared Function ConvertList _
              ( _
                  ByVal source As DataObjectV322.Device.UserAuth.Parameter.CServerSetting _
              ) _
              As DataObjectV61.Device.UserAuth.Parameter.CAuthenticationServerInfo

        Dim cnv As New DataObjectV61.Device.UserAuth.Parameter.CAuthenticationServerInfo

        With cnv
            ' Each recognised type sets Index "1", marks the entry as registered, and takes
            ' ServerName from its own field; for example, an NDS setting uses NdsTree as the name
            ' and also copies NdsContext. A ServerType outside the three cases returns an entry
            ' with none of these fields assigned.
            Select Case source.ServerType
                Case "ActiveDirectory"
                    .Index = "1"
                    .IsEntryInfo = True

                    .ServerName = source.ActiveDirectoryDomain
                    .ServerType = "ActiveDirectory"
                    If True Then
                        'ActiveDirectory
                        .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
                        SetEditFlag(.EditFlag)
                    End If
                Case "Nds"
                    .Index = "1"
                    .IsEntryInfo = True

                    .ServerType = "Nds"
                    .ServerName = source.NdsTree
                    If True Then
                        '旧NDS
                        .NdsInfo.NdsTree = source.NdsTree
                        .NdsInfo.NdsContext = source.NdsContext
                        SetEditFlag(.EditFlag)
                    End If
                Case "Ntlm"
                    .Index = "1"
                    .IsEntryInfo = True

                    .ServerType = "Ntlm"
                    .ServerName = source.NtlmDomain
                    If True Then
                        'NTLM
                        .NtlmInfo.NtlmDomain = source.NtlmDomain
                        SetEditFlag(.EditFlag)
                    End If
            End Select
        End With

        Return cnv

    End Function

    '新サーバー情報にActiveDirectory以外のサーバー情報はない
    Public Shared Function ConvertList _
                           ( _
                               ByVal source As DataObjectV322.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo _
                           ) As DataObjectV61.Device.UserAuth.Parameter.CAuthenticationServerInfo

        ' Builds one Active Directory server entry from a domain entry. The Entry text becomes
        ' IsEntryInfo through ChengeBoolean, so empty text gives False.
        Dim cnv As New DataObjectV61.Device.UserAuth.Parameter.CAuthenticationServerInfo

        With cnv
            .Index = source.Index
            .IsEntryInfo = CCommon.ChengeBoolean(source.Entry)
            .ServerType = "ActiveDirectory"
            .ServerName = source.ActiveDirectoryDomain
            .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
            SetEditFlag(.EditFlag)
        End With

        Return cnv

    End Function

    Private Shared Sub SetEditFlag(ByRef enmEditFlag As DataObjectV61.Device.Common.CEnumDefine.EEditFlag)

        Select Case enmEditFlag
            Case DataObjectV61.Device.Common.CEnumDefine.EEditFlag.Modified
                enmEditFlag = DataObjectV61.Device.Common.CEnumDefine.EEditFlag.Modified
        End Select

    End Sub

End Class
End Namespace
