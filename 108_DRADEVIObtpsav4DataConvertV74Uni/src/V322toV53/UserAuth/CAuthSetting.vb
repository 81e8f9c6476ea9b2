' Copies one V322 user-authentication setting into its V53 counterpart, turning string flags into
' Booleans through ChengeBoolean and mapping the edit flag through GetEditFlag. ConvertItem walks
' the source section by section (common mode, auth mode with its server settings, track mode,
' public user) and writes into dest, creating dest when the caller passes Nothing. The ConvertList
' overloads build list entries: one copies an Active Directory domain record, the other two turn a
' server setting or a domain record into a V53 authentication-server entry. ConvertItem also fills
' that server list to exactly twenty entries.
Imports DRADEVIO.bt.psa.v4.DataObjectV322
Imports DRADEVIO.bt.psa.v4.DataObjectV53
Imports DRADEVIO.bt.psa.v4.DataConvertV74.UnityToUnity.V322toV53.Common.CCommon

Namespace V322toV53.UserAuth
Public Class CAuthSetting


    ''' <summary>
    '''  【Auth】 項目のデータ変換処理を行う
    ''' </summary>
    ''' <param name="source">コピー元</param>
    ''' <param name="dest">コピー先</param>
    ''' <returns>陰機先コピー先内包したオブジェクト</returns>
    ''' <remarks>コピー元からデータを陰機先にコピーし，コピー先を返す</remarks>
    Public Shared Function ConvertItem(ByVal source As DataObjectV322.Device.UserAuth.CAuthSetting, _
                                ByRef dest As DataObjectV53.Device.UserAuth.CAuthSetting) As DataObjectV53.Device.UserAuth.CAuthSetting

        ' Loop counter shared by every For loop below.
        Dim cntInd As Integer = 0

        ' dest is ByRef, so an object created here also replaces the caller's Nothing; the same
        ' object is returned.
        If dest Is Nothing Then
            dest = New DataObjectV53.Device.UserAuth.CAuthSetting
        End If

        With dest

            ' source is read without a Nothing check, so a Nothing source throws here.
            .EditFlag = GetEditFlag(source.EditFlag)

            '各モード設定
            With .CommonMode
                .LimitAction = source.CommonMode.LimitAction
                ' Source flags arrive as strings and go through ChengeBoolean, so an empty string
                ' becomes False while an unparsable one throws.
                .IsNoAuthPrintOn = ChengeBoolean(source.CommonMode.NoAuthPrintOn)
                .IsNoAuthPullScanOn = ChengeBoolean(source.CommonMode.NoAuthPullScanOn)
            End With

            ' Keeps the source auth type for the Server test that decides how the
            ' authentication-server list is filled.
            Dim strAuthType As String = Nothing
            With .AuthMode

                strAuthType = source.AuthMode.AuthType
                .AuthType = source.AuthMode.AuthType
                .IsListOn = ChengeBoolean(source.AuthMode.ListOn)
                .AssignedAuthUser = source.AuthMode.AssignedAuthUser
                .IsPublicUser = ChengeBoolean(source.AuthMode.PublicUser)
                .IsBoxAdmin = ChengeBoolean(source.AuthMode.BoxAdmin)

                'サーバー認証設定
                Dim intIndCnt As Integer
                With .ServerSetting

                    'サーバー認証時ファンクション設定
                    With .FunctionLimit
                        ' The string Enable values become the Is flags here, but the later All/Off
                        ' strings are chosen from the source's own Boolean Is properties, not from
                        ' these results.
                        .IsEnablePrint = ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrint)
                        .IsEnableScan = ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableScan)
                        .IsEnableFaxSend = ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend)
                        .IsEnableCopy = ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableCopy)
                        .IsEnablePrintSend = ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend)
                        .IsEnableBox = ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableBox)
                        ' These two are already Booleans in the source and are copied without
                        ' conversion.
                        .IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb
                        .IsEnableAddressManualInput = source.AuthMode.ServerSetting.FunctionLimit.IsEnableAddressManualInput

                        ' Server-mode function strings only take All or Off; unlike the
                        ' public-user block, BlackOnly never occurs here.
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

                    'ActiveDirectoryドメイン情報リスト
                    .ActiveDirectoryDomainInfoList = New DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList
                    ' With an empty source list the loop does not run; each entry goes through the
                    ' two-argument overload with Nothing, so it gets its own new object.
                    For cntInd = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                        .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(cntInd), Nothing))
                    Next

                    '認証サーバー情報リスト

                    intIndCnt = 1
                    .AuthenticationServerInfoList = New DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfoList

                    ' Only the Server auth type puts real entries into the list; any other type,
                    ' or a Server type with an unmatched ServerType, leaves intIndCnt at 1.
                    If strAuthType = "Server" Then
                        Select Case source.AuthMode.ServerSetting.ServerType
                            Case "ActiveDirectory"

                                ' For Active Directory the default server is the default domain
                                ' name, while Nds and Ntlm use "1", the Index of their single
                                ' primary entry.
                                .DefaultServer = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain

                                ' The primary entry comes from the server-setting overload and
                                ' always takes Index 1, so the domain entries start at slot 2.
                                .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                intIndCnt = 2

                                For cntInd = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                                    ' Only the first 19 domains are added (cntInd 0 to 18), so
                                    ' with the primary entry the list holds at most 20; the
                                    ' remaining domains are skipped.
                                    If cntInd < 19 Then
                                        ' These entries keep the Index carried by each source
                                        ' domain record, whereas the padding below numbers its
                                        ' entries from the slot counter.
                                        .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(cntInd)))
                                        intIndCnt = intIndCnt + 1
                                    End If
                                Next

                            Case "Nds"
                                .DefaultServer = "1"
                                .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                intIndCnt = 2

                            Case "Ntlm"
                                .DefaultServer = "1"
                                .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                intIndCnt = 2

                        End Select
                    End If

                    '空データの埋め
                    Dim cntServerList As DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo = Nothing
                    ' Pads the list up to slot 20. Example: Active Directory with 3 domains leaves
                    ' intIndCnt at 5, so blanks 5 to 20 are added (16 entries) for a total of 20.
                    ' With 19 or more domains intIndCnt reaches 21 and nothing is added.
                    If intIndCnt <= 20 Then

                        For cntInd = intIndCnt To 20
                            cntServerList = New DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo()
                            ' Blank entries carry only their slot number as a string Index.
                            cntServerList.Index = cntInd.ToString()
                            .AuthenticationServerInfoList.Add(cntServerList)
                        Next
                    End If

                End With

            End With

            'トラックモード設定
            .TrackMode.TrackType = source.TrackMode.TrackType

            '内部認証情報
            With .PublicUserSetting

                ' Public-user fields, including Password and OverWritePassword, are copied
                ' unchanged; only the string flags below are converted.
                .AuthNo = source.PublicUserSetting.AuthNo
                .UserType = source.PublicUserSetting.UserType
                .Address = source.PublicUserSetting.Address
                .UserName = source.PublicUserSetting.UserName
                .OverWritePassword = source.PublicUserSetting.OverWritePassword
                .Password = source.PublicUserSetting.Password
                .TargetTrackType = source.PublicUserSetting.TargetTrackType
                .TrackID = source.PublicUserSetting.TrackID
                .TrackName = source.PublicUserSetting.TrackName

                'トータルプリント
                With .TotalPrint
                    ' Limit is copied as is, while LimitOn is converted from its string form.
                    .Limit = source.PublicUserSetting.TotalPrint.Limit
                    .IsLimitOn = ChengeBoolean(source.PublicUserSetting.TotalPrint.LimitOn)
                End With

                'モノクロプリント
                With .BwPrint
                    .IsLimitOn = ChengeBoolean(source.PublicUserSetting.BwPrint.LimitOn)
                    .IsPrint = ChengeBoolean(source.PublicUserSetting.BwPrint.Print)
                    .Limit = source.PublicUserSetting.BwPrint.Limit
                End With

                'カラープリント
                With .ColorPrint
                    .IsLimitOn = ChengeBoolean(source.PublicUserSetting.ColorPrint.LimitOn)
                    .IsPrint = ChengeBoolean(source.PublicUserSetting.ColorPrint.Print)
                    .Limit = source.PublicUserSetting.ColorPrint.Limit
                End With

                'カラー送信
                With .ColorSend
                    .IsSend = ChengeBoolean(source.PublicUserSetting.ColorSend.Send)
                End With

                'ファンクション設定
                With .FunctionLimit
                    .IsEnablePrint = ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrint)
                    .IsEnableScan = ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableScan)
                    .IsEnablePrintSend = ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrintSend)
                    .IsEnableCopy = ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableCopy)
                    .IsEnableFaxSend = ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableFaxSend)
                    .IsEnableBox = ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableBox)
                    ' These two are copied as Booleans without conversion, as in the server-mode
                    ' block.
                    .IsEnableAddressManualInput = source.PublicUserSetting.FunctionLimit.IsEnableAddressManualInput
                    .IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb

                    'Print
                    If source.PublicUserSetting.FunctionLimit.IsEnablePrint = True Then
                        If source.PublicUserSetting.ColorPrint.IsPrint = True Then
                            .EnablePrint2 = "All"
                        ElseIf source.PublicUserSetting.BwPrint.IsPrint = True Then
                            .EnablePrint2 = "BlackOnly"
                        End If
                    Else
                        .EnablePrint2 = "Off"
                    End If

                    'Print Send
                    If source.PublicUserSetting.FunctionLimit.IsEnablePrintSend = True Then
                        If source.PublicUserSetting.ColorPrint.IsPrint = True Then
                            .EnablePrintSend2 = "All"
                        ElseIf source.PublicUserSetting.BwPrint.IsPrint = True Then
                            .EnablePrintSend2 = "BlackOnly"
                        End If
                    Else
                        .EnablePrintSend2 = "Off"
                    End If

                    'Scan
                    If source.PublicUserSetting.FunctionLimit.IsEnableScan = True Then
                        ' Scan and Fax Send depend on the colour-send flag instead, so when
                        ' enabled they are always All or BlackOnly.
                        If source.PublicUserSetting.ColorSend.IsSend = True Then
                            .EnableScan2 = "All"
                        Else
                            .EnableScan2 = "BlackOnly"
                        End If
                    Else
                        .EnableScan2 = "Off"
                    End If

                    'Copy
                    If source.PublicUserSetting.FunctionLimit.IsEnableCopy = True Then
                        ' Example: IsEnableCopy True, ColorPrint.IsPrint False, BwPrint.IsPrint
                        ' True gives EnableCopy2 = BlackOnly.
                        If source.PublicUserSetting.ColorPrint.IsPrint = True Then
                            .EnableCopy2 = "All"
                        ElseIf source.PublicUserSetting.BwPrint.IsPrint = True Then
                            .EnableCopy2 = "BlackOnly"
                        End If
                    Else
                        .EnableCopy2 = "Off"
                    End If

                    'Faxsend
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

        Return dest

    End Function

    ''' <summary>
    '''  ActiveDirectoryドメイン情報リストのデータ変換処理を行う
    ''' </summary>
    ''' <param name="source">コピー元</param>
    ''' <param name="dest">コピー先</param>
    ''' <returns>陰機先コピー先内包したオブジェクト</returns>
    ''' <remarks>コピー元からデータを陰機先にコピーし，コピー先を返す</remarks>
    Public Shared Function ConvertList(ByVal source As DataObjectV322.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, ByRef dest As DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

        ' Same ByRef pattern as ConvertItem: a Nothing dest is replaced by a new object, which is
        ' also returned.
        If dest Is Nothing Then
            dest = New DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
        End If
        With dest
            .Index = source.Index
            ' Entry is copied as is here, unlike the one-argument domain overload, which converts
            ' it with ChengeBoolean.
            .Entry = source.Entry
            .ActiveDirectoryDomain = source.ActiveDirectoryDomain
        End With

        Return dest

    End Function

    ''' <summary>
    '''  認証サーバー情報リストのデータ変換処理を行う
    ''' </summary>
    ''' <param name="source">コピー元</param>
    ''' <returns>コピー先にコピー元の情報を変換した情報</returns>
    ''' <remarks>コピー元からデータを変換し，コピー先を返す</remarks>
    Public Shared Function ConvertList(ByVal source As DataObjectV322.Device.UserAuth.Parameter.CServerSetting) As DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo

        ' Always builds a new entry; if ServerType is none of the three cases the entry is
        ' returned with its fields unset. ConvertItem only calls it inside matching cases.
        Dim objDest As New DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo
        With objDest
            Select Case source.ServerType
                Case "ActiveDirectory"
                    ' The primary server always takes slot 1 and is marked as an entry, whatever
                    ' the server type.
                    .Index = "1"
                    .IsEntryInfo = True
                    .ServerName = source.ActiveDirectoryDomain
                    .ServerType = "ActiveDirectory"

                    .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
                    ' EditFlag is a property passed ByRef, so Visual Basic copies its value in and
                    ' writes the result back after the call.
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

        Return objDest

    End Function


    ''' <summary>
    '''  認証サーバー情報リストのデータ変換処理を行う
    ''' </summary>
    ''' <param name="source">コピー元</param>
    ''' <returns>コピー先にコピー元の情報を変換した情報</returns>
    ''' <remarks>コピー元からデータを変換し，コピー先を返す</remarks>
    Public Shared Function ConvertList(ByVal source As DataObjectV322.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo

        ' Entry goes through ChengeBoolean, so an empty value is mapped to False here.
        Dim objDest As New DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo With {
            .Index = source.Index,
            .IsEntryInfo = ChengeBoolean(source.Entry),
            .ServerType = "ActiveDirectory",
            .ServerName = source.ActiveDirectoryDomain
        }
        ' The domain name serves both as the entry's server name and as its Active Directory
        ' detail.
        objDest.ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
        SetEditFlag(objDest.EditFlag)

        Return objDest

    End Function

    '''<summary>
    ''' Fig0バージョンのEditFlagを設定する
    ''' </summary>
    Private Shared Sub SetEditFlag(ByRef enmEditFlag As DataObjectV53.Device.Common.CEnumDefine.EEditFlag)

        ' Only Registered matches this Select, and it is assigned Registered; every other flag
        ' passes through unchanged.
        Select Case enmEditFlag
            'Fig0ではListのEditFlagは全てAllで扱うのでその対応を行う。
            Case DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Registered
                enmEditFlag = DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Registered
        End Select

    End Sub
End Class
End Namespace
