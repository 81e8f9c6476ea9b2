' Converts V322 authentication and department-management settings into the V63 model. ConvertItem
' walks the source section by section and turns string flags into Booleans through
' CCommon.ChengeBoolean. It also derives the V63 "...2" function-limit strings from the V322
' Boolean flags and rebuilds the domain and server lists. The ConvertList overloads each turn one
' server setting or Active Directory domain entry into a list item, and ConvertItem uses them to
' fill a 20-slot authentication server list whose first slot reflects the configured server type.
' Each server-info item has its EditFlag passed through SetEditFlag before it is returned.
Imports DRADEVIO.bt.psa.v4.DataObjectV63.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV63.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth

Namespace V322toV63.UserAuth
''' <summary>
''' 認証/部門管理変換処理(DataObjectInput用)
''' </summary>
Public Class CAuthSetting
    ''' <summary>
    ''' Fills dest from source and returns it. Source and every nested section read below
    ''' (CommonMode, AuthMode with its ServerSetting and domain list, TrackMode, PublicUserSetting
    ''' and its sub-settings) are dereferenced without checks, so all must be non-null. Dest's own
    ''' sub-objects are written into directly, so they must already exist on the instance.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As DataObjectV322.Device.UserAuth.CAuthSetting, _
                                ByRef dest As DataObjectV63.Device.UserAuth.CAuthSetting) As DataObjectV63.Device.UserAuth.CAuthSetting

        ' Shared counter for both domain-list loops and for the blank-slot fill that follows them.
        Dim iCnt As Integer = 0

        ' A Nothing dest gets a fresh object, and because dest is ByRef the caller's variable
        ' receives it as well. The same instance is returned either way.
        If dest Is Nothing Then
            dest = New DataObjectV63.Device.UserAuth.CAuthSetting()
        End If

        With dest
            ' EditFlag
            .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
            With .CommonMode
                .LimitAction = source.CommonMode.LimitAction
                ' V322 keeps these switches as strings. ChengeBoolean makes an empty string False
                ' and parses anything else with CBool.
                .IsNoAuthPrintOn = Common.CCommon.ChengeBoolean(source.CommonMode.NoAuthPrintOn)
                .IsNoAuthPullScanOn = Common.CCommon.ChengeBoolean(source.CommonMode.NoAuthPullScanOn)
            End With


            ' 認証別設定
            Dim strAuthType As String
            ' iCntFrom is the first 1-based server-list index not yet filled. The padding loop
            ' after the Select fills from it up to 20.
            Dim iCntFrom As Integer
            Dim objAuthenticationServerInfo As CAuthenticationServerInfo

            With .AuthMode
                ' The auth type is kept in a local for the server-list build below, which adds
                ' real servers only when it equals "Server".
                strAuthType = source.AuthMode.AuthType
                .AuthType = source.AuthMode.AuthType
                .IsListOn = Common.CCommon.ChengeBoolean(source.AuthMode.ListOn)
                .AssignedAuthUser = source.AuthMode.AssignedAuthUser
                .IsPublicUser = Common.CCommon.ChengeBoolean(source.AuthMode.PublicUser)
                .IsBoxAdmin = Common.CCommon.ChengeBoolean(source.AuthMode.BoxAdmin)

                ' サーバー認証
                With .ServerSetting
                    With .FunctionLimit
                        ' The V63 Is* Booleans come from V322's string fields. The scan-to-USB and
                        ' manual-address flags are already Boolean in V322 and are copied straight
                        ' across.
                        .IsEnablePrint = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrint)
                        .IsEnableScan = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableScan)
                        .IsEnableFaxSend = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend)
                        .IsEnableCopy = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableCopy)
                        .IsEnablePrintSend = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend)
                        .IsEnableBox = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableBox)
                        .IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb
                        .IsEnableAddressManualInput = source.AuthMode.ServerSetting.FunctionLimit.IsEnableAddressManualInput

                        'V322の機能制限をV63に変換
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
                    ' The domain list is rebuilt from scratch with one entry per source entry.
                    ' Passing Nothing as the second argument selects the two-argument ConvertList
                    ' overload, which copies Index, Entry and the domain name unchanged.
                    .ActiveDirectoryDomainInfoList = New CActiveDirectoryDomainInfoList
                    For iCnt = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                        .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Item(iCnt), Nothing))
                    Next

                    iCntFrom = 1
                    ' Every branch below leaves exactly 20 items in this list. Real servers fill
                    ' the front, and blank entries pad the rest.
                    .AuthenticationServerInfoList = New CAuthenticationServerInfoList
                    ' Only the "Server" auth type adds real servers. Any other auth type, or a
                    ' server type other than the three cases, leaves iCntFrom at 1, so all 20
                    ' slots are blank and DefaultServer is not set here.
                    If strAuthType = "Server" Then
                        Select Case source.AuthMode.ServerSetting.ServerType
                            Case "ActiveDirectory"
                                .DefaultServer = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
                                ' Slot 1 is built from the server setting itself by the
                                ' single-argument CServerSetting overload of ConvertList.
                                .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                iCntFrom = 2
                                For iCnt = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                                    ' Domain entries take slots 2 to 20, so only the first 19 are
                                    ' used. For example, 3 entries leave iCntFrom at 5 and blanks
                                    ' fill 5 to 20. With 25 entries the loop stops after 19,
                                    ' iCntFrom becomes 21, and no blanks are added.
                                    If iCnt < 19 Then
                                        ' These items keep the Index carried by the source domain
                                        ' entry. iCntFrom only counts how many were added.
                                        .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Item(iCnt)))
                                        iCntFrom += 1
                                    End If
                                Next
                            Case "Nds"
                                ' NDS and NTLM have a single server, so the default is slot "1"
                                ' and the padding starts at 2.
                                .DefaultServer = "1"
                                .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                iCntFrom = 2
                            Case "Ntlm"
                                .DefaultServer = "1"
                                .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                iCntFrom = 2
                        End Select
                    End If

                    If iCntFrom <= 20 Then
                        ' Padding entries carry only their 1-based Index as a string, for example
                        ' "7", and nothing else is set on them.
                        For iCnt = iCntFrom To 20
                            objAuthenticationServerInfo = New CAuthenticationServerInfo
                            objAuthenticationServerInfo.Index = iCnt.ToString

                            .AuthenticationServerInfoList.Add(objAuthenticationServerInfo)
                        Next
                    End If
                End With
            End With

            With .TrackMode
                ' The track type string is copied as it is.
                .TrackType = source.TrackMode.TrackType
            End With

            With .PublicUserSetting
                ' Identity, track and numeric limit values of the public user are copied as they
                ' are. Only the on/off strings go through ChengeBoolean.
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
                    .IsSend = Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorSend.Send)
                End With
                With .FunctionLimit
                    ' As in the server section, V322 string flags feed the V63 Booleans, and
                    ' V322's Boolean flags feed the "...2" strings further down.
                    .IsEnablePrint = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrint)
                    .IsEnableScan = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableScan)
                    .IsEnablePrintSend = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrintSend)
                    .IsEnableCopy = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableCopy)
                    .IsEnableFaxSend = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableFaxSend)
                    .IsEnableBox = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableBox)
                    .IsEnableAddressManualInput = source.PublicUserSetting.FunctionLimit.IsEnableAddressManualInput
                    .IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb

                    'V322の機能制限をV63に変換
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

                    ' Scan and fax send depend on colour send instead. An enabled function gives
                    ' "All" with colour send and "BlackOnly" without it, so these two fields are
                    ' always assigned.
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

        ' Returns the same instance that dest now refers to.
        Return dest

    End Function

    ''' <summary>
    ''' List ActiveDirectoryDomainInfoList を変換する
    ''' </summary>
    ''' <param name="dest">変換後[CActiveDirectoryDomainInfo]クラス</param>
    ''' <param name="source">変換前[CActiveDirectoryDomainInfo]クラス</param>
    ''' <returns>変換後[CActiveDirectoryDomainInfo]クラス</returns>
    Public Shared Function ConvertList(ByVal source As DataObjectV322.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, _
                                       ByRef dest As CActiveDirectoryDomainInfo) As CActiveDirectoryDomainInfo
        ' ConvertItem passes Nothing here, so each call yields a new domain entry. A dest that is
        ' already set is overwritten in place and returned.
        If dest Is Nothing Then
            dest = New CActiveDirectoryDomainInfo
        End If

        With dest
            ' Entry stays a string in this overload, unlike the server-list overload further down,
            ' which turns it into a Boolean.
            .Index = source.Index
            .Entry = source.Entry
            .ActiveDirectoryDomain = source.ActiveDirectoryDomain
        End With

        Return dest
    End Function

    ''' <summary>
    ''' List AuthenticationServerInfoList を変換する
    ''' </summary>
    ''' <param name="source">変換前機器データクラス</param>
    ''' <returns>変換後[CAuthenticationServerInfo]クラス</returns>
    Public Shared Function ConvertList(ByVal source As DataObjectV322.Device.UserAuth.Parameter.CServerSetting) As CAuthenticationServerInfo
        ' Builds slot 1 of the server list from the server type: Index "1", marked as an entry,
        ' with ServerName taken from the AD domain, the NDS tree or the NTLM domain. Any other
        ' server type returns a new object with none of these set and without the SetEditFlag
        ' step.
        Dim objAuthenticationServerInfo As New CAuthenticationServerInfo

        With objAuthenticationServerInfo
            Select Case source.ServerType
                Case "ActiveDirectory"
                    .Index = "1"
                    .IsEntryInfo = True
                    .ServerName = source.ActiveDirectoryDomain
                    .ServerType = "ActiveDirectory"

                    ' Only the sub-object for the chosen server type (ActiveDirectoryInfo, NdsInfo
                    ' or NtlmInfo) is written. It is used without being created here, so it must
                    ' already exist on a new instance.
                    .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
                    'V1.50 ADD START ------------------------------------------------------------------------------------------
                    SetEditFlag(.EditFlag)
                    'V1.50 ADD END --------------------------------------------------------------------------------------------
                Case "Nds"
                    .Index = "1"
                    .IsEntryInfo = True
                    .ServerType = "Nds"
                    .ServerName = source.NdsTree

                    .NdsInfo.NdsTree = source.NdsTree
                    ' The NDS context goes into NdsInfo only, while the tree doubles as the server
                    ' name.
                    .NdsInfo.NdsContext = source.NdsContext
                    'V1.50 ADD START ------------------------------------------------------------------------------------------
                    SetEditFlag(.EditFlag)
                    'V1.50 ADD END --------------------------------------------------------------------------------------------
                Case "Ntlm"
                    .Index = "1"
                    .IsEntryInfo = True
                    .ServerType = "Ntlm"
                    .ServerName = source.NtlmDomain

                    .NtlmInfo.NtlmDomain = source.NtlmDomain
                    'V1.50 ADD START ------------------------------------------------------------------------------------------
                    SetEditFlag(.EditFlag)
                    'V1.50 ADD END --------------------------------------------------------------------------------------------
            End Select
        End With

        ' Only the item is returned; its EditFlag is passed through SetEditFlag in each of the
        ' three cases.
        Return objAuthenticationServerInfo

    End Function

    ''' <summary>
    ''' List AuthenticationServerInfoList を変換する
    ''' </summary>
    ''' <param name="source">変換前[CActiveDirectoryDomainInfo]クラス</param>
    ''' <returns>変換後[CAuthenticationServerInfo]クラス</returns>
    Public Shared Function ConvertList(ByVal source As DataObjectV322.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As CAuthenticationServerInfo
        ' Turns one AD domain entry into a server-list item for slots 2 to 20. Index is copied
        ' from the source, and the Entry string becomes IsEntryInfo through ChengeBoolean, so an
        ' empty Entry gives False.
        Dim objAuthenticationServerInfo As New CAuthenticationServerInfo

        With objAuthenticationServerInfo
            .Index = source.Index
            .IsEntryInfo = Common.CCommon.ChengeBoolean(source.Entry)
            .ServerType = "ActiveDirectory"
            .ServerName = source.ActiveDirectoryDomain

            .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
            'V1.50 ADD START ------------------------------------------------------------------------------------------
            SetEditFlag(.EditFlag)
            'V1.50 ADD END --------------------------------------------------------------------------------------------
        End With

        ' The item's ServerType is always "ActiveDirectory", whatever server type the settings
        ' hold.
        Return objAuthenticationServerInfo

    End Function

    'V1.50 ADD START ------------------------------------------------------------------------------------------
    ''' <summary>
    ''' ADD => ADD_UPDATEへ
    ''' </summary>
    Private Shared Sub SetEditFlag(ByRef enmEditFlag As DataObjectV63.Device.Common.CEnumDefine.EEditFlag)
        ' Takes EditFlag by reference so that any assignment made here lands on the item's own
        ' flag. Only Appended is matched, and any other flag passes without an assignment.
        Select Case enmEditFlag
            Case DataObjectV63.Device.Common.CEnumDefine.EEditFlag.Appended
                enmEditFlag = DataObjectV63.Device.Common.CEnumDefine.EEditFlag.Appended
        End Select
    End Sub
    'V1.50 ADD END --------------------------------------------------------------------------------------------

End Class
End Namespace
