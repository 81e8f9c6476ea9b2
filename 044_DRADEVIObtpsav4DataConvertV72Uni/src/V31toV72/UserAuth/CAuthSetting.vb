' Converts a V31 user-authentication setting into its V72 form, field by field. ConvertItem does
' most of the work: it fills the target's common mode, auth mode, track mode and public-user
' sections, turns string flags into booleans with CCommon.ChengeBoolean, and maps the edit flag
' with CCommon.GetEditFlag. It delegates to three ConvertList overloads, chosen by argument type,
' to build domain entries and authentication server entries. Those overloads call SetEditFlag,
' which changes a Registered flag to Appended. The authentication server list always ends up with
' twenty entries: real servers come first and blank numbered placeholders fill the rest.
Imports DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.Parameter
Imports CAuthSetting_V31 = DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.CAuthSetting
Imports CAuthSetting_V72 = DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.CAuthSetting
Imports CActiveDirectoryDomainInfo_V31 = DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
Imports CActiveDirectoryDomainInfo_V72 = DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
Imports CServerSetting_V31 = DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.Parameter.CServerSetting
Imports CAuthenticationServerInfo_V72 = DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.Parameter.CAuthenticationServerInfo
Imports CEnumDefine_V72 = DRADEVIO.bt.psa.v4.DataObjectV72.Device.Common.CEnumDefine

''' <summary>
''' UserAuth設定内容クラス
''' </summary>
''' <remarks></remarks>
Namespace V31toV72.UserAuth
    Public Class CAuthSetting

        ''' <summary>
        ''' アイテム毎の値を設定する(項目レベル)
        ''' </summary>
        ''' <param name="source">変換元データオブジェクト</param>
        ''' <param name="dest">変換先データオブジェクト</param>
        ''' <returns>変換先データオブジェクト</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As CAuthSetting_V31, ByRef dest As CAuthSetting_V72) As CAuthSetting_V72

            '/* 2008/05/00 Sprint1 No.1 ↓↓↓ */
            Dim idx As Integer = 0
            ' Holds the source AuthType, which the Select Case that builds
            ' AuthenticationServerInfoList branches on.
            Dim authMode_AuthType As String = Nothing
            '/* 2008/05/00 Sprint1 No.1 ↑↑↑ */

            If dest Is Nothing Then
                ' dest is ByRef, so the caller's variable points to this new instance afterwards.
                ' An existing dest is not replaced but overwritten field by field.
                dest = New CAuthSetting_V72
            End If

            With dest

                ' 2008/03/26 Sprint1 No.34 ↓↓↓
                .EditFlag = UnityToUnity.V31toV72.Common.CCommon.GetEditFlag(source.EditFlag)
                ' 2008/03/26 Sprint1 No.34 ↑↑↑

                With .CommonMode
                    .LimitAction = source.CommonMode.LimitAction
                    ' ChengeBoolean maps an empty or missing string to False. Non-empty text that
                    ' CBool cannot read throws and stops the conversion partway, leaving dest only
                    ' partly filled.
                    .IsNoAuthPrintOn = UnityToUnity.V31toV72.Common.CCommon.ChengeBoolean(source.CommonMode.NoAuthPrintOn)
                    .IsNoAuthPullScanOn = UnityToUnity.V31toV72.Common.CCommon.ChengeBoolean(source.CommonMode.NoAuthPullScanOn)
                End With

                ' 2009/04/09 Add Sprint1 No.39 ↓
                Dim intEnableScanServerNo As Integer
                With .AuthMode
                    '/* 2008/05/08 Sprint1 No.1 ↓↓↓ */
                    authMode_AuthType = source.AuthMode.AuthType
                    '/* 2008/05/08 Sprint1 No.1 ↑↑↑ */
                    .AuthType = source.AuthMode.AuthType
                    .IsListOn = UnityToUnity.V31toV72.Common.CCommon.ChengeBoolean(source.AuthMode.ListOn)
                    .AssignedAuthUser = source.AuthMode.AssignedAuthUser
                    .IsPublicUser = UnityToUnity.V31toV72.Common.CCommon.ChengeBoolean(source.AuthMode.PublicUser)
                    .IsBoxAdmin = UnityToUnity.V31toV72.Common.CCommon.ChengeBoolean(source.AuthMode.BoxAdmin)

                    '/* 2008/05/16 Sprint1 No.1 ↓↓↓ */
                    With .ServerSetting

                        With .FunctionLimit
                            ' The Is* booleans here come from the source's string flags. The *2
                            ' values below are instead derived from the source's own IsEnable*
                            ' properties, not from the values just set.
                            .IsEnablePrint = UnityToUnity.V31toV72.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrint)
                            .IsEnableScan = UnityToUnity.V31toV72.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableScan)
                            .IsEnableFaxSend = UnityToUnity.V31toV72.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend)
                            .IsEnableCopy = UnityToUnity.V31toV72.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableCopy)
                            .IsEnablePrintSend = UnityToUnity.V31toV72.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend)
                            .IsEnableBox = UnityToUnity.V31toV72.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableBox)
                            'EnableCopy2--------Start
                            If source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = True Then
                                ' Server function limits have only two states: a true source flag
                                ' gives "All", anything else gives "Off". There is no "BlackOnly"
                                ' case as in the public-user block.
                                .EnableCopy2 = "All"
                            Else
                                .EnableCopy2 = "Off"
                            End If
                            'EnableCopy2--------End
                            'EnableScan2--------Start
                            If source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = True Then
                                .EnableScan2 = "All"
                            Else
                                .EnableScan2 = "Off"
                            End If
                            'EnableScan2--------End
                            'EnablePrintSend2--------Start
                            If source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = True Then
                                .EnablePrintSend2 = "All"
                            Else
                                .EnablePrintSend2 = "Off"
                            End If
                            'EnablePrintSend2--------End
                            'EnableFaxSend2--------Start
                            If source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = True Then
                                .EnableFaxSend2 = "All"
                            Else
                                .EnableFaxSend2 = "Off"
                            End If
                            'EnableFaxSend2--------End
                            'EnablePrint2 display--------Start
                            If source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = True Then
                                .EnablePrint2 = "All"
                            Else
                                .EnablePrint2 = "Off"
                            End If
                            'EnablePrint2 display--------End
                        End With

                        '/* 2008/05/20 Sprint1 No.13 ↓↓↓ */
                        .ServerType = source.AuthMode.ServerSetting.ServerType
                        '/* 2008/05/20 Sprint1 No.13 ↑↑↑ */
                        .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
                        ' Domain, tree and context strings are copied unchanged.
                        ' ConvertList(CServerSetting) later reads the source's
                        ' ActiveDirectoryDomain or NtlmDomain again to name the first server
                        ' entry.
                        .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
                        .NdsTree = source.AuthMode.ServerSetting.NdsTree
                        .NdsContext = source.AuthMode.ServerSetting.NdsContext
                        .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword

                        ' 2008/11/13 Add Sprint1 No.28 ↓
                        .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
                        ' 2008/11/13 Add Sprint1 No.28 ↑

                        .ActiveDirectoryDomainInfoList = New CActiveDirectoryDomainInfoList
                        ' Every source domain entry is copied into a fresh list, with no count
                        ' limit. Passing Nothing for dest makes the two-argument ConvertList
                        ' overload create a new V72 object for each entry.
                        For idx = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                            .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Item(idx), Nothing))
                        Next
                        '/* 2008/05/20 Sprint1 No.13 ↓↓↓ */
                        intEnableScanServerNo = 1   ' Nextの次の位置にデータ作成するため
                        ' AuthenticationServerInfoList is built as exactly twenty entries, and
                        ' intEnableScanServerNo tracks the first index still to be filled with a
                        ' blank placeholder. Example: ActiveDirectory with three domains gives one
                        ' server entry and three domain entries, the counter reaches 5, and
                        ' placeholders 5 to 20 follow, making twenty in total.
                        .AuthenticationServerInfoList = New CAuthenticationServerInfoList
                        ' 2013/09/25 3rdトレイ対応 ↓
                        ' switch (xxx)をSelect Caseに変更
                        Select Case authMode_AuthType
                            Case "Server"
                                Select Case source.AuthMode.ServerSetting.ServerType
                                    Case "ActiveDirectory"
                                        ' The one-argument ServerSetting overload builds entry one
                                        ' from the primary domain. The domain entries that follow
                                        ' start the counter at 2.
                                        .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                        intEnableScanServerNo = 2
                                        '/* 2008/07/25  Sprint1-2  No.12-2 ↓↓↓ */
                                        For idx = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                                            ' Only the first 19 domain entries are added, so with
                                            ' the primary entry the list never goes past 20. With
                                            ' 25 domains the counter stops at 21 and the
                                            ' placeholder loop is skipped.
                                            If idx < 19 Then
                                                ' This one-argument call resolves to the overload
                                                ' that takes a domain entry and returns a
                                                ' CAuthenticationServerInfo, not the domain-info
                                                ' overload used for ActiveDirectoryDomainInfoList.
                                                .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Item(idx)))
                                                intEnableScanServerNo = intEnableScanServerNo + 1
                                            End If
                                        Next
                                        '/* 2008/07/25  Sprint1-2  No.12-2 ↑↑↑ */
                                    Case "Nds"
                                        ' Nds and Ntlm each add a single server entry, leaving
                                        ' placeholders 2 to 20.
                                        .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                        intEnableScanServerNo = 2
                                    Case "Ntlm"
                                        .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                        intEnableScanServerNo = 2
                                    ' Unknown server types, and any auth type other than "Server",
                                    ' add nothing here. The counter stays 1, so all twenty entries
                                    ' are placeholders.
                                    Case Else
                                End Select
                        End Select
                        '/* 2008/05/20 Sprint1 No.13 ↑↑↑ */
                        If intEnableScanServerNo <= 20 Then
                            '/* 2008/06/12 Sprint1 No.34 ↓↓↓ */
                            For idx = intEnableScanServerNo To 20
                                ' A new object on each pass keeps every placeholder distinct. Only
                                ' its Index is set, as the loop counter in text form, for example
                                ' "7".
                                Dim auth As New CAuthenticationServerInfo
                                auth.Index = idx.ToString()
                                .AuthenticationServerInfoList.Add(auth)
                            Next
                            '/* 2008/06/12 Sprint1 No.34 ↑↑↑ */
                        End If
                    End With
                    '/* 2008/05/16 Sprint1 No.1 ↓↓↓ */

                End With

                ' Only TrackType is carried over from the track mode.
                With .TrackMode
                    '/* 2008/05/00 Sprint1 No.1 ↓↓↓ */
                    .TrackType = source.TrackMode.TrackType
                    '/* 2008/05/00 Sprint1 No.1 ↓↓↓ */
                End With

                ' Public-user identity fields, the password strings included, are copied as the
                ' same string values with no conversion.
                With .PublicUserSetting
                    .AuthNo = source.PublicUserSetting.AuthNo
                    .UserType = source.PublicUserSetting.UserType
                    .Address = source.PublicUserSetting.Address
                    .UserName = source.PublicUserSetting.UserName
                    '/* 2008/05/08 Sprint1 No.18 ↓↓↓ */
                    .OverWritePassword = source.PublicUserSetting.OverWritePassword
                    '/* 2008/05/08 Sprint1 No.18 ↑↑↑ */
                    .Password = source.PublicUserSetting.Password
                    .TargetTrackType = source.PublicUserSetting.TargetTrackType
                    .TrackID = source.PublicUserSetting.TrackID
                    '/* 2008/04/25 Sprint1 No.8 ↓↓↓ */
                    .TrackName = source.PublicUserSetting.TrackName
                    '/* 2008/04/25 Sprint1 No.8 ↑↑↑ */
                    With .FunctionLimit
                        .IsEnablePrint = UnityToUnity.V31toV72.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrint)
                        .IsEnableScan = UnityToUnity.V31toV72.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableScan)
                        .IsEnablePrintSend = UnityToUnity.V31toV72.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrintSend)
                        .IsEnableCopy = UnityToUnity.V31toV72.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableCopy)
                        .IsEnableFaxSend = UnityToUnity.V31toV72.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableFaxSend)
                        .IsEnableBox = UnityToUnity.V31toV72.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableBox)
                        'EnablePrint2----------------------------Start
                        '/* 2008/05/6 Sprint1 No.2 ↓↓↓ */
                        If source.PublicUserSetting.FunctionLimit.IsEnablePrint = True Then

                            ' Print permission is graded by the source's ColorPrint and BwPrint
                            ' IsPrint properties: colour allowed gives "All", and black-and-white
                            ' only gives "BlackOnly". These are read from source, so converting
                            ' dest.ColorPrint and dest.BwPrint further down does not change the
                            ' result.
                            If source.PublicUserSetting.ColorPrint.IsPrint = True Then
                                .EnablePrint2 = "All"
                            Else
                                If source.PublicUserSetting.BwPrint.IsPrint = True Then
                                    ' When print is enabled but neither colour nor black-and-white
                                    ' printing is allowed, EnablePrint2 is not assigned and keeps
                                    ' whatever value dest already held.
                                    .EnablePrint2 = "BlackOnly"
                                End If
                            End If
                        Else
                            .EnablePrint2 = "Off"
                        End If
                        '/* 2008/05/6 Sprint1 No.2 ↑↑↑ */
                        'EnablePrint2----------------------------End

                        'EnablePrintSend2----------------------------Start
                        If source.PublicUserSetting.FunctionLimit.IsEnablePrintSend = True Then

                            ' Print-send follows the same three-way rule as EnablePrint2,
                            ' including leaving the value untouched when neither print kind is
                            ' allowed.
                            If source.PublicUserSetting.ColorPrint.IsPrint = True Then
                                .EnablePrintSend2 = "All"
                            Else
                                If source.PublicUserSetting.BwPrint.IsPrint = True Then
                                    .EnablePrintSend2 = "BlackOnly"
                                End If
                            End If
                        Else
                            .EnablePrintSend2 = "Off"
                        End If
                        'EnablePrintSend2----------------------------End

                        'EnableScan2----------------------------Start
                        If source.PublicUserSetting.FunctionLimit.IsEnableScan = True Then

                            ' Scan is graded only by ColorSend and falls back to "BlackOnly"
                            ' without colour send. An enabled scan therefore never leaves
                            ' EnableScan2 unset.
                            If source.PublicUserSetting.ColorSend.IsSend = True Then
                                .EnableScan2 = "All"
                            Else
                                .EnableScan2 = "BlackOnly"
                            End If
                        Else
                            .EnableScan2 = "Off"
                        End If
                        'EnableScan2----------------------------End

                        'EnableCopy2----------------------------Start
                        'Copyは基本的にPrint系なので、EnablePrint類と同じ条件で作ります.2008/03/25
                        If source.PublicUserSetting.FunctionLimit.IsEnableCopy = True Then

                            If source.PublicUserSetting.ColorPrint.IsPrint = True Then
                                .EnableCopy2 = "All"
                            Else
                                ' With copy enabled but neither print kind allowed, EnableCopy2 is
                                ' left as it was.
                                If source.PublicUserSetting.BwPrint.IsPrint = True Then
                                    .EnableCopy2 = "BlackOnly"
                                End If
                            End If
                        Else
                            .EnableCopy2 = "Off"
                        End If
                        'EnableCopy2----------------------------End

                        'EnableFaxSend2----------------------------Start
                        If source.PublicUserSetting.FunctionLimit.IsEnableFaxSend = True Then

                            ' Fax send uses the same two-way colour rule as scan: "All" with
                            ' colour send, otherwise "BlackOnly".
                            If source.PublicUserSetting.ColorSend.IsSend = True Then
                                .EnableFaxSend2 = "All"
                            Else
                                .EnableFaxSend2 = "BlackOnly"
                            End If
                        Else
                            .EnableFaxSend2 = "Off"
                        End If
                        'EnableFaxSend2----------------------------End

                    End With

                    With .TotalPrint
                        ' Limits are copied as given, and only the on/off flags pass through
                        ' ChengeBoolean.
                        .Limit = source.PublicUserSetting.TotalPrint.Limit
                        .IsLimitOn = UnityToUnity.V31toV72.Common.CCommon.ChengeBoolean(source.PublicUserSetting.TotalPrint.LimitOn)
                    End With
                    With .BwPrint
                        .IsLimitOn = UnityToUnity.V31toV72.Common.CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.LimitOn)
                        .IsPrint = UnityToUnity.V31toV72.Common.CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.Print)
                        .Limit = source.PublicUserSetting.BwPrint.Limit
                    End With
                    With .ColorPrint
                        .IsLimitOn = UnityToUnity.V31toV72.Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.LimitOn)
                        .IsPrint = UnityToUnity.V31toV72.Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.Print)
                        .Limit = source.PublicUserSetting.ColorPrint.Limit
                    End With
                    With .ColorSend
                        .IsSend = UnityToUnity.V31toV72.Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorSend.Send)
                    End With
                End With

            End With

            ' Returns the same object that dest now holds, so callers may use either the return
            ' value or the ByRef argument.
            Return dest

        End Function


        ''' <summary>
        ''' アクティブディレクトリドメイン情報アイテムクラス変換(項目レベル)
        ''' </summary>
        ''' <param name="source">変換元データオブジェクト</param>
        ''' <param name="dest">変換先データオブジェクト</param>
        ''' <returns>変換先データオブジェクト</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertList(ByVal source As CActiveDirectoryDomainInfo_V31, _
                                           ByRef dest As CActiveDirectoryDomainInfo_V72) As CActiveDirectoryDomainInfo_V72
            ' When dest is Nothing, as in the call that fills ActiveDirectoryDomainInfoList, a
            ' fresh V72 domain object is created. Index, Entry and the domain are then copied as
            ' plain values, with Entry kept as text.
            If dest Is Nothing Then
                dest = New CActiveDirectoryDomainInfo_V72
            End If

            With dest
                .Index = source.Index
                .Entry = source.Entry
                .ActiveDirectoryDomain = source.ActiveDirectoryDomain
            End With

            Return dest
        End Function

        ''' <summary>
        ''' Builds the primary authentication server entry from the V31 server setting.
        ''' ActiveDirectory and Ntlm entries get Index "1", are marked as entries and take their
        ''' domain as server name. An Nds entry only gets IsEntryInfo set to False, leaving Index,
        ''' name and type as the new object's defaults.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As CServerSetting_V31) As CAuthenticationServerInfo_V72
            '/* 2008/05/20 Sprint1 No.13 ↓↓↓ */
            Dim objServerInfo As CAuthenticationServerInfo_V72 = New CAuthenticationServerInfo_V72

            With objServerInfo
                ' 2013/09/25 3rdトレイ対応 ↓
                ' switch (xxx)をSelect Caseに変更
                Select Case source.ServerType
                    Case "ActiveDirectory"
                        .Index = "1"
                        .IsEntryInfo = True
                        .ServerName = source.ActiveDirectoryDomain
                        .ServerType = "ActiveDirectory"
                        '/* 2008/05/21 Sprint1 No.31 start */
                        .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
                        ' EditFlag is a property passed ByRef, so VB reads it, lets SetEditFlag
                        ' change it, and writes the result back.
                        SetEditFlag(.EditFlag)
                        '/* 2008/05/21 Sprint1 No.31 end */

                    Case "Nds"
                        .IsEntryInfo = False
                        '/* 2008/05/21 Sprint1 No.31 start */
                        SetEditFlag(.EditFlag)
                        '/* 2008/05/21 Sprint1 No.31 end */

                    Case "Ntlm"
                        .Index = "1"
                        .IsEntryInfo = True
                        .ServerType = "Ntlm"
                        .ServerName = source.NtlmDomain
                        '/* 2008/06/04 Sprint1 No.9 ↓↓↓ */
                        .NtlmInfo.NtlmDomain = source.NtlmDomain
                        '/* 2008/06/04 Sprint1 No.9 ↑↑↑ */
                        SetEditFlag(.EditFlag)
                    ' An unknown server type returns the new object with none of these fields set.
                    Case Else
                End Select
                '/* 2008/05/20 Sprint1 No.13 ↑↑↑ */
            End With

            Return objServerInfo
        End Function

        ''' <summary>
        ''' Turns one V31 domain entry into an ActiveDirectory authentication server entry, keeping
        ''' the source Index and naming the server after the domain. Entry goes through
        ''' ChengeBoolean, so an empty Entry string gives IsEntryInfo False.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As CActiveDirectoryDomainInfo_V31) As CAuthenticationServerInfo_V72

            Dim objServerInfo As CAuthenticationServerInfo_V72 = New CAuthenticationServerInfo_V72
            With objServerInfo
                .Index = source.Index
                .IsEntryInfo = UnityToUnity.V31toV72.Common.CCommon.ChengeBoolean(source.Entry)
                .ServerType = "ActiveDirectory"
                .ServerName = source.ActiveDirectoryDomain
                .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
                SetEditFlag(.EditFlag)
            End With

            Return objServerInfo

        End Function ' ConvertList()

        ''' <summary>
        ''' Changes Registered to Appended. Every other value, Modified and Deleted included, is
        ''' left as it is.
        ''' </summary>
        Private Shared Sub SetEditFlag(ByRef enmEditFlag As CEnumDefine_V72.EEditFlag)
            Select Case enmEditFlag
                Case CEnumDefine_V72.EEditFlag.Registered
                    enmEditFlag = CEnumDefine_V72.EEditFlag.Appended
                Case Else
            End Select
        End Sub

    End Class
End Namespace
