' Converts the V322 authentication settings and authentication-server lists into V521 form.
' ConvertItem walks the common, auth, track and public-user sections, turning string switches into
' Booleans through ChengeBoolean and deriving the newer three-state "2" function limits. It builds
' a fixed 20-slot authentication server list with the ConvertList overloads. The overload taking a
' server setting supplies slot 1, the one taking an AD domain entry supplies extra slots, and
' empty numbered slots fill the rest. SetEditFlag marks each built server entry as Appended when
' its flag reads Registered.
Imports DataContractsV322 = DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth
Imports DataContracts = DRADEVIO.bt.psa.v4.DataObjectV521.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataConvertV521.UnityToUnity.V322toV521.Common.CCommon


Namespace V322toV521.UserAuth

    '*********************************************************************************************
    ' クラス名
    '
    ' 機能：認証情報変換クラス
    ' 変更：2012/03/15 性能明細No.12対応
    '*********************************************************************************************
    Public Class CAuthSetting

        ''' <summary>
        ''' 認証設定情報を現バージョンに変換する
        ''' </summary>
        ''' <param name="source">前バージョンの認証設定情報</param>
        ''' <param name="dest">現バージョンの認証設定情報</param>
        ''' <returns>現バージョンの認証設定情報クラス</returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function ConvertItem(ByVal source As DataContractsV322.CAuthSetting, ByRef dest As DataContracts.CAuthSetting) As DataContracts.CAuthSetting
            ' i is reused by several loops. iCount holds the first list slot not yet filled, which
            ' decides where the empty placeholder slots begin.
            Dim i As Integer = 0
            Dim iCount As Integer
            ' dest is ByRef, so a new object created here is also returned through the caller's
            ' variable. The code then writes into dest's nested members (CommonMode, AuthMode,
            ' etc.) without creating them, so it relies on them already existing.
            If (dest Is Nothing) Then
                dest = New DataContracts.CAuthSetting
            End If
            With dest
                ' Every read from source assumes each nested source section is non-null; a missing
                ' section throws.
                .EditFlag = GetEditFlag(source.EditFlag)
                With .CommonMode
                    .LimitAction = source.CommonMode.LimitAction
                    ' Old string switches become Booleans: an empty or Nothing string gives False,
                    ' and non-Boolean, non-numeric text throws.
                    .IsNoAuthPrintOn = ChengeBoolean(source.CommonMode.NoAuthPrintOn)
                    .IsNoAuthPullScanOn = ChengeBoolean(source.CommonMode.NoAuthPullScanOn)
                End With
                Dim strAuthType As String
                With .AuthMode
                    ' The auth type is kept in a local variable so the server-list Select further
                    ' down can test it from inside the nested With blocks.
                    strAuthType = source.AuthMode.AuthType
                    .AuthType = source.AuthMode.AuthType()
                    .IsListOn = ChengeBoolean(source.AuthMode.ListOn)
                    .AssignedAuthUser = source.AuthMode.AssignedAuthUser()
                    .IsPublicUser = ChengeBoolean(source.AuthMode.PublicUser)
                    .IsBoxAdmin = ChengeBoolean(source.AuthMode.BoxAdmin)
                    With .ServerSetting
                        With .FunctionLimit
                            .IsEnablePrint = ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrint)
                            .IsEnableScan = ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableScan)
                            .IsEnableFaxSend = ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend)
                            .IsEnableCopy = ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableCopy)
                            .IsEnablePrintSend = ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend)
                            .IsEnableBox = ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableBox)
                            ' These two limits are already Booleans in V322 and are copied as they
                            ' are.
                            .IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb
                            .IsEnableAddressManualInput = source.AuthMode.ServerSetting.FunctionLimit.IsEnableAddressManualInput
                            '-----------------
                            '2013/11/18 複合対応
                            If (source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy) Then
                                .EnableCopy2 = "All"
                            Else
                                .EnableCopy2 = "Off"
                            End If

                            If (source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan) Then
                                .EnableScan2 = "All"
                            Else
                                .EnableScan2 = "Off"
                            End If

                            If (source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend) Then
                                .EnablePrintSend2 = "All"
                            Else
                                .EnablePrintSend2 = "Off"
                            End If

                            If (source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend) Then
                                .EnableFaxSend2 = "All"
                            Else
                                .EnableFaxSend2 = "Off"
                            End If

                            If (source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint) Then
                                .EnablePrint2 = "All"
                            Else
                                .EnablePrint2 = "Off"
                            End If
                            '-----------------
                        End With
                        .ServerType = source.AuthMode.ServerSetting.ServerType
                        .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
                        .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
                        .NdsTree = source.AuthMode.ServerSetting.NdsTree
                        .NdsContext = source.AuthMode.ServerSetting.NdsContext
                        .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword
                        .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
                        ' The domain list is replaced with a new one, so any entries dest already
                        ' held are dropped. The source list must not be Nothing, because its Count
                        ' is read.
                        .ActiveDirectoryDomainInfoList = New DataObjectV521.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList
                        For i = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                            ' Every source AD domain entry is copied, with no cap, through the
                            ' overload that returns a CActiveDirectoryDomainInfo.
                            .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(i), Nothing))
                        Next
                        ' Slot 1 is the first free one by default, so when no server entry is
                        ' added the placeholder loop creates slots 1 to 20.
                        iCount = 1
                        'ServerModeどちらでも値を持たせるあるため、
                        .AuthenticationServerInfoList = New DataObjectV521.Device.UserAuth.Parameter.CAuthenticationServerInfoList
                        ' Server entries are added only when the auth type is "Server" and the
                        ' server type is one of the three handled ones; any other combination
                        ' leaves only placeholders.
                        Select Case strAuthType
                            Case "Server"
                                Select Case source.AuthMode.ServerSetting.ServerType
                                    ' For Active Directory, slot 1 comes from the server setting
                                    ' itself and the domain list follows. At most 19 domain
                                    ' entries (i from 0 to 18) are taken, giving 20 in total.
                                    ' Example: with 3 domain entries iCount goes 2→5 and slots 5
                                    ' to 20 are placeholders, so 1 + 3 + 16 = 20; with 25 entries
                                    ' only 19 are added and iCount ends at 21.
                                    Case "ActiveDirectory"
                                        'デフォルトサーバー
                                        .DefaultServer = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
                                        'ADサーバーリスト一件目を取得
                                        .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                        iCount = 2
                                        'ADサーバーリスト二件目から取得
                                        For i = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                                            If i < 19 Then
                                                ' These entries keep the Index text from the source,
                                                ' while placeholders are numbered from iCount.
                                                .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(i)))
                                                iCount += 1
                                            End If
                                        Next

                                    ' NDS and NTLM each have one server, so slot 1 is filled,
                                    ' DefaultServer points to it, and slots 2 to 20 become
                                    ' placeholders.
                                    Case "Nds"
                                        .DefaultServer = "1"
                                        .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                        iCount = 2
                                    Case "Ntlm"
                                        .DefaultServer = "1"
                                        .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                        iCount = 2
                                End Select
                        End Select
                        ' Placeholders carry only their Index, so they fill out the list to 20
                        ' entries without holding server data.
                        If iCount <= 20 Then
                            For i = iCount To 20
                                Dim objAuthenticationServerInfo As New DataObjectV521.Device.UserAuth.Parameter.CAuthenticationServerInfo
                                ' The slot number is stored as text, for example i = 7 gives "7".
                                objAuthenticationServerInfo.Index = i.ToString()
                                .AuthenticationServerInfoList.Add(objAuthenticationServerInfo)
                            Next
                        End If
                    End With
                End With
                    ' Track mode carries only its type, copied directly.
                    With .TrackMode
                        .TrackType = source.TrackMode.TrackType
                    End With
                With .PublicUserSetting
                    .AuthNo = source.PublicUserSetting.AuthNo
                    .UserType = source.PublicUserSetting.UserType
                    .Address = source.PublicUserSetting.Address
                    .UserName = source.PublicUserSetting.UserName
                    ' Password fields are copied as they are, with no conversion.
                    .OverWritePassword = source.PublicUserSetting.OverWritePassword
                    .Password = source.PublicUserSetting.Password
                    .TargetTrackType = source.PublicUserSetting.TargetTrackType
                    .TrackID = source.PublicUserSetting.TrackID
                    .TrackName = source.PublicUserSetting.TrackName
                    With .TotalPrint
                        .Limit = source.PublicUserSetting.TotalPrint.Limit
                        ' Limit values are copied as they are; only the on/off switches go through
                        ' ChengeBoolean.
                        .IsLimitOn = ChengeBoolean(source.PublicUserSetting.TotalPrint.LimitOn)
                    End With
                    With .BwPrint
                        .IsLimitOn = ChengeBoolean(source.PublicUserSetting.BwPrint.LimitOn)
                        .IsPrint = ChengeBoolean(source.PublicUserSetting.BwPrint.Print)
                        .Limit = source.PublicUserSetting.BwPrint.Limit
                    End With
                    With .ColorPrint
                        .IsLimitOn = ChengeBoolean(source.PublicUserSetting.ColorPrint.LimitOn)
                        .IsPrint = ChengeBoolean(source.PublicUserSetting.ColorPrint.Print)
                        .Limit = source.PublicUserSetting.ColorPrint.Limit
                    End With
                    With .ColorSend
                        .IsSend = ChengeBoolean(source.PublicUserSetting.ColorSend.Send)
                    End With
                    With .FunctionLimit
                        .IsEnablePrint = ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrint)
                        .IsEnableScan = ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableScan)
                        .IsEnablePrintSend = ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrintSend)
                        .IsEnableCopy = ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableCopy)
                        .IsEnableFaxSend = ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableFaxSend)
                        .IsEnableBox = ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableBox)
                        .IsEnableAddressManualInput = source.PublicUserSetting.FunctionLimit.IsEnableAddressManualInput
                        .IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb

                        '-----------------
                        '2013/11/18 複合対応
                        If (source.PublicUserSetting.FunctionLimit.IsEnablePrint) Then
                            If (source.PublicUserSetting.ColorPrint.IsPrint) Then
                                .EnablePrint2 = "All"
                            ElseIf (source.PublicUserSetting.BwPrint.IsPrint) Then
                                .EnablePrint2 = "BlackOnly"
                            End If
                        Else
                            .EnablePrint2 = "Off"
                        End If

                        ' Print-send follows the same color, then black-and-white, then off order
                        ' as printing, and likewise keeps dest's value when neither print flag is
                        ' set.
                        If (source.PublicUserSetting.FunctionLimit.IsEnablePrintSend) Then
                            If (source.PublicUserSetting.ColorPrint.IsPrint) Then
                                .EnablePrintSend2 = "All"
                            ElseIf (source.PublicUserSetting.BwPrint.IsPrint) Then
                                .EnablePrintSend2 = "BlackOnly"
                            End If
                        Else
                            .EnablePrintSend2 = "Off"
                        End If

                        ' Scan depends on ColorSend alone, so an enabled scan is always "All" or
                        ' "BlackOnly", never left unassigned.
                        If (source.PublicUserSetting.FunctionLimit.IsEnableScan) Then
                            If (source.PublicUserSetting.ColorSend.IsSend) Then
                                .EnableScan2 = "All"
                            Else
                                .EnableScan2 = "BlackOnly"
                            End If
                        Else
                            .EnableScan2 = "Off"
                        End If

                        ' Copy uses the print color flags, so it mirrors the print rule, including
                        ' keeping dest's value when neither flag is set.
                        If (source.PublicUserSetting.FunctionLimit.IsEnableCopy) Then
                            If (source.PublicUserSetting.ColorPrint.IsPrint) Then
                                .EnableCopy2 = "All"
                            ElseIf (source.PublicUserSetting.BwPrint.IsPrint) Then
                                .EnableCopy2 = "BlackOnly"
                            End If
                        Else
                            .EnableCopy2 = "Off"
                        End If

                        ' Fax send uses ColorSend, as scan does.
                        If (source.PublicUserSetting.FunctionLimit.IsEnableFaxSend) Then
                            If (source.PublicUserSetting.ColorSend.IsSend) Then
                                .EnableFaxSend2 = "All"
                            Else
                                .EnableFaxSend2 = "BlackOnly"
                            End If
                        Else
                            .EnableFaxSend2 = "Off"
                        End If
                        '-----------------
                    End With
                End With
            End With
            Return dest
        End Function


        ''' <summary>
        ''' メンバーを変換する
        ''' </summary>
        ''' <param name="source">前バージョンのADドメイン情報クラス</param>
        ''' <param name="dest">現バージョンのADドメイン情報クラス</param>
        ''' <returns>現バージョンのADドメイン情報クラス</returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function ConvertList(ByVal source As DataContractsV322.Parameter.CActiveDirectoryDomainInfo, _
                                              ByRef dest As DataContracts.Parameter.CActiveDirectoryDomainInfo) _
                                              As DataContracts.Parameter.CActiveDirectoryDomainInfo

            ' The same ByRef pattern as ConvertItem applies: a Nothing dest is replaced with a new
            ' object that the caller also receives. Entry stays a string here, unlike the
            ' server-list overload.
            If dest Is Nothing Then
                dest = New DataContracts.Parameter.CActiveDirectoryDomainInfo()
            End If
            With dest
                .Index = source.Index
                .Entry = source.Entry
                .ActiveDirectoryDomain = source.ActiveDirectoryDomain
            End With
            Return dest
        End Function

        ''' <summary>
        ''' デバイス情報リストアイテムを保存形式に変換する
        ''' </summary>
        ''' <param name="source">デバイス情報</param>
        ''' <returns>認証サーバー情報</returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function ConvertList(ByVal source As DataContractsV322.Parameter.CServerSetting) As DataContracts.Parameter.CAuthenticationServerInfo
            ' Builds list slot 1 from the server setting, choosing the fields by server type. It
            ' writes into the entry's nested NdsInfo, NtlmInfo and ActiveDirectoryInfo without
            ' creating them. A server type outside the three cases returns an entry with none of
            ' these fields set.
            Dim objAuthenticationServerInfo As New DataContracts.Parameter.CAuthenticationServerInfo
            With objAuthenticationServerInfo
                Select Case source.ServerType
                    Case "ActiveDirectory"
                        .Index = "1"
                        .IsEntryInfo = True
                        .ServerName = source.ActiveDirectoryDomain
                        .ServerType = "ActiveDirectory"
                        .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
                        ' SetEditFlag turns a Registered flag on the new entry into Appended, so
                        ' the converted server shows as newly added.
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

            Return objAuthenticationServerInfo

        End Function
        ''' <summary>
        ''' ADサーバーリストアイテムを保存形式に変換する
        ''' </summary>
        ''' <param name="source">デバイス情報</param>
        ''' <returns>認証サーバー情報</returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function ConvertList(ByVal source As DataContractsV322.Parameter.CActiveDirectoryDomainInfo) As DataContracts.Parameter.CAuthenticationServerInfo

            ' Converts one V322 AD domain entry into a server-list slot, always as
            ' "ActiveDirectory". The source Index is kept and the string Entry becomes the
            ' IsEntryInfo Boolean.
            Dim objAuthenticationServerInfo As New DataContracts.Parameter.CAuthenticationServerInfo
            With objAuthenticationServerInfo
                .Index = source.Index
                .IsEntryInfo = ChengeBoolean(source.Entry)
                .ServerType = "ActiveDirectory"
                .ServerName = source.ActiveDirectoryDomain
                .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
                SetEditFlag(.EditFlag)
            End With

            Return objAuthenticationServerInfo

        End Function
        ''' <summary>
        ''' 未変形データを変更データにセット
        ''' </summary>
        ''' <param name="enmEditFlag">編集フラグ</param>
        ''' <remarks></remarks>
        Private Shared Sub SetEditFlag(ByRef enmEditFlag As DataObjectV521.Device.Common.CEnumDefine.EEditFlag)

            ' Only Registered is changed, to Appended; any other flag value is left as it is.
            Select Case (enmEditFlag)
                Case (DataObjectV521.Device.Common.CEnumDefine.EEditFlag.Registered)
                    enmEditFlag = DataObjectV521.Device.Common.CEnumDefine.EEditFlag.Appended
            End Select

        End Sub

    End Class

End Namespace
