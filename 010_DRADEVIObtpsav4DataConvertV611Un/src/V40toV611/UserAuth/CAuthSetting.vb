' Converts a V40 user-authentication setting into the V611 form section by section: common mode,
' auth mode with its server setting, track mode and public-user setting. Text flags become
' Booleans through CCommon.ChengeBoolean, and each function-limit switch is also expanded into a
' string level of "All", "BlackOnly" or "Off". The three ConvertList overloads turn a V40 domain
' entry or server setting into V611 list items, and SetEditFlag changes a Modified flag on those
' items to Appended. The authentication server list is rebuilt on each call and always ends with
' exactly 20 entries.
Option Strict Off
Option Explicit On

Imports DRADEVIO.bt.psa.v4.DataObjectV611.Device.Common
Imports DRADEVIO.bt.psa.v4.DataConvertV611.UnityToUnity.V40toV611.Common

Namespace V40toV611.UserAuth
Public Class CAuthSetting

    ''' <summary>
    ''' Fills dest in place, creating it when it is Nothing (ByRef also hands the new object back),
    ''' and returns that same object. source and every nested section it reads must be non-null,
    ''' since none are checked.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.CAuthSetting, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV611.Device.UserAuth.CAuthSetting) _
    As DRADEVIO.bt.psa.v4.DataObjectV611.Device.UserAuth.CAuthSetting

        Dim i As Integer = 0
        Dim strAuthMode_source As String
        ' iSeq is the next unused index in the 20-slot authentication server list, and the padding
        ' loop below starts from it.
        Dim iSeq As Integer
        Dim objAuthenServerInfo As DataObjectV611.Device.UserAuth.Parameter.CAuthenticationServerInfo


        If (dest Is Nothing) Then

            dest = New DRADEVIO.bt.psa.v4.DataObjectV611.Device.UserAuth.CAuthSetting

        End If


        With dest

            ' The edit flag is mapped by name. The nested With blocks then write into dest's own
            ' sub-objects, which must already exist on dest.
            .EditFlag = CCommon.GetEditFlag(source.EditFlag)
            '----------コモンモード------------
            With .CommonMode

                .LimitAction = source.CommonMode.LimitAction
                ' V40 keeps these switches as text; ChengeBoolean maps empty text or Nothing to
                ' False.
                .IsNoAuthPrintOn = CCommon.ChengeBoolean(source.CommonMode.NoAuthPrintOn)
                .IsNoAuthPullScanOn = CCommon.ChengeBoolean(source.CommonMode.NoAuthPullScanOn)


            End With


            '-----------認証モード------------
            With .AuthMode


                strAuthMode_source = source.AuthMode.AuthType

                .AuthType = source.AuthMode.AuthType
                .IsListOn = CCommon.ChengeBoolean(source.AuthMode.ListOn)
                .AssignedAuthUser = source.AuthMode.AssignedAuthUser
                .IsPublicUser = CCommon.ChengeBoolean(source.AuthMode.PublicUser)
                .IsBoxAdmin = CCommon.ChengeBoolean(source.AuthMode.BoxAdmin)

                '----------認証モード・サーバー設定----------

                With .ServerSetting

                    '------------機能制限----------
                    With .FunctionLimit
                        .IsEnablePrint = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrint)
                        .IsEnableScan = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableScan)
                        .IsEnableFaxSend = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend)
                        .IsEnableCopy = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableCopy)
                        .IsEnablePrintSend = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend)
                        .IsEnableBox = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableBox)
                        ' These two are already Booleans in V40 and are copied as they are.
                        .IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb
                        .IsEnableAddressManualInput = source.AuthMode.ServerSetting.FunctionLimit.IsEnableAddressManualInput

                        ' At server level the string levels are only "All" or "Off". They come
                        ' from the source's Boolean IsEnable properties, not from the text flags
                        ' converted above.
                        If (source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = True) Then
                            .EnableCopy2 = "All"
                        Else
                            .EnableCopy2 = "Off"
                        End If

                        If (source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = True) Then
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

                    '-------------------Active Direcoryドメイン情報一覧----------

                    .ActiveDirectoryDomainInfoList = New DataObjectV611.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList
                    ' A new list replaces any list dest already had. Each source domain goes
                    ' through the two-argument ConvertList with Nothing, so every item is a new
                    ' object. The source list must be non-null.
                    For i = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1

                        .ActiveDirectoryDomainInfoList.Add _
                            (ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Item(i), Nothing))

                    Next


                    '-------------------認証サーバー情報----------
                    iSeq = 1

                    ' In every branch the list ends with 20 entries. Example: ActiveDirectory with
                    ' 3 domains adds entry 1 and 3 domain entries, which leaves iSeq at 5, so
                    ' padding adds indexes 5 to 20. With 25 domains only 19 are added, iSeq
                    ' reaches 21 and nothing is padded.
                    .AuthenticationServerInfoList = New DataObjectV611.Device.UserAuth.Parameter.CAuthenticationServerInfoList

                    ' Only "Server" authentication gets real server entries. Any other auth type,
                    ' or a server type not listed here, leaves iSeq at 1, so the list becomes 20
                    ' blank entries indexed 1 to 20.
                    If strAuthMode_source = "Server" Then
                        Select Case source.AuthMode.ServerSetting.ServerType()
                            Case "ActiveDirectory"
                                '----ActiveDirectoryの場合----
                                .AuthenticationServerInfoList.Add _
                                (ConvertList(source.AuthMode.ServerSetting))


                                ' Domain entries keep the Index from their source; iSeq only
                                ' counts the slots used, so that padding starts after them.
                                iSeq = 2
                                For i = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                                    ' i starts at 0, so i < 19 admits at most 19 domains, which
                                    ' together with the first entry fill all 20 slots.
                                    If (i < 19) Then
                                        .AuthenticationServerInfoList.Add _
                                        (ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Item(i)))
                                        iSeq += 1
                                    End If


                                Next


                            ' ConvertList gives the Nds entry no Index, only IsEntryInfo False,
                            ' but it still takes slot 1, so padding starts at 2.
                            Case "Nds"
                                .AuthenticationServerInfoList.Add _
                                (ConvertList(source.AuthMode.ServerSetting))

                                iSeq = 2

                            Case "Ntlm"
                                .AuthenticationServerInfoList.Add _
                                (ConvertList(source.AuthMode.ServerSetting))

                                iSeq = 2


                        End Select

                    End If

                    ' This holds when fewer than 20 slots are used. Each padding entry is a new
                    ' object with only its Index set, as a string.
                    If iSeq <= 20 Then
                        For i = iSeq To 20
                            objAuthenServerInfo = New DRADEVIO.bt.psa.v4.DataObjectV611.Device.UserAuth.Parameter.CAuthenticationServerInfo
                            objAuthenServerInfo.Index = i.ToString()
                            .AuthenticationServerInfoList.Add(objAuthenServerInfo)
                        Next

                    End If


                End With


            End With


            '-------トラックモード-----
            With .TrackMode

                .TrackType = source.TrackMode.TrackType

            End With


            '--------公開ユーザー設定----------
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

                '---------機能制限-----------
                With .FunctionLimit
                    .IsEnablePrint = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrint)
                    .IsEnableScan = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableScan)
                    .IsEnablePrintSend = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrintSend)
                    .IsEnableCopy = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableCopy)
                    .IsEnableFaxSend = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableFaxSend)
                    .IsEnableBox = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableBox)
                    .IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb
                    .IsEnableAddressManualInput = source.PublicUserSetting.FunctionLimit.IsEnableAddressManualInput


                    ' For print, print-send and copy, an enabled function gets "All" when colour
                    ' printing is allowed and "BlackOnly" when only black-and-white printing is. A
                    ' disabled function gets "Off". If the function is enabled but neither kind of
                    ' printing is allowed, the field is not assigned and keeps its current value
                    ' on dest.
                    If source.PublicUserSetting.FunctionLimit.IsEnablePrint() = True Then

                        ' These checks read the source's IsPrint and IsSend, not dest's, so they
                        ' don't depend on the BwPrint and ColorPrint blocks below running first.
                        If source.PublicUserSetting.ColorPrint.IsPrint() = True Then
                            .EnablePrint2 = "All"

                        ElseIf source.PublicUserSetting.BwPrint.IsPrint() = True Then
                            .EnablePrint2 = "BlackOnly"
                        End If

                    Else
                        .EnablePrint2 = "Off"
                    End If

                    If source.PublicUserSetting.FunctionLimit.IsEnablePrintSend() = True Then

                        If source.PublicUserSetting.ColorPrint.IsPrint() = True Then
                            .EnablePrintSend2 = "All"

                        ElseIf source.PublicUserSetting.BwPrint.IsPrint() = True Then
                            .EnablePrintSend2 = "BlackOnly"
                        End If
                    Else
                        .EnablePrintSend2 = "Off"
                    End If

                    ' Scan and fax send have just two enabled levels: "All" when colour sending is
                    ' allowed and "BlackOnly" otherwise, so they always get a value.
                    If source.PublicUserSetting.FunctionLimit.IsEnableScan = True Then

                        If source.PublicUserSetting.ColorSend.IsSend = True Then
                            .EnableScan2 = "All"

                        Else
                            .EnableScan2 = "BlackOnly"
                        End If

                    Else
                        .EnableScan2 = "Off"
                    End If

                    ' Copy follows the print-based rule, not the send-based rule used for scan.
                    If source.PublicUserSetting.FunctionLimit.IsEnableCopy = True Then

                        If source.PublicUserSetting.ColorPrint.IsPrint() = True Then
                            .EnableCopy2 = "All"

                        ElseIf source.PublicUserSetting.BwPrint.IsPrint() = True Then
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

                '-----------トータルプリント-----------
                With .TotalPrint
                    .Limit = source.PublicUserSetting.TotalPrint.Limit
                    .IsLimitOn = CCommon.ChengeBoolean(source.PublicUserSetting.TotalPrint.LimitOn)

                End With


                '-----------モノクロプリント---------
                With .BwPrint
                    .IsLimitOn = CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.LimitOn)
                    .IsPrint = CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.Print)
                    .Limit = source.PublicUserSetting.BwPrint.Limit

                End With


                '-----------カラープリント-----------
                With .ColorPrint
                    .IsLimitOn = CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.LimitOn)
                    .IsPrint = CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.Print)
                    .Limit = source.PublicUserSetting.ColorPrint.Limit

                End With


                '---------------ユーザー送信---------------
                With .ColorSend
                    .IsSend = CCommon.ChengeBoolean(source.PublicUserSetting.ColorSend.Send)
                End With


            End With

        End With


        Return dest


    End Function

    ''' <summary>
    ''' Copies one Active Directory domain entry field for field, reusing dest when given and
    ''' creating it otherwise (ByRef hands a new one back). Entry stays in its source form, unlike
    ''' in the overload that builds a server entry.
    ''' </summary>
    Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV611.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DRADEVIO.bt.psa.v4.DataObjectV611.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

        If (dest Is Nothing) Then
            dest = New DRADEVIO.bt.psa.v4.DataObjectV611.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
        End If
        With dest

            .Index = source.Index
            .Entry = source.Entry
            .ActiveDirectoryDomain = source.ActiveDirectoryDomain

        End With

        Return dest
    End Function

    ''' <summary>
    ''' Builds slot 1 of the authentication server list from the server setting, and the server type
    ''' decides which fields are filled. For a type not listed, the entry keeps its construction
    ''' defaults and SetEditFlag is not called.
    ''' </summary>
    Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.Parameter.CServerSetting) As DRADEVIO.bt.psa.v4.DataObjectV611.Device.UserAuth.Parameter.CAuthenticationServerInfo

        Dim dest As New DRADEVIO.bt.psa.v4.DataObjectV611.Device.UserAuth.Parameter.CAuthenticationServerInfo

        With dest
            Select Case source.ServerType()
                Case "ActiveDirectory"
                    .Index = "1"
                    .IsEntryInfo = True
                    ' The configured domain serves as both server name and domain, and Index is
                    ' fixed at "1".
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


        Return dest
    End Function

    ''' <summary>
    ''' Builds a server-list entry from one extra domain. Its Index comes from the source, and
    ''' IsEntryInfo is the source's Entry text passed through ChengeBoolean, so an empty Entry gives
    ''' False.
    ''' </summary>
    Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DRADEVIO.bt.psa.v4.DataObjectV611.Device.UserAuth.Parameter.CAuthenticationServerInfo

        Dim dest As New DRADEVIO.bt.psa.v4.DataObjectV611.Device.UserAuth.Parameter.CAuthenticationServerInfo

        With dest

            .Index = source.Index
            .IsEntryInfo = CCommon.ChengeBoolean(source.Entry)
            .ServerType = "ActiveDirectory"
            .ServerName = source.ActiveDirectoryDomain
            .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain

            SetEditFlag(.EditFlag)


        End With

        Return dest


    End Function

    ''' <summary>
    ''' Changes Modified to Appended and leaves every other flag as it is. Callers pass a property;
    ''' VB copies it in and writes it back on return, so the change lands on the entry's EditFlag.
    ''' </summary>
    Private Shared Sub SetEditFlag(ByRef enmEditFlag As DRADEVIO.bt.psa.v4.DataObjectV611.Device.Common.CEnumDefine.EEditFlag)

        Select Case enmEditFlag
            Case CEnumDefine.EEditFlag.Modified
                enmEditFlag = CEnumDefine.EEditFlag.Appended

        End Select

    End Sub

End Class
End Namespace
