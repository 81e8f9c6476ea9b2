' Converts V40 user-authentication settings into the V61 layout. ConvertItem walks the source
' section by section (common mode, auth mode with its server setting, track mode, public user) and
' fills the matching sections of dest. Along the way it uses CCommon to turn V40 string flags into
' Booleans, and derives the V61 string function limits ("All", "BlackOnly", "Off") from V40
' Boolean limits. The ConvertList overloads build single list entries: one copies an old-style
' Active Directory domain entry, and two build V61 authentication server entries. ConvertItem pads
' the server list with blank entries up to index 20.
Imports DRADEVIO.bt.psa.v4.DataConvertV61.UnityToUnity.V40toV61.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV61.Device.UserAuth.Parameter
Imports V40 = DRADEVIO.bt.psa.v4.DataObjectV40
Imports V61 = DRADEVIO.bt.psa.v4.DataObjectV61

Namespace V40toV61.UserAuth
    Public Class CAuthSetting
        ''' <summary>
        ''' When dest is Nothing, a new V61 setting is created and also written back through the
        ''' ByRef argument. Every nested source section is dereferenced without checks. The nested
        ''' sections of dest are written into in place rather than replaced; the two server lists
        ''' are the exception, since they are rebuilt.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As V40.Device.UserAuth.CAuthSetting, _
                            ByRef dest As V61.Device.UserAuth.CAuthSetting) As V61.Device.UserAuth.CAuthSetting

            Dim intCount As Integer = 0

            If dest Is Nothing Then
                dest = New V61.Device.UserAuth.CAuthSetting()
            End If

            With dest
                ' GetEditFlag maps by member name, so a V40 value it does not list becomes the V61
                ' zero value.
                .EditFlag = CCommon.GetEditFlag(source.EditFlag)

                With .CommonMode
                    .LimitAction = source.CommonMode.LimitAction
                    .IsNoAuthPrintOn = CCommon.ChengeBoolean(source.CommonMode.NoAuthPrintOn)
                    .IsNoAuthPullScanOn = CCommon.ChengeBoolean(source.CommonMode.NoAuthPullScanOn)
                End With

                With .AuthMode
                    Dim strAuthType As String = source.AuthMode.AuthType

                    .AuthType = source.AuthMode.AuthType
                    .IsListOn = CCommon.ChengeBoolean(source.AuthMode.ListOn)
                    .AssignedAuthUser = source.AuthMode.AssignedAuthUser
                    .IsPublicUser = CCommon.ChengeBoolean(source.AuthMode.PublicUser)
                    .IsBoxAdmin = CCommon.ChengeBoolean(source.AuthMode.BoxAdmin)

                    With .ServerSetting
                        With .FunctionLimit
                            ' The V40 function limit holds two kinds of flags. String flags such
                            ' as EnablePrint are converted with ChengeBoolean. Boolean flags
                            ' (IsEnableScanToUsb, IsEnableAddressManualInput, and the IsEnable*
                            ' flags read below) are copied or tested directly.
                            .IsEnablePrint = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrint)
                            .IsEnableScan = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableScan)
                            .IsEnableFaxSend = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend)
                            .IsEnableCopy = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableCopy)
                            .IsEnablePrintSend = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend)
                            .IsEnableBox = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableBox)
                            .IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb
                            .IsEnableAddressManualInput = source.AuthMode.ServerSetting.FunctionLimit.IsEnableAddressManualInput

                            '機能制限情報
                            .EnableCopy2 = If(source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy, "All", "Off")
                            ' Each server-side string limit is "All" when the matching V40 Boolean
                            ' is True and "Off" otherwise, so unlike the public user, the server
                            ' setting never yields "BlackOnly". Together with EnableCopy2 just
                            ' above, these five lines cover copy, scan, print-send, fax-send and
                            ' print.
                            .EnableScan2 = If(source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan, "All", "Off")
                            .EnablePrintSend2 = If(source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend, "All", "Off")
                            .EnableFaxSend2 = If(source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend, "All", "Off")
                            .EnablePrint2 = If(source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint, "All", "Off")

                        End With

                        .ServerType = source.AuthMode.ServerSetting.ServerType
                        .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
                        .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
                        .NdsTree = source.AuthMode.ServerSetting.NdsTree
                        .NdsContext = source.AuthMode.ServerSetting.NdsContext
                        .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword
                        .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
                        ' Both server lists are replaced with new empty lists, so any entries
                        ' already in a passed-in dest are discarded.
                        .ActiveDirectoryDomainInfoList = New CActiveDirectoryDomainInfoList

                        '旧形式のActive Directory Domain Info
                        For intCount = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                            ' Every old-style domain entry is copied into the V61 domain list,
                            ' with no cap. Passing Nothing makes ConvertList create each entry.
                            .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(intCount), Nothing))
                        Next

                        ' intServerIndex is the index the first blank padding entry will get. It
                        ' stays at 1 when no real server entry is added.
                        Dim intServerIndex As Integer = 1

                        ' Authentication Server Info
                        .AuthenticationServerInfoList = New CAuthenticationServerInfoList()

                        ' Real server entries are added only when the auth type is exactly
                        ' "Server" and the server type is one of the three cases below. Any other
                        ' combination leaves the list empty, so padding starts at index 1.
                        If strAuthType = "Server" Then
                            Select Case source.AuthMode.ServerSetting.ServerType
                                Case "ActiveDirectory"
                                    '現行構造
                                    .DefaultServer = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
                                    ' The server setting becomes entry "1", so old-format domain
                                    ' entries follow it from index 2.
                                    .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                    intServerIndex = 2
                                    '旧形式のActive Directory Domain Infoを新構造へ添字を合せながら追加する
                                    For intCount = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                                        '27,624サイズチェック
                                        'v4.0は20件なのでMAX19件
                                        If intCount < 19 Then
                                            ' Only the first 19 domain entries are added, which
                                            ' keeps the list at 20 including the server entry,
                                            ' even though all of them went into the domain list
                                            ' above. Each added entry keeps its source Index,
                                            ' while intServerIndex only counts them; with 3
                                            ' domains it ends at 5.
                                            .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(intCount)))
                                            intServerIndex = intServerIndex + 1
                                        End If
                                    Next
                                ' Nds and Ntlm contribute a single entry built from the server
                                ' setting and no domain entries, so padding starts at 2.
                                Case "Nds"
                                    .DefaultServer = "1"
                                    .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                    intServerIndex = 2
                                Case "Ntlm"
                                    .DefaultServer = "1"
                                    .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                    intServerIndex = 2
                            End Select
                        End If

                        '旧形式からの新構造でのAuthentication Serer Infoを初期化する
                        If intServerIndex <= 20 Then
                            ' Pads the list with blank entries indexed from intServerIndex to 20.
                            ' Nds gives 1 real entry plus 19 blank ones (2 to 20). Active
                            ' Directory with 3 domains gives 4 real plus 16 blank (5 to 20). With
                            ' 25 domains, intServerIndex reaches 21 and nothing is added. A
                            ' non-server auth type gives 20 blank entries, "1" to "20".
                            For intCount = intServerIndex To 20
                                Dim objAuthenticationServerInfoList As New CAuthenticationServerInfo()
                                ' Blank entries get only an Index, as text, and every other field
                                ' keeps the constructor's value.
                                objAuthenticationServerInfoList.Index = intCount.ToString()
                                .AuthenticationServerInfoList.Add(objAuthenticationServerInfoList)
                            Next
                        End If


                    End With
                End With

                With .TrackMode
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
                    .IconID = source.PublicUserSetting.IconID

                    '旧構造
                    With .FunctionLimit
                        ' As on the server side, string flags go through ChengeBoolean, while the
                        ' USB and manual-input Booleans are copied directly.
                        .IsEnablePrint = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrint)
                        .IsEnableScan = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableScan)
                        .IsEnablePrintSend = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrintSend)
                        .IsEnableCopy = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableCopy)
                        .IsEnableFaxSend = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableFaxSend)
                        .IsEnableBox = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableBox)
                        .IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb
                        .IsEnableAddressManualInput = source.PublicUserSetting.FunctionLimit.IsEnableAddressManualInput

                        '機能制限情報
                        If source.PublicUserSetting.FunctionLimit.IsEnablePrint Then
                            ' With print enabled, color printing allowed gives "All"; otherwise
                            ' black-and-white printing gives "BlackOnly". If neither is allowed,
                            ' EnablePrint2 is not assigned and keeps its current value in dest.
                            ' The test reads the V40 IsPrint Booleans from source, so it does not
                            ' depend on the BwPrint and ColorPrint blocks further down.
                            If source.PublicUserSetting.ColorPrint.IsPrint Then
                                .EnablePrint2 = "All"
                            ElseIf source.PublicUserSetting.BwPrint.IsPrint Then
                                .EnablePrint2 = "BlackOnly"
                            End If
                        Else
                            .EnablePrint2 = "Off"
                        End If

                        ' Print-send follows the same color/black-and-white rule as print,
                        ' including staying unassigned when neither kind of printing is allowed.
                        If source.PublicUserSetting.FunctionLimit.IsEnablePrintSend Then
                            If source.PublicUserSetting.ColorPrint.IsPrint Then
                                .EnablePrintSend2 = "All"
                            ElseIf source.PublicUserSetting.BwPrint.IsPrint Then
                                .EnablePrintSend2 = "BlackOnly"
                            End If
                        Else
                            .EnablePrintSend2 = "Off"
                        End If

                        ' Scan and fax send depend only on ColorSend: color sending allowed gives
                        ' "All" and anything else gives "BlackOnly", so when enabled they are
                        ' always assigned.
                        If source.PublicUserSetting.FunctionLimit.IsEnableScan Then
                            If source.PublicUserSetting.ColorSend.IsSend Then
                                .EnableScan2 = "All"
                            Else
                                .EnableScan2 = "BlackOnly"
                            End If
                        Else
                            .EnableScan2 = "Off"
                        End If

                        ' Copy is judged by the print permissions, not the send ones.
                        If source.PublicUserSetting.FunctionLimit.IsEnableCopy Then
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
                    ' total print
                    With .TotalPrint
                        ' Limit values are copied unchanged, while the on/off flags go through
                        ' ChengeBoolean, so an empty V40 string becomes False.
                        .Limit = source.PublicUserSetting.TotalPrint.Limit
                        .IsLimitOn = CCommon.ChengeBoolean(source.PublicUserSetting.TotalPrint.LimitOn)
                    End With
                    ' Monochrome Print
                    With .BwPrint
                        .IsLimitOn = CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.LimitOn)
                        .IsPrint = CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.Print)
                        .Limit = source.PublicUserSetting.BwPrint.Limit
                    End With
                    ' Color Print
                    With .ColorPrint
                        .IsLimitOn = CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.LimitOn)
                        .IsPrint = CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.Print)
                        .Limit = source.PublicUserSetting.ColorPrint.Limit
                    End With
                    ' Color Send
                    With .ColorSend
                        .IsSend = CCommon.ChengeBoolean(source.PublicUserSetting.ColorSend.Send)
                    End With
                End With
            End With

            Return dest
        End Function


        ''' <summary>
        '''  Copy member value from CActiveDirectoryDomainInfo() to CActiveDirectoryDomainInfo()
        ''' </summary>
        ''' <param name="source">set area of CActiveDirectoryDomainInfo</param>
        ''' <param name="dest">set area of CActiveDirectoryDomainInfo</param>
        ''' <returns>CActiveDirectoryDomainInfo</returns>
        Public Shared Function ConvertList(ByVal source As V40.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, _
                                           ByRef dest As V61.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As V61.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

            ' Index, Entry and the domain name are assigned unchanged. Entry therefore stays as it
            ' is here, unlike the server-entry overload, which turns it into a Boolean.
            If dest Is Nothing Then
                dest = New V61.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo()
            End If

            With dest
                .Index = source.Index
                .Entry = source.Entry
                .ActiveDirectoryDomain = source.ActiveDirectoryDomain
            End With
            Return dest
        End Function


        ''' <summary>
        ''' set area of CAuthenticationServerInfo
        ''' </summary>
        ''' <param name="source">set area of ServerSetting</param>
        ''' <returns>CAuthenticationServerInfo</returns>
        Public Shared Function ConvertList(ByVal source As V40.Device.UserAuth.Parameter.CServerSetting) _
                                        As V61.Device.UserAuth.Parameter.CAuthenticationServerInfo
            ' Builds the server entry from the server setting: Index "1", IsEntryInfo True, and
            ' ServerName taken from the field that identifies the server for its type (Active
            ' Directory domain, NDS tree or NTLM domain). Any other server type returns a blank
            ' entry, though ConvertItem calls this only inside those three cases.
            Dim dest As New V61.Device.UserAuth.Parameter.CAuthenticationServerInfo()

            With dest
                Select Case source.ServerType
                    Case "ActiveDirectory"
                        .Index = "1"
                        .IsEntryInfo = True
                        .ServerName = source.ActiveDirectoryDomain
                        .ServerType = "ActiveDirectory"
                        '変更点
                        .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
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
            Return dest

        End Function


        ''' <summary>
        ''' set area of CActiveDirectoryDomainInfo
        ''' </summary>
        ''' <param name="source">convert area of CActiveDirectoryDomainInfo</param>
        ''' <returns>CAuthenticationServerInfo</returns>
        Public Shared Function ConvertList(ByVal source As V40.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) _
                            As V61.Device.UserAuth.Parameter.CAuthenticationServerInfo
            ' Turns one old-style domain entry into an Active Directory server entry. Unlike the
            ' server-setting overload, it keeps the source Index instead of "1" and derives
            ' IsEntryInfo from the Entry string instead of setting it True.
            Dim dest As New V61.Device.UserAuth.Parameter.CAuthenticationServerInfo()

            With dest
                .Index = source.Index
                ' ChengeBoolean reads an empty Entry as False.
                .IsEntryInfo = CCommon.ChengeBoolean(source.Entry)
                .ServerType = "ActiveDirectory"
                .ServerName = source.ActiveDirectoryDomain
                .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
                SetEditFlag(.EditFlag)
            End With
            Return dest
        End Function


        ''' <summary>
        ''' Convert Edit Flag.
        ''' </summary>
        ''' <param name="enmEditFlag">Ref:CEditFlag content value</param>
        Private Shared Sub SetEditFlag(ByRef enmEditFlag As V61.Device.Common.CEnumDefine.EEditFlag)
            ' set editFlag value to item
            Select Case enmEditFlag
                Case V61.Device.Common.CEnumDefine.EEditFlag.Appended
                    enmEditFlag = V61.Device.Common.CEnumDefine.EEditFlag.Appended
            End Select

        End Sub
    End Class
End Namespace
