' Converts a v3 user-authentication setting object into its v5 form. ConvertItem walks the source
' section by section: common mode, auth mode with its server settings, track mode, and the public
' user. It turns string switches into Booleans through CCommon.ChengeBoolean and derives the newer
' 'All'/'BlackOnly'/'Off' function-limit strings from the v3 Boolean properties. The ConvertList
' overloads build per-server entries: they copy Active Directory domain entries, or turn the
' server setting or a domain entry into an authentication-server record whose Registered edit flag
' SetEditFlag changes to Modified. The server list is then padded with blank records until it
' reaches index 20.
Namespace V30toV50.UserAuth
Public Class CAuthSetting
    ''' <summary>
    ''' データ(ユーザー認証設定情報)コンバートロジック
    ''' </summary>
    ''' <param name="source"></param>
    ''' <param name="dest"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CAuthSetting, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.CAuthSetting) As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.CAuthSetting
        ' intIndex is reused by every loop below. intSeq tracks the next free server-record index,
        ' counting from 1.
        Dim intIndex As Int32 = 0
        Dim intSeq As Int32 = 0
        ' strTag keeps the v3 authentication type so the server-list step can still test it from
        ' inside the nested With blocks.
        Dim strTag As String

        ' dest is ByRef: when the caller passes Nothing, a new v5 object is created and also lands
        ' in the caller's variable. Otherwise the caller's existing object is filled in place.
        If dest Is Nothing Then
            dest = New DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.CAuthSetting
        End If

        With dest
            ' The flag is translated member by member rather than cast, because the v3 and v5
            ' enums are distinct types.
            .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

            With .CommonMode
                .LimitAction = source.CommonMode.LimitAction
                ' v3 holds these switches as strings. An empty string becomes False, while text
                ' that is not a Boolean makes ChengeBoolean throw, which aborts the whole
                ' conversion.
                .IsNoAuthPrintOn = Common.CCommon.ChengeBoolean(source.CommonMode.NoAuthPrintOn)
                .IsNoAuthPullScanOn = Common.CCommon.ChengeBoolean(source.CommonMode.NoAuthPullScanOn)
            End With

            With .AuthMode
                strTag = source.AuthMode.AuthType
                .AuthType = source.AuthMode.AuthType
                .IsListOn = Common.CCommon.ChengeBoolean(source.AuthMode.ListOn)
                .AssignedAuthUser = source.AuthMode.AssignedAuthUser
                .IsPublicUser = Common.CCommon.ChengeBoolean(source.AuthMode.PublicUser)
                .IsBoxAdmin = Common.CCommon.ChengeBoolean(source.AuthMode.BoxAdmin)

                With .ServerSetting
                    With .FunctionLimit
                        ' Both the v3 string fields (EnablePrint, …) and the v3 Boolean properties
                        ' (IsEnablePrint, …) are read here. The strings feed the v5 Booleans, and
                        ' the Booleans decide the *2 strings below.
                        .IsEnablePrint = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrint)
                        .IsEnableScan = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableScan)
                        .IsEnableFaxSend = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend)
                        .IsEnableCopy = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableCopy)
                        .IsEnablePrintSend = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend)
                        .IsEnableBox = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableBox)
                        ' Server-level limits carry no colour distinction, so each function
                        ' becomes either 'All' or 'Off', never 'BlackOnly'.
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
                    ' The connection values are copied unchanged. The server records built below
                    ' read them again from the source, not from these v5 fields.
                    .ServerType = source.AuthMode.ServerSetting.ServerType
                    .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
                    .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
                    .NdsTree = source.AuthMode.ServerSetting.NdsTree
                    .NdsContext = source.AuthMode.ServerSetting.NdsContext
                    .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword
                    .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain

                    ' A new list replaces whatever dest held, so converting into an existing dest
                    ' twice does not duplicate entries.
                    .ActiveDirectoryDomainInfoList = New DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList
                    For intIndex = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                        ' Passing Nothing makes the overload create a new v5 domain entry for each
                        ' source entry, keeping the source order.
                        .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(intIndex), Nothing))
                    Next

                    ' intSeq restarts at 1. If no server record is added, it stays 1 and the
                    ' padding below fills indexes 1 to 20.
                    intSeq = 1
                    .AuthenticationServerInfoList = New DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CAuthenticationServerInfoList
                    ' Server records are built only when the v3 authentication type equals the
                    ' exact string "Server". For any other type, the list holds only the padding
                    ' entries.
                    If strTag = "Server" Then

                        ' A ServerType other than these three adds no record, leaves intSeq at 1
                        ' and leaves DefaultServer unassigned.
                        Select Case source.AuthMode.ServerSetting.ServerType
                            Case "ActiveDirectory"
                                ' For Active Directory the default server is the default domain
                                ' name, while Nds and Ntlm use the fixed value "1".
                                .DefaultServer = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
                                ' The main domain becomes the record with Index "1", and the
                                ' listed domains follow it.
                                .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                intSeq = 2
                                For intIndex = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                                    ' Only the first 19 domain entries become records, so together
                                    ' with the main record there are at most 20. For example, 25
                                    ' entries add records for entries 0 to 18, intSeq ends at 21
                                    ' and no padding is added. Each added record keeps its source
                                    ' entry's Index rather than taking intSeq.
                                    If intIndex < 19 Then
                                        .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(intIndex)))
                                        intSeq = intSeq + 1
                                    End If
                                Next
                            Case "Nds"
                                .DefaultServer = "1"
                                .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                intSeq = 2
                            Case "Ntlm"
                                .DefaultServer = "1"
                                .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                intSeq = 2
                        End Select

                    End If

                    ' V20最大数まで足りない場合は追加する
                    If intSeq <= 20 Then
                        ' Padding records carry only an Index, running from intSeq to 20. For
                        ' example, after an Nds record intSeq is 2, so 19 blank records with
                        ' indexes "2" to "20" are appended, giving 20 in all.
                        For intIndex = intSeq To 20
                            ' A new object is created on each pass, so each padding record is a
                            ' separate instance.
                            Dim objAuthenticationServerInfo As New DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CAuthenticationServerInfo
                            objAuthenticationServerInfo.Index = intIndex.ToString
                            .AuthenticationServerInfoList.Add(objAuthenticationServerInfo)
                        Next
                    End If
                End With

            End With

            With .TrackMode
                .TrackType = source.TrackMode.TrackType
            End With

            With .PublicUserSetting
                ' Identity and tracking fields, including the password, are copied as they stand
                ' with no conversion.
                .AuthNo = source.PublicUserSetting.AuthNo
                .UserType = source.PublicUserSetting.UserType
                .Address = source.PublicUserSetting.Address
                .UserName = source.PublicUserSetting.UserName
                .OverWritePassword = source.PublicUserSetting.OverWritePassword
                .Password = source.PublicUserSetting.Password
                .TargetTrackType = source.PublicUserSetting.TargetTrackType
                .TrackID = source.PublicUserSetting.TrackID
                .TrackName = source.PublicUserSetting.TrackName

                With .FunctionLimit
                    ' As in the server limits, the v3 strings set the v5 Booleans, while the v3
                    ' Boolean properties drive the *2 strings.
                    .IsEnablePrint = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrint)
                    .IsEnableScan = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableScan)
                    .IsEnablePrintSend = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrintSend)
                    .IsEnableCopy = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableCopy)
                    .IsEnableFaxSend = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableFaxSend)
                    .IsEnableBox = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableBox)

                    ' Print, print-send and copy are graded by the v3 print permissions. Colour
                    ' printing allowed gives 'All'; failing that, black-and-white allowed gives
                    ' 'BlackOnly'. For example, with IsEnablePrint True, ColorPrint.IsPrint False
                    ' and BwPrint.IsPrint True, the result is 'BlackOnly'. With neither allowed,
                    ' EnablePrint2 is not assigned and keeps any value dest already had.
                    If source.PublicUserSetting.FunctionLimit.IsEnablePrint Then
                        If source.PublicUserSetting.ColorPrint.IsPrint Then
                            .EnablePrint2 = "All"
                        ElseIf (source.PublicUserSetting.BwPrint.IsPrint) Then
                            .EnablePrint2 = "BlackOnly"
                        End If
                        '設定なし（x無効の場合x）
                    Else
                        .EnablePrint2 = "Off"
                    End If
                    If source.PublicUserSetting.FunctionLimit.IsEnablePrintSend Then
                        If source.PublicUserSetting.ColorPrint.IsPrint Then
                            .EnablePrintSend2 = "All"
                        ElseIf (source.PublicUserSetting.BwPrint.IsPrint) Then
                            .EnablePrintSend2 = "BlackOnly"
                        End If
                        '設定なし（x無効の場合x）
                    Else
                        .EnablePrintSend2 = "Off"
                    End If
                    If source.PublicUserSetting.FunctionLimit.IsEnableScan Then
                        ' Scan and fax send depend only on colour send: when it is off they fall
                        ' back to 'BlackOnly'. So these two always receive a value when the
                        ' function is enabled.
                        If source.PublicUserSetting.ColorSend.IsSend Then
                            .EnableScan2 = "All"
                        Else
                            .EnableScan2 = "BlackOnly"
                        End If
                        '設定なし（x無効の場合x）
                    Else
                        .EnableScan2 = "Off"
                    End If
                    If source.PublicUserSetting.FunctionLimit.IsEnableCopy Then
                        If source.PublicUserSetting.ColorPrint.IsPrint Then
                            .EnableCopy2 = "All"
                        ElseIf (source.PublicUserSetting.BwPrint.IsPrint) Then
                            .EnableCopy2 = "BlackOnly"
                        End If
                        '設定なし（x無効の場合x）
                    Else
                        .EnableCopy2 = "Off"
                    End If
                    If source.PublicUserSetting.FunctionLimit.IsEnableFaxSend Then
                        If source.PublicUserSetting.ColorSend.IsSend Then
                            .EnableFaxSend2 = "All"
                        Else
                            .EnableFaxSend2 = "BlackOnly"
                        End If
                        '設定なし（x無効の場合x）
                    Else
                        .EnableFaxSend2 = "Off"
                    End If
                End With

                ' These sections are filled after the *2 strings. That order does not matter,
                ' because the grading above read the v3 source objects, not these v5 ones.
                With .TotalPrint
                    .Limit = source.PublicUserSetting.TotalPrint.Limit
                    .IsLimitOn = Common.CCommon.ChengeBoolean(source.PublicUserSetting.TotalPrint.LimitOn)
                End With

                With .BwPrint
                    .IsLimitOn = Common.CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.LimitOn)
                    .IsPrint = Common.CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.Print)
                    ' Limits are copied unchanged. Only the on/off switches go through the
                    ' string-to-Boolean conversion.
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
            End With
        End With

        ' The same object is returned and also left in the ByRef dest, so callers may use either.
        Return dest

    End Function

    ''' <summary>
    ''' LDAP ActiveDirectory情報一覧情報コンバートロジック
    ''' </summary>
    ''' <param name="source"></param>
    ''' <param name="dest"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
        ' The list loop in ConvertItem always passes Nothing, so a new entry is created for each
        ' call. Index, Entry and the domain are copied unchanged.
        If dest Is Nothing Then
            dest = New DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
        End If
        With dest
            .Index = source.Index
            .Entry = source.Entry
            .ActiveDirectoryDomain = source.ActiveDirectoryDomain
        End With
        Return dest
    End Function

    ''' <summary>
    ''' 認証サーバー情報コンバートロジック
    ''' </summary>
    ''' <param name="source"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CServerSetting) As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CAuthenticationServerInfo
        ' Every recognised server type yields a single record with Index "1" marked as an entry.
        ' Which source field becomes ServerName depends on the type: the AD domain, the NDS tree
        ' or the NTLM domain.
        Dim objAuthenticationServerInfo As New DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CAuthenticationServerInfo

        With objAuthenticationServerInfo
            ' For a ServerType outside these three, the new record is returned with only the
            ' values its constructor gives.
            Select Case source.ServerType
                Case "ActiveDirectory"
                    .Index = "1"
                    .IsEntryInfo = True
                    .ServerName = source.ActiveDirectoryDomain
                    .ServerType = "ActiveDirectory"
                    .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
                    ' SetEditFlag receives the newly built record's flag and switches Registered
                    ' to Modified, so the record is treated as changed.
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
    ''' 認証サーバー情報コンバートロジック
    ''' </summary>
    ''' <param name="source"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CAuthenticationServerInfo
        ' Unlike the server-setting overload, Index comes from the source entry and IsEntryInfo is
        ' converted from the Entry string. An empty Entry therefore gives IsEntryInfo False.
        Dim objAuthenticationServerInfo As New DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CAuthenticationServerInfo
        With objAuthenticationServerInfo
            .Index = source.Index
            .IsEntryInfo = Common.CCommon.ChengeBoolean(source.Entry)
            .ServerType = "ActiveDirectory"
            .ServerName = source.ActiveDirectoryDomain
            .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
            SetEditFlag(.EditFlag)
        End With
        Return objAuthenticationServerInfo
    End Function
    ''' <summary>
    ''' エディットフラグ設定
    ''' </summary>
    ''' <param name="enmEditFlag"></param>
    ''' <remarks></remarks>
    Private Shared Sub SetEditFlag(ByRef enmEditFlag As DRADEVIO.bt.psa.v4.DataObjectV50.Device.Common.CEnumDefine.EEditFlag)
        ' Only Registered changes, to Modified; every other flag passes through. The parameter is
        ' ByRef, and VB copies the new value back even when a property such as .EditFlag is
        ' passed.
        Select Case enmEditFlag
            Case DRADEVIO.bt.psa.v4.DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Registered
                enmEditFlag = DRADEVIO.bt.psa.v4.DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Modified
        End Select
    End Sub

End Class
End Namespace
