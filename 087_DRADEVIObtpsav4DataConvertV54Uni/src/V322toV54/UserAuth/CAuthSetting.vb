' Converts V322 authentication settings into the V54 form. ConvertItem walks the common mode,
' authentication mode, server settings, track mode and public-user settings. It turns V322 string
' flags into Booleans through CCommon.ChengeBoolean and derives the newer three-state function
' limits "All", "BlackOnly" and "Off". Its server branch calls the ConvertList overloads to copy
' the Active Directory domain list and to build a V54 authentication server list, which it then
' pads to twenty entries. The server-entry builders pass each new entry's edit flag through
' SetEditFlag, which turns Registered into Appended.
Imports DRADEVIO.bt.psa.v4.DataConvertV54.UnityToUnity.V322toV54.Common

Namespace V322toV54.UserAuth
    Public Class CAuthSetting
        ''' <summary>
        ''' CAuthSetting変換
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DataObjectV322.Device.UserAuth.CAuthSetting, ByRef dest As DataObjectV54.Device.UserAuth.CAuthSetting) As DataObjectV54.Device.UserAuth.CAuthSetting

            If dest Is Nothing Then
                dest = New DataObjectV54.Device.UserAuth.CAuthSetting()
            End If

            With dest

                ' GetEditFlag maps the state by name; a V322 state it does not list becomes the
                ' V54 default value.
                .EditFlag = CCommon.GetEditFlag(source.EditFlag)

                '<<<<<CommonMode開始
                With .CommonMode

                    ' LimitAction is copied as is, while the two no-auth flags go from V322
                    ' strings to Booleans; an empty string becomes False.
                    .LimitAction = source.CommonMode.LimitAction

                    .IsNoAuthPrintOn = CCommon.ChengeBoolean(source.CommonMode.NoAuthPrintOn)
                    .IsNoAuthPullScanOn = CCommon.ChengeBoolean(source.CommonMode.NoAuthPullScanOn)

                End With
                '<<<<<CommonMode終了

                '<<<<<AuthMode開始
                With .AuthMode

                    ' The raw auth type is kept in a local because, inside the ServerSetting
                    ' block, it decides whether any server list entry is built.
                    Dim strAuthType As String = source.AuthMode.AuthType
                    .AuthType = source.AuthMode.AuthType

                    .IsListOn = CCommon.ChengeBoolean(source.AuthMode.ListOn)

                    ' AssignedAuthUser is copied as is, while the list, public-user and box-admin
                    ' flags are converted from strings.
                    .AssignedAuthUser = source.AuthMode.AssignedAuthUser
                    .IsPublicUser = CCommon.ChengeBoolean(source.AuthMode.PublicUser)

                    .IsBoxAdmin = CCommon.ChengeBoolean(source.AuthMode.BoxAdmin)

                    '<<<<<ServerSetting開始
                    With .ServerSetting
                        '機能制限
                        With .FunctionLimit
                            ' These Is* flags come from V322 string fields, whereas the *2 values
                            ' below are derived from the V322 object's Boolean Is* properties, not
                            ' from these strings.
                            .IsEnablePrint = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrint)
                            .IsEnableScan = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableScan)
                            .IsEnableFaxSend = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend)
                            .IsEnableCopy = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableCopy)
                            .IsEnablePrintSend = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend)
                            .IsEnableBox = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableBox)

                            ' Scan-to-USB and manual address input are already Boolean in V322 and
                            ' are copied unchanged.
                            .IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb
                            .IsEnableAddressManualInput = source.AuthMode.ServerSetting.FunctionLimit.IsEnableAddressManualInput

                            ' Server-side limits have only two outcomes: a true V322 flag gives
                            ' "All" and anything else gives "Off". Unlike the public-user limits
                            ' below, there is no "BlackOnly" here.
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
                        '機能制限
                        .ServerType = source.AuthMode.ServerSetting.ServerType
                        .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
                        .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
                        .NdsTree = source.AuthMode.ServerSetting.NdsTree
                        .NdsContext = source.AuthMode.ServerSetting.NdsContext
                        .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword

                        .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain

                        ' A fresh list replaces whatever dest held, so converting repeatedly into
                        ' the same dest does not accumulate entries. The two-argument ConvertList
                        ' overload copies each domain entry, and an empty source list leaves this
                        ' list empty.
                        .ActiveDirectoryDomainInfoList = New DataObjectV54.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList()
                        For intLoop As Integer = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                            .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(intLoop), Nothing))
                        Next

                        ' intTotalCount is the Index the padding loop starts from: one more than
                        ' the number of server entries added so far, or 1 when no entry is built.
                        Dim intTotalCount As Integer = 1

                        .AuthenticationServerInfoList = New DataObjectV54.Device.UserAuth.Parameter.CAuthenticationServerInfoList

                        ' Entries are added only for the "Server" auth type with server type
                        ' "ActiveDirectory", "Nds" or "Ntlm". Any other combination leaves the
                        ' whole list to the padding loop, and this code does not set
                        ' DefaultServer.
                        If strAuthType = "Server" Then
                            Dim strServerType As String = source.AuthMode.ServerSetting.ServerType
                            If strServerType = "ActiveDirectory" Then
                                ' For Active Directory the default server is the V322 default
                                ' domain; for Nds and Ntlm it is "1", the Index the single-entry
                                ' ConvertList gives the first entry.
                                .DefaultServer = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
                                ' Entry 1 is built from the server setting itself, then up to 19
                                ' domain entries follow. intLoop < 19 admits indexes 0 to 18, so
                                ' with 25 domains only the first 19 are added and the list stays
                                ' at most 20 long.
                                .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                intTotalCount = 2
                                For intLoop As Integer = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                                    If intLoop < 19 Then
                                        .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(intLoop)))
                                        intTotalCount += 1
                                    End If
                                Next
                            ElseIf strServerType = "Nds" Then
                                .DefaultServer = "1"
                                .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                intTotalCount = 2
                            ElseIf strServerType = "Ntlm" Then
                                .DefaultServer = "1"
                                .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                intTotalCount = 2
                            End If
                        End If

                        ' 認証サーバ情報
                        If intTotalCount <= 20 Then

                            Dim objAuthenticationServerInfo As DataObjectV54.Device.UserAuth.Parameter.CAuthenticationServerInfo
                            For intLoop As Integer = intTotalCount To 20
                                objAuthenticationServerInfo = New DataObjectV54.Device.UserAuth.Parameter.CAuthenticationServerInfo()
                                objAuthenticationServerInfo.Index = intLoop.ToString()
                                .AuthenticationServerInfoList.Add(objAuthenticationServerInfo)
                            Next

                        End If

                    End With
                    '<<<<<ServerSetting終了

                End With
                '<<<<<AuthMode終了

                '<<<<<TrackMode開始
                With .TrackMode
                    .TrackType = source.TrackMode.TrackType
                End With
                '<<<<<TrackMode終了

                '<<<<<PublicUserSetting開始
                With .PublicUserSetting
                    ' Identity, password and track values are copied without conversion; only the
                    ' flags in the nested blocks below go through ChengeBoolean.
                    .AuthNo = source.PublicUserSetting.AuthNo
                    .UserType = source.PublicUserSetting.UserType
                    .Address = source.PublicUserSetting.Address
                    .UserName = source.PublicUserSetting.UserName
                    .OverWritePassword = source.PublicUserSetting.OverWritePassword
                    .Password = source.PublicUserSetting.Password

                    .TargetTrackType = source.PublicUserSetting.TargetTrackType
                    .TrackID = source.PublicUserSetting.TrackID
                    .TrackName = source.PublicUserSetting.TrackName


                    '<<<<<TotalPrint開始
                    With .TotalPrint
                        .Limit = source.PublicUserSetting.TotalPrint.Limit
                        .IsLimitOn = CCommon.ChengeBoolean(source.PublicUserSetting.TotalPrint.LimitOn)
                    End With
                    '<<<<<TotalPrint終了

                    '<<<<<BWPrint開始
                    With .BwPrint
                        ' Each print limit keeps its Limit value unchanged; only LimitOn and Print
                        ' are converted, and empty strings become False.
                        .IsLimitOn = CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.LimitOn)
                        .IsPrint = CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.Print)
                        .Limit = source.PublicUserSetting.BwPrint.Limit
                    End With
                    '<<<<<BWPrint終了

                    '<<<<<ColorPrint開始
                    With .ColorPrint
                        .IsLimitOn = CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.LimitOn)
                        .IsPrint = CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.Print)
                        .Limit = source.PublicUserSetting.ColorPrint.Limit
                    End With
                    '<<<<<ColorPrint終了

                    '<<<<<ColorSend開始
                    With .ColorSend
                        .IsSend = CCommon.ChengeBoolean(source.PublicUserSetting.ColorSend.Send)
                    End With
                    '<<<<<ColorSend終了

                    '<<<<<機能制限開始
                    With .FunctionLimit
                        .IsEnablePrint = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrint)
                        .IsEnableScan = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableScan)
                        .IsEnablePrintSend = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrintSend)
                        .IsEnableCopy = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableCopy)
                        .IsEnableFaxSend = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableFaxSend)
                        .IsEnableBox = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableBox)

                        .IsEnableAddressManualInput = source.PublicUserSetting.FunctionLimit.IsEnableAddressManualInput
                        .IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb

                        ' Print, print-send and copy take a three-way value from the V322 Boolean
                        ' flags. Enabled with color printing gives "All", enabled with only
                        ' black-and-white printing gives "BlackOnly", and disabled gives "Off".
                        ' Color is checked first, so both print flags true gives "All". If the
                        ' limit is enabled but neither print flag is true, the value is not
                        ' assigned and dest keeps what it held.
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

                        ' Scan and fax send depend on ColorSend instead: enabled with color send
                        ' gives "All" and enabled without it gives "BlackOnly", so unlike print,
                        ' every path assigns a value.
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
                    '<<<<<機能制限終了

                End With
                '<<<<<PublicUserSetting終了

            End With

            Return dest
        End Function

        ''' <summary>
        ''' CActiveDirectoryDomainInfo変換
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertList(ByVal source As DataObjectV322.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, ByRef dest As DataObjectV54.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectV54.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            If dest Is Nothing Then
                dest = New DataObjectV54.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo()
            End If

            With dest
                .Index = source.Index
                .Entry = source.Entry
                .ActiveDirectoryDomain = source.ActiveDirectoryDomain
            End With

            Return dest
        End Function

        ''' <summary>
        ''' CAuthServerInfo変換
        ''' </summary>
        ''' <param name="source"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertList(ByVal source As DataObjectV322.Device.UserAuth.Parameter.CServerSetting) As DataObjectV54.Device.UserAuth.Parameter.CAuthenticationServerInfo

            ' Builds the first server-list entry, always with Index "1" and marked as an entry.
            ' The server name comes from the AD domain, the NDS tree or the NTLM domain, depending
            ' on ServerType. An unrecognized type returns an entry with only the constructor's
            ' defaults.
            Dim dest As DataObjectV54.Device.UserAuth.Parameter.CAuthenticationServerInfo = New DataObjectV54.Device.UserAuth.Parameter.CAuthenticationServerInfo()

            With dest
                Select Case source.ServerType
                    Case "ActiveDirectory"
                        .Index = "1"
                        .IsEntryInfo = True
                        .ServerName = source.ActiveDirectoryDomain
                        .ServerType = "ActiveDirectory"
                        .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
                        ' The nested ActiveDirectoryInfo, NdsInfo and NtlmInfo objects must
                        ' already exist on a new entry, since they are written without being
                        ' created. EditFlag is passed ByRef, so if it is a property, Visual Basic
                        ' writes the adjusted value back after SetEditFlag returns.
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
        ''' CAuthServerInfo変換
        ''' </summary>
        ''' <param name="source"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertList(ByVal source As DataObjectV322.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectV54.Device.UserAuth.Parameter.CAuthenticationServerInfo

            ' Builds one server entry per extra Active Directory domain. It keeps the V322 Index
            ' and turns the Entry string into IsEntryInfo, so an empty Entry gives False.
            Dim dest As DataObjectV54.Device.UserAuth.Parameter.CAuthenticationServerInfo = New DataObjectV54.Device.UserAuth.Parameter.CAuthenticationServerInfo()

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
        ''' Only Registered changes, to Appended; every other state, including Modified and Deleted,
        ''' passes through untouched.
        ''' </summary>
        Private Shared Sub SetEditFlag(ByRef enmEditFlag As DRADEVIO.bt.psa.v4.DataObjectV54.Device.Common.CEnumDefine.EEditFlag)
            Select Case enmEditFlag
                Case DataObjectV54.Device.Common.CEnumDefine.EEditFlag.Registered
                    enmEditFlag = DataObjectV54.Device.Common.CEnumDefine.EEditFlag.Appended
            End Select
        End Sub
    End Class
End Namespace
