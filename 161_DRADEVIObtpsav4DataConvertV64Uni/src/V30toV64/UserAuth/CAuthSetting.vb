' Converts a V3 user-authentication setting into its V4 form. ConvertItem walks the setting
' section by section: it turns V3 string switches into Booleans through ChengeBoolean, maps the
' edit flag through GetEditFlag, and derives the V4 string rights (All, BlackOnly, Off) from the
' V3 Boolean rights and colour settings. It builds the V4 authentication server list from the V3
' server setting and domain list using the ConvertList overloads, then pads it with blank numbered
' entries up to index 20. Each ConvertList overload that yields a server entry passes the entry's
' edit flag through SetEditFlag, which turns Deleted into Modified.
Imports DRADEVIO.bt.psa.v4.DataConvertV64.UnityToUnity.V30toV64.Common.CCommon
Imports V3DataObject = DRADEVIO.bt.psa.v3.DataObjectV30
Imports V4DataObject = DRADEVIO.bt.psa.v4.DataObjectV64

Namespace V30toV64.UserAuth

    Public Class CAuthSetting

#Region "Methods"

        ''' <summary>
        ''' The caller may pass Nothing for dest, as DataDatatoV64 does; a new setting is then
        ''' created and also handed back through ByRef. With an existing dest, only the properties
        ''' assigned below are overwritten.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As V3DataObject.Device.UserAuth.CAuthSetting, _
                                           ByRef dest As V4DataObject.Device.UserAuth.CAuthSetting, ByVal IsMonochrome As Boolean) _
                            As V4DataObject.Device.UserAuth.CAuthSetting

            Dim nloop As Integer = 0
            Dim StrAuthType As String
            ' nIndex is the index the next padding entry will get; it starts at 1 and moves past
            ' each entry added from the V3 server setting.
            Dim nIndex As Integer
            Dim objAuth As V4DataObject.Device.UserAuth.Parameter.CAuthenticationServerInfo

            If dest Is Nothing Then dest = New V4DataObject.Device.UserAuth.CAuthSetting

            With dest
                .EditFlag = GetEditFlag(source.EditFlag)
                ' 基本・運用回り
                With .CommonMode
                    .LimitAction = source.CommonMode.LimitAction
                    ' The V3 switches are strings; ChengeBoolean maps an empty or missing value to
                    ' False instead of letting CBool fail on it.
                    .IsNoAuthPrintOn = ChengeBoolean(source.CommonMode.NoAuthPrintOn)
                    .IsNoAuthPullScanOn = ChengeBoolean(source.CommonMode.NoAuthPullScanOn)
                End With

                ' 認証設定
                With .AuthMode
                    StrAuthType = source.AuthMode.AuthType
                    .AuthType = source.AuthMode.AuthType
                    .IsListOn = ChengeBoolean(source.AuthMode.ListOn)
                    .AssignedAuthUser = source.AuthMode.AssignedAuthUser
                    .IsPublicUser = ChengeBoolean(source.AuthMode.PublicUser)
                    .IsBoxAdmin = ChengeBoolean(source.AuthMode.BoxAdmin)

                    ' サーバー認証設定
                    With .ServerSetting
                        ' 機能別制限(サーバー認証)
                        With .FunctionLimit
                            ' Here the V4 Boolean rights come from the V3 string fields, while the
                            ' string rights further down come from the V3 Boolean IsEnable
                            ' properties.
                            .IsEnablePrint = ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrint)
                            .IsEnableScan = ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableScan)
                            .IsEnableFaxSend = ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend)
                            .IsEnableCopy = ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableCopy)

                            .IsEnablePrintSend = ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend)
                            .IsEnableBox = ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableBox)

                            '' COPY。PRINT、SCAN、FAX、BOXはC41Rから追加され
                            '' 且つ、権限の特色は変わっていないため、以下のように逆変換する。
                            '' カラー、権限の変更が発生した場合は本処理の見直しが必要である

                            ' COPY
                            If source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy Then
                                ' Server authentication makes no colour distinction, so each
                                ' string right is only All or Off; for example, IsEnableCopy False
                                ' gives EnableCopy2 = Off.
                                .EnableCopy2 = "All"
                            Else
                                .EnableCopy2 = "Off"
                            End If

                            ' SCAN
                            If source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan Then
                                .EnableScan2 = "All"
                            Else
                                .EnableScan2 = "Off"
                            End If

                            ' PRINTSEND
                            If source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend Then
                                .EnablePrintSend2 = "All"
                            Else
                                .EnablePrintSend2 = "Off"
                            End If

                            ' FAX
                            If source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend Then
                                .EnableFaxSend2 = "All"
                            Else
                                .EnableFaxSend2 = "Off"
                            End If

                            ' PRINT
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

                        ' 使用するドメイン
                        .ActiveDirectoryDomainInfoList = New V4DataObject.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList
                        ' Each V3 domain entry is copied into a new V4 domain entry, because
                        ' passing Nothing as dest makes ConvertList allocate one; with a count of
                        ' zero the loop does not run.
                        For nloop = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                            .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(nloop), Nothing))
                        Next

                        ' At this point no server entry has been added. If AuthType is not Server,
                        ' or the server type is none of the three cases below, nIndex stays 1 and
                        ' all 20 slots become blank padding entries.
                        nIndex = 1

                        ' サーバー認証設定リスト
                        .AuthenticationServerInfoList = New V4DataObject.Device.UserAuth.Parameter.CAuthenticationServerInfoList
                        If StrAuthType = "Server" Then

                            Select Case source.AuthMode.ServerSetting.ServerType
                                Case "ActiveDirectory"

                                    ' For Active Directory, the default server takes the default
                                    ' AD domain value, and the main domain becomes the first entry
                                    ' through the CServerSetting overload of ConvertList.
                                    .DefaultServer = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
                                    .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                    nIndex = 2

                                    '' ADがデフォルトであっても使用するドメインの内容を設定する
                                    For nloop = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                                        ' At most 19 domain entries are added (nloop 0 to 18), so
                                        ' together with the first entry the list never holds more
                                        ' than 20 real servers. Each added entry moves nIndex on
                                        ' by one; for example, 3 domain entries leave nIndex at 5.
                                        ' These entries keep the Index from their V3 record.
                                        If nloop < 19 Then
                                            .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(nloop)))
                                            nIndex = nIndex + 1
                                        End If
                                    Next

                                Case "Nds"
                                    ' Nds and Ntlm use a single server entry, so the default
                                    ' server is 1 and padding starts at index 2.
                                    .DefaultServer = "1"
                                    .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                    nIndex = 2

                                Case "Ntlm"
                                    .DefaultServer = "1"
                                    .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                    nIndex = 2
                            End Select
                        End If

                        ' Fills slots nIndex to 20 with empty entries numbered by the loop
                        ' counter, so the list ends with 20 entries. For example, Ntlm gives one
                        ' real entry plus 19 blanks indexed 2 to 20. With 19 AD domains nIndex
                        ' reaches 21 and padding is skipped.
                        If nIndex <= 20 Then
                            For nloop = nIndex To 20
                                objAuth = New V4DataObject.Device.UserAuth.Parameter.CAuthenticationServerInfo
                                objAuth.Index = nloop.ToString
                                .AuthenticationServerInfoList.Add(objAuth)
                            Next
                        End If

                    End With
                End With

                ' トラックモード
                With .TrackMode
                    .TrackType = source.TrackMode.TrackType
                End With

                ' パブリックユーザー設定
                With .PublicUserSetting
                    ' The public user's identity, password and track values are copied as plain
                    ' strings without conversion.
                    .AuthNo = source.PublicUserSetting.AuthNo
                    .UserType = source.PublicUserSetting.UserType
                    .Address = source.PublicUserSetting.Address
                    .UserName = source.PublicUserSetting.UserName
                    .OverWritePassword = source.PublicUserSetting.OverWritePassword
                    .Password = source.PublicUserSetting.Password
                    .TargetTrackType = source.PublicUserSetting.TargetTrackType
                    .TrackID = source.PublicUserSetting.TrackID
                    .TrackName = source.PublicUserSetting.TrackName

                    ' 機能別制限
                    With .FunctionLimit
                        .IsEnablePrint = ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrint)
                        .IsEnableScan = ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableScan)

                        ' C41Rに名称が変わっただけで、プロパティは変わっていないので問題なし
                        .IsEnablePrintSend = ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrintSend)
                        .IsEnableCopy = ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableCopy)
                        .IsEnableFaxSend = ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableFaxSend)
                        .IsEnableBox = ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableBox)

                        '' COPY。PRINT、FAX、BOXはC41Rから追加され
                        '' 且つ、権限の特色は変わっていないため、以下のように逆変換する。
                        '' カラー、権限の変更が発生した場合は本処理の見直しが必要である

                        ' FAX

                        If source.PublicUserSetting.FunctionLimit.IsEnableFaxSend Then

                            ' Fax and scan rights depend on the V3 colour-send permission. Enabled
                            ' with colour sending gives All, enabled without it gives BlackOnly,
                            ' and disabled gives Off. This mapping is the same for colour and
                            ' monochrome devices.
                            If source.PublicUserSetting.ColorSend.IsSend Then
                                .EnableFaxSend2 = "All"
                            Else
                                .EnableFaxSend2 = "BlackOnly"
                            End If
                        Else
                            .EnableFaxSend2 = "Off"
                        End If

                        ' SCAN
                        If source.PublicUserSetting.FunctionLimit.IsEnableScan Then

                            If source.PublicUserSetting.ColorSend.IsSend Then
                                .EnableScan2 = "All"
                            Else
                                .EnableScan2 = "BlackOnly"
                            End If

                        Else
                            .EnableScan2 = "Off"
                        End If

                        ' On a colour device, the print, print-send and copy rights check colour
                        ' printing first, then black-and-white printing. Colour allowed gives All;
                        ' only black-and-white allowed gives BlackOnly. If a right is enabled but
                        ' neither print permission is set, nothing is assigned, and the property
                        ' keeps whatever value dest already held.
                        If IsMonochrome = False Then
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

                            If source.PublicUserSetting.FunctionLimit.IsEnableCopy Then
                                If source.PublicUserSetting.ColorPrint.IsPrint Then
                                    .EnableCopy2 = "All"
                                ElseIf source.PublicUserSetting.BwPrint.IsPrint Then
                                    .EnableCopy2 = "BlackOnly"
                                End If
                            Else
                                .EnableCopy2 = "Off"
                            End If

                        Else
                            ' COPY
                            If source.PublicUserSetting.FunctionLimit.IsEnableCopy Then
                                ' A monochrome device has no colour choice, so copy, print and
                                ' print-send map straight from the enable flag to All or Off.
                                .EnableCopy2 = "All"
                            Else
                                .EnableCopy2 = "Off"
                            End If

                            ' PRINT
                            If source.PublicUserSetting.FunctionLimit.IsEnablePrint Then
                                .EnablePrint2 = "All"
                            Else
                                .EnablePrint2 = "Off"
                            End If

                            ' PRINTSEND
                            If source.PublicUserSetting.FunctionLimit.IsEnablePrintSend Then
                                .EnablePrintSend2 = "All"
                            Else
                                .EnablePrintSend2 = "Off"
                            End If
                        End If

                    End With

                    ' トータルプリント枚数
                    With .TotalPrint
                        ' Limit values are copied exactly as they are; only the on/off switches go
                        ' through ChengeBoolean.
                        .Limit = source.PublicUserSetting.TotalPrint.Limit
                        .IsLimitOn = ChengeBoolean(source.PublicUserSetting.TotalPrint.LimitOn)
                    End With

                    ' Ｂ／Ｗプリント
                    With .BwPrint
                        .IsLimitOn = ChengeBoolean(source.PublicUserSetting.BwPrint.LimitOn)
                        .IsPrint = ChengeBoolean(source.PublicUserSetting.BwPrint.Print)
                        .Limit = source.PublicUserSetting.BwPrint.Limit
                    End With

                    ' カラープリント
                    With .ColorPrint
                        .IsLimitOn = ChengeBoolean(source.PublicUserSetting.ColorPrint.LimitOn)
                        .IsPrint = ChengeBoolean(source.PublicUserSetting.ColorPrint.Print)
                        .Limit = source.PublicUserSetting.ColorPrint.Limit
                    End With

                    ' カラー送信
                    With .ColorSend
                        .IsSend = ChengeBoolean(source.PublicUserSetting.ColorSend.Send)
                    End With
                End With

            End With

            Return dest

        End Function

        ''' <summary>
        ''' Copies one V3 domain entry into a V4 domain entry, creating the entry when dest is
        ''' Nothing. Entry stays a string here, whereas the overload further down converts it to a
        ''' Boolean.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As V3DataObject.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, _
                                           ByRef dest As V4DataObject.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) _
                As V4DataObject.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

            If dest Is Nothing Then dest = New V4DataObject.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

            With dest
                .Index = source.Index
                .Entry = source.Entry
                .ActiveDirectoryDomain = source.ActiveDirectoryDomain
            End With

            Return dest
        End Function

        ''' <summary>
        ''' Builds the first authentication-server entry from the V3 server setting. Active
        ''' Directory and Ntlm entries get index 1 and the matching domain as the server name. An
        ''' Nds entry only has IsEntryInfo set to False, and any other server type yields a default
        ''' entry.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As V3DataObject.Device.UserAuth.Parameter.CServerSetting) _
            As V4DataObject.Device.UserAuth.Parameter.CAuthenticationServerInfo

            Dim objRet As New V4DataObject.Device.UserAuth.Parameter.CAuthenticationServerInfo
            With objRet
                Select Case source.ServerType
                    Case "ActiveDirectory"

                        .Index = "1"
                        .IsEntryInfo = True
                        .ServerName = source.ActiveDirectoryDomain
                        .ServerType = "ActiveDirectory"
                        .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
                        SetEditFlag(.EditFlag)

                    Case "Nds"
                        .IsEntryInfo = False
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

            Return objRet
        End Function

        ''' <summary>
        ''' Turns one V3 domain entry into an extra Active Directory server entry. It keeps the V3
        ''' Index and converts the Entry string with ChengeBoolean, so an empty Entry gives
        ''' IsEntryInfo False.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As V3DataObject.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) _
            As V4DataObject.Device.UserAuth.Parameter.CAuthenticationServerInfo

            Dim objRet As New V4DataObject.Device.UserAuth.Parameter.CAuthenticationServerInfo
            With objRet
                .Index = source.Index
                .IsEntryInfo = ChengeBoolean(source.Entry)
                .ServerType = "ActiveDirectory"
                .ServerName = source.ActiveDirectoryDomain
                .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
                SetEditFlag(.EditFlag)
            End With

            Return objRet
        End Function

        ''' <summary>
        ''' Rewrites Deleted to Modified and leaves every other flag unchanged. Because the
        ''' parameter is ByRef, the change reaches the caller's EditFlag; VB writes the value back
        ''' even when the argument is a writable property.
        ''' </summary>
        Private Shared Sub SetEditFlag(ByRef enmEditFlag As V4DataObject.Device.Common.CEnumDefine.EEditFlag)
            Select Case enmEditFlag
                Case V4DataObject.Device.Common.CEnumDefine.EEditFlag.Deleted
                    enmEditFlag = V4DataObject.Device.Common.CEnumDefine.EEditFlag.Modified
            End Select
        End Sub

#End Region
    End Class

End Namespace
