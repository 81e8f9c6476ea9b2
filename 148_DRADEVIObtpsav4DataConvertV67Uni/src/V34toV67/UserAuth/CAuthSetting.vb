' Converts a V34 user authentication setting into the V67 form, copying the common,
' authentication, track and public-user settings field by field and turning string flags into
' Booleans through ChengeBoolean. ConvertItem drives the work and calls the ConvertList overloads
' to build the Active Directory domain list and the authentication server list. The server list
' always ends with twenty entries: the current server first when the auth type is Server, then up
' to nineteen domains, then blank placeholders. The *2 function-limit strings are derived from the
' source's Boolean flags. SetEditFlag adjusts the edit flag of each new server list entry.
Imports PsaV34 = DRADEVIO.bt.psa.v4.DataObjectV34
Imports PsaV67 = DRADEVIO.bt.psa.v4.DataObjectV67
Imports DRADEVIO.bt.psa.v4.DataConvertV67.UnityToUnity.V34toV67.Common.CCommon
Namespace V34toV67.UserAuth
Public Class CAuthSetting
    ''' <summary>
    ''' Because dest is ByRef, a newly created setting is also handed back through the caller's
    ''' variable. Every nested source section (CommonMode, AuthMode, ServerSetting, TrackMode,
    ''' PublicUserSetting and their children) is read without Nothing checks, so all must be
    ''' present.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As PsaV34.Device.UserAuth.CAuthSetting, ByRef dest As PsaV67.Device.UserAuth.CAuthSetting) As PsaV67.Device.UserAuth.CAuthSetting
        Dim i As Integer = 0
        If dest Is Nothing Then dest = New PsaV67.Device.UserAuth.CAuthSetting
        ' Kept so that the decision whether to build server entries further down uses the source
        ' auth type.
        Dim sAuthType As String
        With dest
            ' Uses the shared name-by-name mapping, so an unmapped V34 flag becomes the V67 enum's
            ' default value.
            .EditFlag = GetEditFlag(source.EditFlag)

            With .CommonMode
                .LimitAction = source.CommonMode.LimitAction
                .IsNoAuthPrintOn = ChengeBoolean(source.CommonMode.NoAuthPrintOn)
                .IsNoAuthPullScanOn = ChengeBoolean(source.CommonMode.NoAuthPullScanOn)
            End With

            ' Used as the Index value of the blank server entries that pad the list up to twenty.
            Dim intIndex As Integer

            With .AuthMode
                '認証モードの変換
                sAuthType = source.AuthMode.AuthType
                .AuthType = source.AuthMode.AuthType
                .IsListOn = ChengeBoolean(source.AuthMode.ListOn)
                .AssignedAuthUser = source.AuthMode.AssignedAuthUser
                .IsPublicUser = ChengeBoolean(source.AuthMode.PublicUser)
                .IsBoxAdmin = ChengeBoolean(source.AuthMode.BoxAdmin)

                'サーバー設定
                With .ServerSetting
                    '機能制限 
                    With .FunctionLimit
                        .IsEnablePrint = ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrint)
                        .IsEnableScan = ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableScan)
                        .IsEnableFaxSend = ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend)
                        .IsEnableCopy = ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableCopy)
                        .IsEnablePrintSend = ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend)
                        .IsEnableBox = ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableBox)
                        ' These two flags are copied directly, not through ChengeBoolean.
                        .IsEnableAddressManualInput = source.AuthMode.ServerSetting.FunctionLimit.IsEnableAddressManualInput
                        .IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb

                        ' The server-mode *2 strings come from the source's Is-prefixed flags, not
                        ' from the string flags converted above, and only ever take "All" or
                        ' "Off".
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

                    ' Each call creates a new list. Every source domain entry is copied without a
                    ' cap, and the ByRef overload with Nothing creates a new V67 domain info for
                    ' each entry. The source list itself must not be Nothing.
                    .ActiveDirectoryDomainInfoList = New PsaV67.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList
                    For i = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                        ' Two arguments select the overload that returns a
                        ' CActiveDirectoryDomainInfo, not a server list entry.
                        .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(i), Nothing))
                    Next

                    '認証サーバー情報リストの作成
                    Dim intServerPri As Integer = 1
                    ' Next one-based Index to fill in the twenty-slot server list. It stays at 1
                    ' when no server entry is added, which gives twenty blank entries.
                    Dim strServerType As String
                    .AuthenticationServerInfoList = New PsaV67.Device.UserAuth.Parameter.CAuthenticationServerInfoList
                    Dim intCount As Integer
                    ' Server entries are built only for the Server auth type. Any other auth type,
                    ' or an unlisted server type, leaves DefaultServer unchanged.
                    If sAuthType = "Server" Then
                        strServerType = source.AuthMode.ServerSetting.ServerType
                        Select Case strServerType
                            Case "ActiveDirectory"
                                ' For Active Directory the default server is the default domain
                                ' name, while Nds and Ntlm use the string "1".
                                .DefaultServer = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain

                                '現在の設定内容をAuthenticationServerInfoListの一番始めに追加する
                                .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                intServerPri = 2

                                'ActiveDirectoryDomainInfoListの内容を追加する
                                For intCount = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                                    '20行目以降は反映しない
                                    If intCount < 19 Then
                                        ' The one-argument overload builds a server list entry and
                                        ' takes its Index from the source domain entry, not from
                                        ' intServerPri. Only counts 0 to 18 pass the test above,
                                        ' so with the main entry the list holds at most twenty.
                                        ' For example, 25 domains add 19 entries and leave
                                        ' intServerPri at 21, so nothing is padded.
                                        .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(intCount)))
                                        intServerPri += 1
                                    End If
                                Next

                            Case "Nds"
                                .DefaultServer = "1"
                                ' For Nds, ConvertList sets neither Index nor ServerName, only
                                ' IsEntryInfo False and the edit flag.
                                .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                intServerPri = 2
                            Case "Ntlm"
                                .DefaultServer = "1"
                                .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                intServerPri = 2
                        End Select
                    End If


                    '20行の間データが登録されてなければ空白データを追加する
                    If intServerPri <= 20 Then
                        Dim objAuthenticationServerInfo As PsaV67.Device.UserAuth.Parameter.CAuthenticationServerInfo
                        ' Fills the slots from intServerPri through 20. For example, Ntlm leaves
                        ' intServerPri at 2, so 19 blank entries with Index "2" to "20" follow the
                        ' Ntlm entry. Active Directory with 3 domains pads Index "5" to "20".
                        For intIndex = intServerPri To 20
                            objAuthenticationServerInfo = New PsaV67.Device.UserAuth.Parameter.CAuthenticationServerInfo
                            objAuthenticationServerInfo.Index = intIndex.ToString
                            .AuthenticationServerInfoList.Add(objAuthenticationServerInfo)
                        Next
                    End If
                End With
            End With

            'トラックモード
            With .TrackMode
                .TrackType = source.TrackMode.TrackType
            End With

            With .PublicUserSetting
                ' The public user's password and overwrite flag are copied as they are.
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
                    .IsEnablePrint = ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrint)
                    .IsEnableScan = ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableScan)
                    .IsEnablePrintSend = ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrintSend)
                    .IsEnableCopy = ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableCopy)
                    .IsEnableFaxSend = ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableFaxSend)
                    .IsEnableBox = ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableBox)
                    .IsEnableAddressManualInput = source.PublicUserSetting.FunctionLimit.IsEnableAddressManualInput
                    .IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb
                    ' Enabled printing becomes "All" when source colour printing is allowed,
                    ' otherwise "BlackOnly" when black-and-white printing is allowed. When neither
                    ' is allowed EnablePrint2 is not assigned and keeps whatever dest already
                    ' held. These checks read the source's Is-prefixed properties, not the Print
                    ' strings converted further down.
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

                    ' Scan has no "neither" case: an enabled scan without colour send is always
                    ' "BlackOnly".
                    If source.PublicUserSetting.FunctionLimit.IsEnableScan Then
                        If source.PublicUserSetting.ColorSend.IsSend Then
                            .EnableScan2 = "All"
                        Else
                            .EnableScan2 = "BlackOnly"
                        End If
                    Else
                        .EnableScan2 = "Off"
                    End If

                    ' Follows the same colour-then-black-and-white rule as print, so with neither
                    ' allowed EnableCopy2 is left unchanged.
                    If source.PublicUserSetting.FunctionLimit.IsEnableCopy Then
                        If source.PublicUserSetting.ColorPrint.IsPrint Then
                            .EnableCopy2 = "All"
                        ElseIf source.PublicUserSetting.BwPrint.IsPrint Then
                            .EnableCopy2 = "BlackOnly"
                        End If
                    Else
                        .EnableCopy2 = "Off"
                    End If

                    ' Like scan, keyed only on colour send, so an enabled fax is "All" or
                    ' "BlackOnly".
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
                '印刷枚数制限
                With .TotalPrint
                    .Limit = source.PublicUserSetting.TotalPrint.Limit
                    ' Limits are copied as they are, while the LimitOn and Print strings go
                    ' through ChengeBoolean, so empty text means False.
                    .IsLimitOn = ChengeBoolean(source.PublicUserSetting.TotalPrint.LimitOn)
                End With
                'モノクロ印刷
                With .BwPrint
                    .IsLimitOn = ChengeBoolean(source.PublicUserSetting.BwPrint.LimitOn)
                    .IsPrint = ChengeBoolean(source.PublicUserSetting.BwPrint.Print)
                    .Limit = source.PublicUserSetting.BwPrint.Limit
                End With

                'カラー印刷
                With .ColorPrint
                    .IsLimitOn = ChengeBoolean(source.PublicUserSetting.ColorPrint.LimitOn)
                    .IsPrint = ChengeBoolean(source.PublicUserSetting.ColorPrint.Print)
                    .Limit = source.PublicUserSetting.ColorPrint.Limit
                End With

                '送信
                With .ColorSend
                    .IsSend = ChengeBoolean(source.PublicUserSetting.ColorSend.Send)
                End With

            End With

        End With

        ' The same object is returned and, through ByRef, left in the caller's dest.
        Return dest
    End Function

    '一覧用情報の作成
    Public Shared Function ConvertList(ByVal source As PsaV34.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, _
                           ByRef dest As PsaV67.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As PsaV67.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
        ' Copies Index, Entry and the domain name unchanged, creating dest when it is Nothing. The
        ' caller's variable receives the new object because dest is ByRef.
        If dest Is Nothing Then dest = New PsaV67.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

        With dest
            .Index = source.Index
            .Entry = source.Entry
            .ActiveDirectoryDomain = source.ActiveDirectoryDomain
        End With

        Return dest
    End Function

    '一覧用情報の作成
    Public Shared Function ConvertList(ByVal source As PsaV34.Device.UserAuth.Parameter.CServerSetting) As PsaV67.Device.UserAuth.Parameter.CAuthenticationServerInfo
        ' Builds the first server list entry from the current server setting, choosing its fields
        ' by ServerType. Active Directory and Ntlm get Index "1", IsEntryInfo True and the domain
        ' as ServerName. Nds gets only IsEntryInfo False. Any other type leaves the new entry at
        ' its defaults and skips SetEditFlag.
        Dim objAuthenticationServerInfo As New PsaV67.Device.UserAuth.Parameter.CAuthenticationServerInfo

        With objAuthenticationServerInfo
            Select Case source.ServerType
                Case "ActiveDirectory"
                    .Index = "1"
                    .IsEntryInfo = True
                    .ServerName = source.ActiveDirectoryDomain
                    .ServerType = "ActiveDirectory"
                    ' Writes through ActiveDirectoryInfo without creating it, so the new entry
                    ' must already hold one; NtlmInfo below is used the same way.
                    .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
                    ' Turns a Deleted flag on the new entry into Registered and leaves any other
                    ' flag as it is.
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

        Return objAuthenticationServerInfo
    End Function

    '一覧用情報の作成
    Public Shared Function ConvertList(ByVal source As PsaV34.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As PsaV67.Device.UserAuth.Parameter.CAuthenticationServerInfo
        ' Converts one Active Directory domain entry into a server list entry that keeps the
        ' source Index. IsEntryInfo comes from the Entry string through ChengeBoolean, so an empty
        ' Entry gives False.
        Dim objAuthenticationServerInfo As New PsaV67.Device.UserAuth.Parameter.CAuthenticationServerInfo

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

#Region "個別EditFlag変換処理"
    ''' <summary>
    ''' Rewrites the caller's flag in place through ByRef. Only Deleted changes, to Registered;
    ''' every other value passes through unchanged.
    ''' </summary>
    Private Shared Sub SetEditFlag(ByRef enmEditFlag As PsaV67.Device.Common.CEnumDefine.EEditFlag)
        Select Case enmEditFlag
            Case PsaV67.Device.Common.CEnumDefine.EEditFlag.Deleted
                enmEditFlag = PsaV67.Device.Common.CEnumDefine.EEditFlag.Registered
            Case Else
        End Select
    End Sub
#End Region

End Class
End Namespace
