' Converts v322 user-authentication settings into the v64 form. ConvertItem walks the common,
' authentication, server, track and public-user sections in turn. It reads v322 text flags through
' CCommon.ChengeBoolean and derives the v64 string levels, such as EnablePrint2, from Boolean
' source flags. Three ConvertList overloads turn single server or domain records into v64 entries,
' and the private SetEditFlag marks each new server entry. The authentication server list that
' ConvertItem builds always ends with exactly twenty entries, with a running index deciding where
' blank padding starts.
Imports DRADEVIO.bt.psa.v4
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine

Namespace V322toV64.UserAuth

    ''' <summary>
    ''' ユーザー認証設定データ
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CAuthSetting

        ''' <summary>
        ''' ユーザー認証設定データの変換
        ''' </summary>
        ''' <param name="source">ユーザー認証設定データ(v322)</param>
        ''' <param name="dest">ユーザー認証設定データ(v64)</param>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DataObjectV322.Device.UserAuth.CAuthSetting, _
                                             ByRef dest As DataObjectV64.Device.UserAuth.CAuthSetting _
                                             ) As DataObjectV64.Device.UserAuth.CAuthSetting
            ' index holds the next free position in AuthenticationServerInfoList, counted from 1.
            ' It is set again before that list is built and decides the Index of the first blank
            ' padding entry.
            Dim index As Integer = 0


            ' dest is ByRef: when it is Nothing, the new object is created here, written back to
            ' the caller's variable and also returned. Every source section is dereferenced
            ' without checks, so source and all its nested objects must be set.
            If dest Is Nothing Then
                dest = New DataObjectV64.Device.UserAuth.CAuthSetting
            End If

            With dest
                ' Goes through GetEditFlag, so any v322 value outside its four named members
                ' becomes the v64 enum's default.
                .EditFlag = V322toV64.Common.CCommon.GetEditFlag(source.EditFlag)

                With .CommonMode
                    ' LimitAction is copied as it is; the two NoAuth flags are text in v322 and
                    ' become Booleans here.
                    .LimitAction = source.CommonMode.LimitAction
                    .IsNoAuthPrintOn = V322toV64.Common.CCommon.ChengeBoolean(source.CommonMode.NoAuthPrintOn)
                    .IsNoAuthPullScanOn = V322toV64.Common.CCommon.ChengeBoolean(source.CommonMode.NoAuthPullScanOn)
                End With

                With .AuthMode
                    Dim pstrAuth As String
                    Dim Cnt As Integer
                    ' The auth type text is kept in pstrAuth because later, inside the nested With
                    ' on ServerSetting, it decides whether the server list gets real entries (only
                    ' for Server).
                    pstrAuth = source.AuthMode.AuthType
                    .AuthType = source.AuthMode.AuthType
                    .IsListOn = V322toV64.Common.CCommon.ChengeBoolean(source.AuthMode.ListOn)
                    .AssignedAuthUser = source.AuthMode.AssignedAuthUser
                    .IsPublicUser = V322toV64.Common.CCommon.ChengeBoolean(source.AuthMode.PublicUser)
                    .IsBoxAdmin = V322toV64.Common.CCommon.ChengeBoolean(source.AuthMode.BoxAdmin)

                    With .ServerSetting
                        With .FunctionLimit
                            ' The Is* flags come from v322 text fields through ChengeBoolean. The
                            ' *2 levels below come from the v322 Boolean Is* properties and, on
                            ' the server side, take only the values All or Off.
                            .IsEnablePrint = V322toV64.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrint)
                            .IsEnableScan = V322toV64.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableScan)
                            .IsEnableFaxSend = V322toV64.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend)
                            .IsEnableCopy = V322toV64.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableCopy)
                            .IsEnablePrintSend = V322toV64.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend)
                            .IsEnableBox = V322toV64.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableBox)

                            ' These two are already Boolean in v322 and are copied directly.
                            .IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb
                            .IsEnableAddressManualInput = source.AuthMode.ServerSetting.FunctionLimit.IsEnableAddressManualInput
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

                        ' Mirrors every v322 domain into the v64 domain list with no limit on
                        ' count. The two-argument call resolves to the ConvertList overload that
                        ' copies Index, Entry and domain unchanged. The source list must not be
                        ' Nothing, since its Count is read directly.
                        .ActiveDirectoryDomainInfoList = New DataObjectV64.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList
                        For Cnt = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                            .ActiveDirectoryDomainInfoList.Add( _
                                UserAuth.CAuthSetting.ConvertList( _
                                                        source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Item(Cnt), _
                                                        Nothing))
                        Next
                        ' Starting from position 1 means that if no branch below adds an entry,
                        ' the padding covers positions 1 to 20.
                        index = 1
                        .AuthenticationServerInfoList = New DataObjectV64.Device.UserAuth.Parameter.CAuthenticationServerInfoList
                        ' Real entries are added only for Server authentication. For any other
                        ' auth type, or for a server type not listed below, the list gets padding
                        ' only.
                        If pstrAuth = "Server" Then
                            Select Case source.AuthMode.ServerSetting.ServerType
                                Case "ActiveDirectory"

                                    ' The default server takes the default domain name. The
                                    ' primary domain becomes entry 1 through the CServerSetting
                                    ' overload of ConvertList.
                                    .DefaultServer = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
                                    .AuthenticationServerInfoList.Add(UserAuth.CAuthSetting.ConvertList(source.AuthMode.ServerSetting))

                                    ' Extra domains take positions 2 to 20. The Cnt < 19 test
                                    ' allows at most 19 of them, so with 25 domains only the first
                                    ' 19 are added and index ends at 21. Each extra entry keeps
                                    ' its own v322 Index through the one-argument overload.
                                    index = 2
                                    For Cnt = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                                        If Cnt < 19 Then
                                            .AuthenticationServerInfoList.Add( _
                                            UserAuth.CAuthSetting.ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Item(Cnt)))

                                            index += 1
                                        End If
                                    Next

                                ' Nds and Ntlm each add one primary entry and set the default
                                ' server to 1. The Nds entry gets no Index from ConvertList.
                                Case "Nds"
                                    .DefaultServer = "1"
                                    .AuthenticationServerInfoList.Add(UserAuth.CAuthSetting.ConvertList(source.AuthMode.ServerSetting))
                                    index = 2

                                Case "Ntlm"
                                    .DefaultServer = "1"
                                    .AuthenticationServerInfoList.Add(UserAuth.CAuthSetting.ConvertList(source.AuthMode.ServerSetting))
                                    index = 2
                            End Select
                        End If

                        ' Pads the list with blank entries numbered from index to 20, so it always
                        ' ends with 20 items. Example: ActiveDirectory with 2 extra domains fills
                        ' positions 1 to 3, leaving index at 4, and adds 17 blanks numbered 4 to
                        ' 20. With 19 or more domains index is 21 and no padding is added.
                        If index <= 20 Then
                            Dim paramV64 As DataObjectV64.Device.UserAuth.Parameter.CAuthenticationServerInfo
                            For Cnt = index To 20
                                paramV64 = New DataObjectV64.Device.UserAuth.Parameter.CAuthenticationServerInfo
                                ' A padding entry gets only its position as Index text; no other
                                ' field is set here.
                                paramV64.Index = Cnt.ToString()
                                .AuthenticationServerInfoList.Add(paramV64)

                            Next
                        End If

                    End With
                End With

                With .TrackMode
                    ' The track type and the public user's identity fields, password included, are
                    ' copied one to one.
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

                    ' Each limit group keeps the numeric Limit as it is and turns its text LimitOn
                    ' or Print flags into Booleans.
                    With .TotalPrint
                        .Limit = source.PublicUserSetting.TotalPrint.Limit
                        .IsLimitOn = V322toV64.Common.CCommon.ChengeBoolean(source.PublicUserSetting.TotalPrint.LimitOn)
                    End With

                    With .BwPrint
                        .IsLimitOn = V322toV64.Common.CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.LimitOn)
                        .IsPrint = V322toV64.Common.CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.Print)
                        .Limit = source.PublicUserSetting.BwPrint.Limit
                    End With

                    With .ColorPrint
                        .IsLimitOn = V322toV64.Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.LimitOn)
                        .IsPrint = V322toV64.Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.Print)
                        .Limit = source.PublicUserSetting.ColorPrint.Limit
                    End With

                    With .ColorSend
                        ' Colour send has only the one flag, which later decides between All and
                        ' BlackOnly for scan and fax.
                        .IsSend = V322toV64.Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorSend.Send)
                    End With

                    ' As on the server side, the Is* flags are read from text. The *2 levels are
                    ' then derived from the Boolean Is* flags together with the colour print and
                    ' colour send settings, giving All, BlackOnly or Off.
                    With .FunctionLimit
                        .IsEnablePrint = V322toV64.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrint)
                        .IsEnableScan = V322toV64.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableScan)
                        .IsEnablePrintSend = V322toV64.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrintSend)
                        .IsEnableCopy = V322toV64.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableCopy)
                        .IsEnableFaxSend = V322toV64.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableFaxSend)
                        .IsEnableBox = V322toV64.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableBox)
                        .IsEnableAddressManualInput = source.PublicUserSetting.FunctionLimit.IsEnableAddressManualInput
                        .IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb
                        ' Print, print-send and copy check the print colour flags: colour print
                        ' allowed gives All, otherwise black-and-white print allowed gives
                        ' BlackOnly. If neither is set while the function is enabled, the *2 field
                        ' is not assigned and keeps the value dest already held.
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

                        ' Scan and fax send check ColorSend instead, so an enabled function
                        ' without colour send always gives BlackOnly.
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

            Return dest
        End Function


        ''' <summary>
        ''' ユーザー認証設定データの変換
        ''' </summary>
        ''' <param name="source">ユーザー認証設定データ(v322)</param>
        ''' <param name="dest">ユーザー認証設定データ</param>
        ''' <remarks></remarks>
        Public Shared Function ConvertList(ByVal source As DataObjectV322.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, _
                                             ByRef dest As DataObjectV64.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo _
                                             ) As DataObjectV64.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

            ' Copies Index, Entry and domain one to one, leaving Entry as text, unlike the
            ' server-entry overload. When dest is Nothing a new object is made; the caller here
            ' passes Nothing and keeps the return value.
            If dest Is Nothing Then
                dest = New psa.v4.DataObjectV64.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            End If

            With dest
                .Index = source.Index
                .Entry = source.Entry
                .ActiveDirectoryDomain = source.ActiveDirectoryDomain
            End With

            Return dest

        End Function

        ''' <summary>
        ''' Builds the primary server entry from the v322 server settings as a new object.
        ''' ActiveDirectory and Ntlm give an entry with Index 1, marked as entered and named after
        ''' the domain. Nds only sets IsEntryInfo to False, and any other server type returns the
        ''' entry with nothing set.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As DataObjectV322.Device.UserAuth.Parameter.CServerSetting _
                                             ) As DataObjectV64.Device.UserAuth.Parameter.CAuthenticationServerInfo

            Dim dest As New DataObjectV64.Device.UserAuth.Parameter.CAuthenticationServerInfo

            With dest
                Select Case source.ServerType
                    Case "ActiveDirectory"
                        .Index = "1"
                        .IsEntryInfo = True
                        .ServerName = source.ActiveDirectoryDomain
                        .ServerType = "ActiveDirectory"
                        .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
                        ' Each listed case passes the new entry's flag through SetEditFlag, so a
                        ' Modified flag is stored as Appended.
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

            Return dest

        End Function

        ''' <summary>
        ''' Builds the entry for one extra domain and keeps the source's Index. Entry is read
        ''' with ChengeBoolean.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As DataObjectV322.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectV64.Device.UserAuth.Parameter.CAuthenticationServerInfo

            Dim dest As New DataObjectV64.Device.UserAuth.Parameter.CAuthenticationServerInfo
            With dest
                .Index = source.Index
                .IsEntryInfo = V322toV64.Common.CCommon.ChengeBoolean(source.Entry)
                .ServerType = "ActiveDirectory"
                .ServerName = source.ActiveDirectoryDomain
                .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
                ' Gets the same edit-flag marking as the primary entry.
                SetEditFlag(.EditFlag)
            End With

            Return dest

        End Function

        ''' <summary>
        ''' Marks a newly built server entry: a Modified flag becomes Appended, and every other flag
        ''' is left unchanged. Because the argument is ByRef, the change reaches the entry's
        ''' EditFlag.
        ''' </summary>
        Private Shared Sub SetEditFlag(ByRef enmEditFlag As DataObjectV64.Device.Common.CEnumDefine.EEditFlag)

            Select Case enmEditFlag
                Case psa.v4.DataObjectV64.Device.Common.CEnumDefine.EEditFlag.Modified
                    enmEditFlag = psa.v4.DataObjectV64.Device.Common.CEnumDefine.EEditFlag.Appended

            End Select

        End Sub

    End Class

End Namespace
