' Converts a V322 user-authentication setting into its V71 form. ConvertItem walks the common,
' authentication, tracking and public-user sections and copies them field by field. Along the way
' it turns text flags into Booleans with ChengeBoolean and derives the newer
' "All"/"BlackOnly"/"Off" function-limit strings from the old Boolean properties. For the server
' setting it rebuilds two lists from scratch: a copy of the domain list, and an
' authentication-server list. That list holds a head entry chosen by server type, up to 19 domain
' entries, and blank padding toward 20. The ConvertList overloads build single entries, and
' SetEditFlag turns a Deleted flag on each new server entry into Modified.
Imports DRADEVIO.bt.psa.v4.DataConvertV71.UnityToUnity.V322toV71.Common.CCommon
Imports IUserAuth = DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.Common
Imports OUserAuth = DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth

Namespace V322toV71.UserAuth
    ''' <summary>
    '''ユーザー認証情報
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CAuthSetting
        ''' <summary>
        ''' ユーザー認証情報
        ''' </summary>
        ''' <param name="source">ユーザー認証情報（変換元）</param>
        ''' <param name="dest">ユーザー認証情報（変換先）</param>
        ''' <returns>ユーザー認証情報（変換先）</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As IUserAuth.CAuthSetting, ByRef dest As OUserAuth.CAuthSetting) As OUserAuth.CAuthSetting
            ' One index serves the domain-copy loop, the domain-entry loop and the padding loop;
            ' each loop resets or reassigns it before use.
            Dim intCount As Integer = 0

            '使用する参照を作成
            If dest Is Nothing Then
                ' dest is ByRef, so the caller's Nothing variable receives this instance; a
                ' non-Nothing dest is reused and its fields are overwritten in place.
                dest = New OUserAuth.CAuthSetting()
            End If

            ' Keeps the V322 auth type text so the server-list branch further down can still test
            ' it for "Server" from inside the nested With blocks.
            Dim enmAuthType As String

            With dest
                .EditFlag = GetEditFlag(source.EditFlag)
                With .CommonMode
                    .LimitAction = source.CommonMode.LimitAction
                    ' ChengeBoolean maps empty text to False but throws on text CBool cannot read,
                    ' so one malformed flag aborts the whole conversion.
                    .IsNoAuthPrintOn = ChengeBoolean(source.CommonMode.NoAuthPrintOn)
                    .IsNoAuthPullScanOn = ChengeBoolean(source.CommonMode.NoAuthPullScanOn)
                End With
                With .AuthMode
                    enmAuthType = source.AuthMode.AuthType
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
                            ' These two are copied as they are, without going through
                            ' ChengeBoolean.
                            .IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb
                            .IsEnableAddressManualInput = source.AuthMode.ServerSetting.FunctionLimit.IsEnableAddressManualInput
                            ' Server-mode limits come from the source's Is* properties, not from
                            ' the text fields converted above. They only ever become "All" or
                            ' "Off"; unlike the public-user block, no "BlackOnly" is produced
                            ' here.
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
                        ' A new list replaces any existing one, so entries in a reused dest are
                        ' dropped rather than merged.
                        .ActiveDirectoryDomainInfoList = New OUserAuth.Parameter.CActiveDirectoryDomainInfoList()
                        ' With an empty source list max is -1, so the loop body never runs.
                        Dim max As Integer = source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                        intCount = 0
                        Do While intCount <= max

                            ' Passing Nothing makes ConvertList create a fresh V71 item for each
                            ' source item.
                            .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Item(intCount), Nothing))
                            intCount = intCount + 1
                        Loop
                        ' Holds the next Index number to pad from; if it stays at 1, no server
                        ' entry was added and all 20 slots become blank.
                        Dim intCnt As Integer = 1
                        .AuthenticationServerInfoList = New OUserAuth.Parameter.CAuthenticationServerInfoList()
                        ' Only the "Server" auth type gets real server entries; any other type
                        ' yields a list of 20 blank entries with Index "1" to "20".
                        If enmAuthType = "Server" Then
                            ' A server type other than these three adds nothing and leaves intCnt
                            ' at 1.
                            Select Case source.AuthMode.ServerSetting.ServerType
                                Case "ActiveDirectory"
                                    ' ActiveDirectoryの場合 

                                    .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                    '2件目以降に具体的な情報をセットする
                                    intCnt = 2
                                    Dim intMax1 As Integer = source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                                    intCount = 0
                                    Do While intCount <= intMax1
                                        ' Only the first 19 domains (intCount 0 to 18) are added,
                                        ' so with the head entry the list holds at most 20. For
                                        ' example, 25 domains give 1 + 19 entries and intCnt 21,
                                        ' so no padding follows; 3 domains give 4 entries and
                                        ' intCnt 5.
                                        If intCount < 19 Then
                                            .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(intCount)))
                                            intCnt = intCnt + 1
                                        End If
                                        intCount = intCount + 1
                                    Loop

                                ' The Nds head entry sets only IsEntryInfo to False and leaves its
                                ' Index, server name and domain unset; padding then starts at
                                ' Index "2".
                                Case "Nds"
                                    .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                    '2件目以降に具体的な情報をセットする
                                    intCnt = 2

                                Case "Ntlm"
                                    .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                    intCnt = 2

                            End Select
                        End If
                        Dim objAuthenticationServerInfo As OUserAuth.Parameter.CAuthenticationServerInfo
                        ' Blank entries carry only their Index, as text. Once intCnt reaches 21,
                        ' no padding is added.
                        If intCnt <= 20 Then
                            ' Padding numbers Index from intCnt, whatever Index values the domain
                            ' entries carried. With intCnt 5 this adds "5" to "20", bringing the
                            ' list to 20 entries.
                            For intCount = intCnt To 20
                                objAuthenticationServerInfo = New OUserAuth.Parameter.CAuthenticationServerInfo()
                                objAuthenticationServerInfo.Index = intCount.ToString
                                .AuthenticationServerInfoList.Add(objAuthenticationServerInfo)
                            Next
                        End If
                    End With

                    ' Named through dest because the enclosing With targets AuthMode, not dest.
                    With dest.TrackMode
                        .TrackType = source.TrackMode.TrackType
                    End With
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
                        ' Print, print-send and copy become "All" when colour printing is allowed,
                        ' otherwise "BlackOnly" when black-and-white printing is. If neither is
                        ' set, the field is not assigned and keeps whatever dest already held.
                        If source.PublicUserSetting.FunctionLimit.IsEnablePrint Then
                            If source.PublicUserSetting.ColorPrint.IsPrint = True Then
                                .EnablePrint2 = "All"
                            ElseIf source.PublicUserSetting.BwPrint.IsPrint = True Then
                                .EnablePrint2 = "BlackOnly"
                            End If
                        Else
                            .EnablePrint2 = "Off"
                        End If
                        If source.PublicUserSetting.FunctionLimit.IsEnablePrintSend Then
                            If source.PublicUserSetting.ColorPrint.IsPrint = True Then
                                .EnablePrintSend2 = "All"
                            ElseIf source.PublicUserSetting.BwPrint.IsPrint = True Then
                                .EnablePrintSend2 = "BlackOnly"
                            End If
                        Else
                            .EnablePrintSend2 = "Off"
                        End If
                        ' Scan and fax send depend on colour sending instead: "All" when it is
                        ' allowed, otherwise "BlackOnly", so when enabled they are always
                        ' assigned.
                        If source.PublicUserSetting.FunctionLimit.IsEnableScan Then
                            If source.PublicUserSetting.ColorSend.IsSend = True Then
                                .EnableScan2 = "All"
                            Else
                                .EnableScan2 = "BlackOnly"
                            End If
                        Else
                            .EnableScan2 = "Off"
                        End If
                        If source.PublicUserSetting.FunctionLimit.IsEnableCopy Then
                            If source.PublicUserSetting.ColorPrint.IsPrint = True Then
                                .EnableCopy2 = "All"
                            ElseIf source.PublicUserSetting.BwPrint.IsPrint = True Then
                                .EnableCopy2 = "BlackOnly"
                            End If
                        Else
                            .EnableCopy2 = "Off"
                        End If
                        If source.PublicUserSetting.FunctionLimit.IsEnableFaxSend Then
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

            ' This is the same object the caller's dest variable now refers to.
            Return dest
        End Function

#Region "CAuthenticationServerInfo"

        ''' <summary>
        ''' サーバー情報リスト
        ''' </summary>
        ''' <param name="source"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertList(ByVal source As CActiveDirectoryDomainInfo, ByRef dest As OUserAuth.Parameter.CActiveDirectoryDomainInfo) As OUserAuth.Parameter.CActiveDirectoryDomainInfo

            ' Index, Entry and domain are assigned directly without conversion; the server-entry
            ' overload below, by contrast, turns Entry into a Boolean.
            If dest Is Nothing Then
                dest = New OUserAuth.Parameter.CActiveDirectoryDomainInfo()
            End If
            With dest
                .Index = source.Index
                .Entry = source.Entry
                .ActiveDirectoryDomain = source.ActiveDirectoryDomain
            End With
            Return dest

        End Function

        ''' <summary>
        ''' Builds the head entry of the server list from the server setting itself. Only the three
        ''' types ConvertItem passes get filled in; any other type gives a blank entry whose edit
        ''' flag is left untouched.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As CServerSetting) As OUserAuth.Parameter.CAuthenticationServerInfo

            Dim objInfo As OUserAuth.Parameter.CAuthenticationServerInfo
            objInfo = New OUserAuth.Parameter.CAuthenticationServerInfo()
            With objInfo
                Select Case source.ServerType
                    Case "ActiveDirectory"
                        .Index = "1"
                        .IsEntryInfo = True
                        .ServerName = source.ActiveDirectoryDomain
                        .ServerType = "ActiveDirectory"
                        ' ActiveDirectoryInfo is written to without being created here, so the V71
                        ' constructor must already supply that sub-object or this line throws
                        ' NullReferenceException.
                        .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
                        ' A property passed ByRef is copied into SetEditFlag and written back
                        ' afterwards, so a Deleted value set by the constructor turns into
                        ' Modified.
                        SetEditFlag(.EditFlag)
                    Case "Nds"

                        ' Nds sets only IsEntryInfo; Index, ServerType and ServerName keep their
                        ' constructor values.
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
            Return objInfo
        End Function

        ''' <summary>
        ''' Turns one domain-list item into a server entry and keeps the item's own Index.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As CActiveDirectoryDomainInfo) As OUserAuth.Parameter.CAuthenticationServerInfo
            ' Unlike the head entry, Index comes from the source item and IsEntryInfo from its
            ' Entry text, where empty text gives False.
            Dim objInfo As New OUserAuth.Parameter.CAuthenticationServerInfo With {.Index = source.Index,
                                                                                   .IsEntryInfo = ChengeBoolean(source.Entry),
                                                                                   .ServerType = "ActiveDirectory",
                                                                                   .ServerName = source.ActiveDirectoryDomain}
            objInfo.ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
            SetEditFlag(objInfo.EditFlag)
            Return objInfo
        End Function

        ''' <summary>
        ''' Only Deleted is changed, to Modified; every other flag passes through unchanged.
        ''' </summary>
        Private Shared Sub SetEditFlag(ByRef enmEditFlag As CEnumDefine.EEditFlag)

            Select Case enmEditFlag
                Case CEnumDefine.EEditFlag.Deleted
                    enmEditFlag = CEnumDefine.EEditFlag.Modified
            End Select
        End Sub

#End Region

    End Class
End Namespace
