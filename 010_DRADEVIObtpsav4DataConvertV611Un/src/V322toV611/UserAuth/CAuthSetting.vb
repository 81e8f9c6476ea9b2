' Converts V322 user-authentication settings into the V611 model. ConvertItem fills the
' destination's nested settings and turns V322 string flags into Booleans with
' CCommon.ChengeBoolean. It derives the V611 "All"/"BlackOnly"/"Off" level fields from the old
' Boolean flags. It also rebuilds the authentication server list: a primary server entry, then
' Active Directory domain entries, then blank entries up to index 20. The ConvertList overloads
' map a single domain or server setting. SetEditFlag adjusts the edit flag of each server entry
' they build.
Imports System

Imports DRADEVIO.bt.psa.v4.DataObjectV611.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV611.Device.Common

Namespace V322toV611.UserAuth

    Public Class CAuthSetting

        ''' <summary>
        ''' Writes into dest's existing nested objects (CommonMode, AuthMode, ServerSetting and so
        ''' on) without creating them, so those must be non-Nothing before this runs. dest itself is
        ''' created when Nothing and returned through both ByRef and the return value.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.CAuthSetting, _
                         ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV611.Device.UserAuth.CAuthSetting) As DRADEVIO.bt.psa.v4.DataObjectV611.Device.UserAuth.CAuthSetting

            ' One counter shared by the domain-copy loop, the Active Directory server loop and the
            ' padding loop. Each For resets it.
            Dim intForCount As Integer = 0

            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV611.Device.UserAuth.CAuthSetting
            End If

            With dest

                ' Flags that GetEditFlag does not list come back as 0.
                .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

                ' CommonMode
                With .CommonMode
                    .LimitAction = source.CommonMode.LimitAction
                    ' The V322 CommonMode flags are strings. An empty value becomes False.
                    .IsNoAuthPrintOn = Common.CCommon.ChengeBoolean(source.CommonMode.NoAuthPrintOn)
                    .IsNoAuthPullScanOn = Common.CCommon.ChengeBoolean(source.CommonMode.NoAuthPullScanOn)
                End With

                ' AuthMode
                Dim strAuthType As String = ""
                With .AuthMode
                    ' The source auth type is kept in a local so the later check for "Server"
                    ' reads the V322 value, not a dest member reached through the nested With
                    ' blocks.
                    strAuthType = source.AuthMode.AuthType
                    .AuthType = source.AuthMode.AuthType
                    .IsListOn = Common.CCommon.ChengeBoolean(source.AuthMode.ListOn)
                    .AssignedAuthUser = source.AuthMode.AssignedAuthUser
                    .IsPublicUser = Common.CCommon.ChengeBoolean(source.AuthMode.PublicUser)
                    .IsBoxAdmin = Common.CCommon.ChengeBoolean(source.AuthMode.BoxAdmin)

                    With .ServerSetting
                        With .FunctionLimit
                            ' These Boolean flags come from the V322 string fields, while the two
                            ' lines after EnableBox copy properties that are already Boolean.
                            .IsEnablePrint = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrint)                                    ' 16.1.22 UpGrade
                            .IsEnableScan = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableScan)
                            .IsEnableFaxSend = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend)
                            .IsEnableCopy = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableCopy)                        ' 16.1.22 UpGrade
                            .IsEnablePrintSend = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend)
                            .IsEnableBox = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableBox)        ' 16.1.22 UpGrade
                            .IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb          ' 16.1.22 New !!
                            .IsEnableAddressManualInput = source.AuthMode.ServerSetting.FunctionLimit.IsEnableAddressManualInput  ' 16.1.22 New !!

                            'Enable Copy2
                            If source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy Then
                                .EnableCopy2 = "All"
                            Else
                                .EnableCopy2 = "Off"
                            End If
                            'Enable Scan2
                            If source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan Then
                                .EnableScan2 = "All"
                            Else
                                .EnableScan2 = "Off"
                            End If
                            'Enable Print Send2
                            If source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend Then
                                .EnablePrintSend2 = "All"
                            Else
                                .EnablePrintSend2 = "Off"
                            End If

                            'Enable Fax Send2
                            If source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend Then
                                .EnableFaxSend2 = "All"
                            Else
                                .EnableFaxSend2 = "Off"
                            End If

                            'Enable Print2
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

                        '  2014.10.28
                        .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain

                        ' ActiveDirectoryDomainInfoList
                        .ActiveDirectoryDomainInfoList = New bt.psa.v4.DataObjectV611.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList
                        ' The domain list is replaced on every call, so a reused dest loses its
                        ' earlier entries. Each item is copied into a new object, because Nothing
                        ' is passed as dest. An empty source list runs 0 To -1, adding nothing.
                        For intForCount = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1  ' 2014.10.28
                            .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Item(intForCount), Nothing))
                        Next

                        ' intStart is the first index given to the blank padding entries. It stays
                        ' 1 when no primary server entry is added.
                        Dim intStart As Integer = 1
                        ' Server IDここから作成（更新）
                        .AuthenticationServerInfoList = New bt.psa.v4.DataObjectV611.Device.UserAuth.Parameter.CAuthenticationServerInfoList
                        ' Server entries other than padding are built only when the auth type is
                        ' exactly "Server". The match is case-sensitive, as are the ServerType
                        ' cases.
                        If strAuthType = "Server" Then      ' 16.1.22 UpGrade
                            Select Case source.AuthMode.ServerSetting.ServerType
                                Case "ActiveDirectory"
                                    '　作成（更新）
                                    .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                    ' The primary entry takes position 1, so padding would start
                                    ' at 2. Each added domain entry then moves intStart up by one.
                                    intStart = 2
                                    For intForCount = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1  ' 2014.10.28
                                        ' Only the first 19 domains (counter 0 to 18) become
                                        ' server entries. For example, 3 domains give intStart 5,
                                        ' so padding covers 5 to 20 and the list holds 20 entries.
                                        ' With 25 domains, intStart reaches 21 and no padding is
                                        ' added.
                                        If intForCount < 19 Then
                                            .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Item(intForCount)))
                                            intStart += 1
                                        End If
                                    Next
                                ' Nds still adds a primary entry, though ConvertList sets only
                                ' IsEntryInfo for it, leaving its Index and name at their
                                ' defaults.
                                Case "Nds"
                                    '　作成（更新）
                                    .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                    intStart = 2
                                Case "Ntlm"
                                    '　作成（更新）
                                    .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                    intStart = 2
                                ' Any other server type, or a non-"Server" auth type, adds no
                                ' primary entry. intStart stays 1, giving 20 blank entries
                                ' numbered 1 to 20.
                                Case Else
                            End Select
                        End If
                        ' intStart exceeds 20 only after 19 Active Directory domain entries.
                        If intStart <= 20 Then                     ' 16.1.22 UpGrade
                            For intForCount = intStart To 20      ' 16.1.22 UpGrade
                                ' A padding entry gets only its Index, as text (for example "7").
                                ' Every other field keeps the value a new
                                ' CAuthenticationServerInfo starts with.
                                Dim oServerInfo = New bt.psa.v4.DataObjectV611.Device.UserAuth.Parameter.CAuthenticationServerInfo
                                oServerInfo.Index = intForCount.ToString
                                ' 追加
                                .AuthenticationServerInfoList.Add(oServerInfo)
                            Next
                        End If
                        ' Server IDここまで
                    End With
                End With

                ' TrackMode
                With .TrackMode
                    ' TrackType and the public-user fields below are copied unchanged. Only the
                    ' string-typed on/off flags pass through ChengeBoolean.
                    .TrackType = source.TrackMode.TrackType
                End With

                ' PublicUserSetting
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
                        ' Limit is copied as is, while the string LimitOn becomes a Boolean. The
                        ' same split applies to BwPrint and ColorPrint.
                        .IsLimitOn = Common.CCommon.ChengeBoolean(source.PublicUserSetting.TotalPrint.LimitOn)
                    End With

                    With .BwPrint
                        .IsLimitOn = Common.CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.LimitOn)
                        .IsPrint = Common.CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.Print)
                        .Limit = source.PublicUserSetting.BwPrint.Limit
                    End With

                    With .ColorPrint
                        .IsLimitOn = Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.LimitOn)
                        .IsPrint = Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.Print)
                        .Limit = source.PublicUserSetting.ColorPrint.Limit
                    End With

                    With .ColorSend
                        .IsSend = Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorSend.Send)    ' 16.1.22 UpGrade
                    End With


                    With .FunctionLimit
                        .IsEnablePrint = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrint)
                        .IsEnableScan = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableScan)                              ' 16.1.22 UpGrade
                        .IsEnablePrintSend = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrintSend)
                        .IsEnableCopy = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableCopy)                              ' 16.1.22 UpGrade
                        .IsEnableFaxSend = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableFaxSend)
                        .IsEnableBox = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableBox)
                        .IsEnableAddressManualInput = source.PublicUserSetting.FunctionLimit.IsEnableAddressManualInput
                        .IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb

                        ' Print2
                        If source.PublicUserSetting.FunctionLimit.IsEnablePrint Then
                            If source.PublicUserSetting.ColorPrint.IsPrint Then
                                .EnablePrint2 = "All"
                            ElseIf source.PublicUserSetting.BwPrint.IsPrint Then
                                .EnablePrint2 = "BlackOnly"
                            End If
                        Else
                            .EnablePrint2 = "Off"
                        End If

                        ' Print Send2
                        If source.PublicUserSetting.FunctionLimit.IsEnablePrintSend Then
                            If source.PublicUserSetting.ColorPrint.IsPrint Then
                                .EnablePrintSend2 = "All"
                            ElseIf source.PublicUserSetting.BwPrint.IsPrint Then
                                .EnablePrintSend2 = "BlackOnly"
                            End If
                        Else
                            .EnablePrintSend2 = "Off"
                        End If

                        ' Scan2
                        If source.PublicUserSetting.FunctionLimit.IsEnableScan Then
                            If source.PublicUserSetting.ColorSend.IsSend Then
                                .EnableScan2 = "All"
                            Else
                                .EnableScan2 = "BlackOnly"
                            End If
                        Else
                            .EnableScan2 = "Off"
                        End If

                        ' Copy2
                        If source.PublicUserSetting.FunctionLimit.IsEnableCopy Then
                            If source.PublicUserSetting.ColorPrint.IsPrint Then
                                .EnableCopy2 = "All"
                            ElseIf source.PublicUserSetting.BwPrint.IsPrint Then
                                .EnableCopy2 = "BlackOnly"
                            End If
                        Else
                            .EnableCopy2 = "Off"
                        End If

                        ' Fax Send2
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
                End With

            End With

            Return dest

        End Function

        ''' <summary>
        ''' Copies one domain entry field by field. Entry stays a string here, unlike the
        ''' server-entry overload below. A Nothing dest is replaced with a new object, which is also
        ''' written back through ByRef.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, _
                                 ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV611.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DRADEVIO.bt.psa.v4.DataObjectV611.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV611.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            End If

            With dest
                .Index = source.Index
                .Entry = source.Entry
                .ActiveDirectoryDomain = source.ActiveDirectoryDomain
            End With

            Return dest

        End Function

        ' 16.1.22 UpGrade
        Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.Parameter.CServerSetting) As CAuthenticationServerInfo

            ' Builds the primary server entry from the server setting. The branch depends only on
            ' ServerType, with exact, case-sensitive matches.
            Dim dest As New CAuthenticationServerInfo

            With dest
                Select Case source.ServerType
                    Case "ActiveDirectory"
                        ' 追加、更新ともに同じ
                        .Index = "1"
                        .IsEntryInfo = True
                        .ServerName = source.ActiveDirectoryDomain
                        .ServerType = "ActiveDirectory"
                        .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
                        ' SetEditFlag runs on a freshly created object, so the result depends on
                        ' the EditFlag a new CAuthenticationServerInfo starts with: Appended
                        ' becomes Modified.
                        SetEditFlag(.EditFlag)
                    Case "Nds"
                        ' 追加は無し
                        .IsEntryInfo = False
                        SetEditFlag(.EditFlag)
                    Case "Ntlm"
                        ' 追加、更新ともに同じ
                        .Index = "1"
                        .IsEntryInfo = True
                        .ServerType = "Ntlm"
                        .ServerName = source.NtlmDomain
                        .NtlmInfo.NtlmDomain = source.NtlmDomain
                        SetEditFlag(.EditFlag)
                    ' Any other server type returns an entry with every field at its default and
                    ' no edit-flag adjustment.
                    Case Else
                End Select
            End With

            Return dest

        End Function

        ' 16.1.22 UpGrade
        Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As CAuthenticationServerInfo

            Dim dest As New CAuthenticationServerInfo

            With dest
                ' The index comes from the V322 domain entry. The Entry string becomes IsEntryInfo
                ' through ChengeBoolean, so an empty Entry gives False.
                .Index = source.Index
                .IsEntryInfo = Common.CCommon.ChengeBoolean(source.Entry)
                .ServerType = "ActiveDirectory"
                .ServerName = source.ActiveDirectoryDomain
                .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
                SetEditFlag(.EditFlag)
            End With

            Return dest

        End Function

        ''' <summary>
        ''' Only Appended is rewritten, to Modified; every other value is left as it is. Callers
        ''' pass the EditFlag property ByRef, and VB copies the new value back into the property
        ''' when the call returns.
        ''' </summary>
        Private Shared Sub SetEditFlag(ByRef enmEditFlag As CEnumDefine.EEditFlag)
            Select Case (enmEditFlag)
                Case CEnumDefine.EEditFlag.Appended
                    enmEditFlag = CEnumDefine.EEditFlag.Modified
                    Exit Select
            End Select
        End Sub

    End Class

End Namespace
