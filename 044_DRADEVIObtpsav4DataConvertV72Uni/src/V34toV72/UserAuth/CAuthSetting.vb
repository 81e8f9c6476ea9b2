' Converts a V3.4 user-authentication setting into its V7.2 form, section by section: edit flag,
' common mode, authentication mode with its server settings, track mode, and public-user setting.
' Text flags go through the imported ChengeBoolean, so empty text becomes False, and the edit flag
' goes through GetEditFlag. The ConvertList overloads build single list entries. ConvertItem uses
' them to fill the domain list and the authentication-server list, which it then pads with blank
' entries up to index 20. The source's nested objects are read without checks, so each of them
' must be set on the source.
Imports DRADEVIO.bt.psa.v4.DataConvertV72.UnityToUnity.V34toV72.Common.CCommon

Namespace V34toV72.UserAuth

Public Class CAuthSetting

#Region " metode "

    ''' <summary>
    ''' ユーザー認証設定のデータコンバートを行います.
    ''' </summary>
    ''' <param name="source">[in]コンバート元インスタンス</param>
    ''' <param name="dest">[in/out]コンバート先インスタンス</param>
    ''' <returns>[out]コンバート先インスタンス</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertItem(ByVal source As dataObjectV34.Device.UserAuth.CAuthSetting,
                                       ByRef dest As dataObjectV72.Device.UserAuth.CAuthSetting) _
                                       As dataObjectV72.Device.UserAuth.CAuthSetting

        ' One counter serves the domain-copy loop, the capped domain loop and the padding loop in
        ' turn.
        Dim i As Integer

        ' dest is ByRef, so a caller passing Nothing receives this new instance as well as the
        ' return value.
        If dest Is Nothing Then
            dest = New dataObjectV72.Device.UserAuth.CAuthSetting()
        End If

        'ユーザ種別判断用.
        Dim strAuthType As String

        ' CommonMode, AuthMode, ServerSetting, TrackMode and PublicUserSetting on dest are written
        ' through but never created here, so they must already exist on the instance.
        With dest

#Region " Editflagの設定. "
            .EditFlag = GetEditFlag(source.EditFlag)
#End Region

#Region " Common. Modeの設定 "

            With .CommonMode
                .LimitAction = source.CommonMode.LimitAction
                .IsNoAuthPrintOn = ChengeBoolean(source.CommonMode.NoAuthPrintOn)
                .IsNoAuthPullScanOn = ChengeBoolean(source.CommonMode.NoAuthPullScanOn)
            End With

#End Region

#Region " Authentication. Modeの設定 "

            With .AuthMode
                ' The auth type is kept in a local so that, deep inside the nested With blocks,
                ' the server-list branch below can test it.
                strAuthType = source.AuthMode.AuthType

                .AuthType = source.AuthMode.AuthType
                .IsListOn = ChengeBoolean(source.AuthMode.ListOn)
                .AssignedAuthUser = source.AuthMode.AssignedAuthUser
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
                        ' These two flags are copied as they are, without going through
                        ' ChengeBoolean.
                        .IsEnableAddressManualInput = source.AuthMode.ServerSetting.FunctionLimit.IsEnableAddressManualInput
                        .IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb

                        ' The "2" fields come from the source's Is-prefixed flags, not from the
                        ' text flags converted just above. Server settings have no black-and-white
                        ' choice, so each one is only "All" or "Off". For example, IsEnableCopy
                        ' True gives EnableCopy2 "All".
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

                    End With

                    .ServerType = source.AuthMode.ServerSetting.ServerType
                    .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
                    .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
                    .NdsTree = source.AuthMode.ServerSetting.NdsTree
                    .NdsContext = source.AuthMode.ServerSetting.NdsContext
                    .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword
                    .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
                    ' A new list replaces whatever dest held, so existing domain entries are
                    ' dropped rather than merged.
                    .ActiveDirectoryDomainInfoList = New dataObjectV72.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList()


                    'Active Directory情報設定.
                    For i = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                        ' Nothing is passed as dest so each domain gets its own new instance. With
                        ' an empty source list the loop runs zero times.
                        .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(i), Nothing))
                    Next

                    ' 認証サーバ情報設定.
                    Dim intListIndex As Integer = 1
                    ' intListIndex is the first index the padding will fill. It stays 1 when no
                    ' server entry is added, and then padding fills "1" to "20".
                    .AuthenticationServerInfoList = New dataObjectV72.Device.UserAuth.Parameter.CAuthenticationServerInfoList

                    '認証の時だけ設定します.
                    If strAuthType = "Server" Then

                        ' Only these three server types add an entry. Any other type, or any auth
                        ' type other than "Server", leaves the list empty before padding.
                        Select Case source.AuthMode.ServerSetting.ServerType

                            Case "ActiveDirectory"
                                ' ************************************
                                ' Active Directory対応
                                ' *************************************
                                .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                ' The main entry built from the server setting counts as index 1,
                                ' so padding would start at 2.
                                intListIndex = 2

                                'Active Directory.
                                For i = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1

                                    ' Only the first 19 domains are added, so with the main entry
                                    ' the list holds at most 20. For example, 25 domains give 19
                                    ' domain entries, intListIndex ends at 21, and the padding is
                                    ' skipped.
                                    If i < 19 Then
                                        .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(i)))
                                        intListIndex = intListIndex + 1
                                    End If

                                Next

                            Case "Nds"
                                ' Nds adds one entry from the server-setting overload, which marks
                                ' it as not an entry and sets no server name.
                                .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                intListIndex = 2

                            Case "Ntlm"
                                .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                intListIndex = 2

                        End Select
                    End If

                    Dim objAuthenticationServerInfo As dataObjectV72.Device.UserAuth.Parameter.CAuthenticationServerInfo

                    ' Example: Ntlm adds one entry, so padding adds indexes "2" to "20". Active
                    ' Directory with 3 domains adds 4 entries, then "5" to "20". With intListIndex
                    ' at 21 or more, nothing is padded.
                    If intListIndex <= 20 Then

                        ' Each padding entry gets only its Index as text, such as "7". Every other
                        ' field keeps the constructor's value.
                        For i = intListIndex To 20

                            objAuthenticationServerInfo = New dataObjectV72.Device.UserAuth.Parameter.CAuthenticationServerInfo()
                            objAuthenticationServerInfo.Index = CStr(i)
                            .AuthenticationServerInfoList.Add(objAuthenticationServerInfo)

                        Next

                    End If

                End With

            End With

            ' Track mode has just its type copied.
            .TrackMode.TrackType = source.TrackMode.TrackType

            ' The public-user fields, including Password, are copied as they are, with no
            ' conversion.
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

                With .FunctionLimit
                    .IsEnablePrint = ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrint)
                    .IsEnableScan = ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableScan)
                    .IsEnablePrintSend = ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrintSend)
                    .IsEnableCopy = ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableCopy)
                    .IsEnableFaxSend = ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableFaxSend)
                    .IsEnableBox = ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableBox)
                    .IsEnableAddressManualInput = source.PublicUserSetting.FunctionLimit.IsEnableAddressManualInput
                    .IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb

                    ' For print, print-send and copy, an enabled function gives "All" when colour
                    ' printing is on, and "BlackOnly" when only black-and-white is on. If neither
                    ' is on, the field is not assigned and keeps whatever value dest had.
                    If source.PublicUserSetting.FunctionLimit.IsEnablePrint Then

                        ' This reads the source's Is-prefixed colour and black-and-white flags.
                        ' The text Print flags are converted separately further down.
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

                    ' Scan and fax send depend only on colour sending. When enabled they are
                    ' always "All" or "BlackOnly", never left unassigned.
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

                        ' Copy uses the same colour and black-and-white test as print, so the two
                        ' always get the same level.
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

                ' Limits are copied as they are, and only the on/off flags are parsed from text.
                With .TotalPrint
                    .Limit = source.PublicUserSetting.TotalPrint.Limit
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

                ' Only the send flag is carried over for colour sending.
                .ColorSend.IsSend = ChengeBoolean(source.PublicUserSetting.ColorSend.Send)
            End With

#End Region

        End With

        Return dest

    End Function

    ''' <summary>
    ''' V34のアクティブディレクトリーの値をV72にコンバートします.
    ''' </summary>
    ''' <param name="source">[in]コンバート元インスタンス</param>
    ''' <param name="dest">[in/out]コンバート先インスタンス</param>
    ''' <returns>[out]コンバート先インスタンス</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertList(ByVal source As dataObjectV34.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo,
                                       ByRef dest As dataObjectV72.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo _
                                       ) As dataObjectV72.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

        ' ConvertItem passes Nothing here, so each call builds a new domain object. A passed-in
        ' object would be overwritten field by field instead.
        If dest Is Nothing Then dest = New dataObjectV72.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

        With dest
            ' Index, Entry and domain name are copied without conversion, unlike the server-list
            ' overload below, which parses Entry.
            .Index = source.Index
            .Entry = source.Entry
            .ActiveDirectoryDomain = source.ActiveDirectoryDomain
        End With

        Return (dest)
    End Function

    ''' <summary>
    ''' V34の認証サーバー設定をV72にコンバートします.
    ''' </summary>
    ''' <param name="source">[in]コンバート元インスタンス</param>
    ''' <returns>[out]コンバート先インスタンス</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertList(ByVal source As dataObjectV34.Device.UserAuth.Parameter.CServerSetting) _
                                       As dataObjectV72.Device.UserAuth.Parameter.CAuthenticationServerInfo
        ' A new object is always built. A server type other than the three cases returns it with
        ' only the constructor's values.
        Dim objDest As New dataObjectV72.Device.UserAuth.Parameter.CAuthenticationServerInfo()

        With objDest

            Select Case source.ServerType

                Case "ActiveDirectory"

                    ' Active Directory and Ntlm entries are fixed at index "1", matching
                    ' ConvertItem's count of one main entry before the domains or padding.
                    .Index = "1"
                    .IsEntryInfo = True
                    .ServerName = source.ActiveDirectoryDomain
                    .ServerType = "ActiveDirectory"
                    ' ActiveDirectoryInfo is not created here, so the constructor must supply it
                    ' before this write.
                    .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
                    SetEditFlag(.EditFlag)

                Case "Nds"

                    ' Nds sets only IsEntryInfo False and no Index, so the entry keeps the
                    ' constructor's Index.
                    .IsEntryInfo = False
                    SetEditFlag(.EditFlag)

                Case "Ntlm"

                    .Index = "1"
                    .IsEntryInfo = True
                    .ServerType = "Ntlm"
                    .ServerName = source.NtlmDomain
                    ' The Ntlm domain serves both as the server name and as the nested Ntlm
                    ' setting.
                    .NtlmInfo.NtlmDomain = source.NtlmDomain
                    SetEditFlag(.EditFlag)

            End Select

        End With

        Return (objDest)

    End Function

    ''' <summary>
    ''' Active Directoryのパラメータ変換を行います.
    ''' </summary>
    ''' <param name="source">[in]コンバート元インスタンス</param>
    ''' <returns>[out]コンバート先インスタンス</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertList(ByVal source As dataObjectV34.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) _
                                       As dataObjectV72.Device.UserAuth.Parameter.CAuthenticationServerInfo
        ' Entry goes through ChengeBoolean, so the empty-text-to-False rule applies here.
        Dim objDest = New dataObjectV72.Device.UserAuth.Parameter.CAuthenticationServerInfo() With {
            .Index = source.Index,
            .IsEntryInfo = ChengeBoolean(source.Entry),
            .ServerType = "ActiveDirectory",
            .ServerName = source.ActiveDirectoryDomain
        }
        ' The nested domain name is set after the initializer because it belongs to a sub-object,
        ' not to a direct property.
        objDest.ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain

        SetEditFlag(objDest.EditFlag)
        Return (objDest)

    End Function

    ''' <summary>
    ''' 編集種別を設定します.
    ''' </summary>
    ''' <param name="enmEditFlag">編集種別</param>
    ''' <remarks></remarks>
    Private Shared Sub SetEditFlag(ByRef enmEditFlag As dataObjectV72.Device.Common.CEnumDefine.EEditFlag)
        If enmEditFlag = dataObjectV72.Device.Common.CEnumDefine.EEditFlag.Appended Then
            enmEditFlag = dataObjectV72.Device.Common.CEnumDefine.EEditFlag.Appended
        End If
    End Sub

#End Region

End Class
End Namespace
