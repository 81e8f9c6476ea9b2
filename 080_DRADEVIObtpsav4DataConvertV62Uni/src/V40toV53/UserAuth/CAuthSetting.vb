' Converts a V40 user authentication setting into its V53 form, copying most values directly and
' passing flag values through Common.CCommon helpers into the V53 Is* properties. ConvertItem
' drives the work: it fills or creates the destination and calls the ConvertList overloads to
' build the Active Directory domain list and the authentication server list. The server list is
' rebuilt on every call. For server authentication it starts with one primary entry built from the
' server setting, followed for Active Directory by domain entries, and it is then padded with
' blank entries so that it always holds twenty. The ConvertList overloads that build server
' entries pass each entry's EditFlag through SetEditFlag.
Imports V40 = DRADEVIO.bt.psa.v4.DataObjectV40
Imports V53 = DRADEVIO.bt.psa.v4.DataObjectV53

Namespace V40toV53.UserAuth
    ''' <summary>
    ''' ユーザー認証設定
    ''' </summary>
    Public Class CAuthSetting
        ''' <summary>
        ''' ユーザー認証設定(Subset)を求める
        ''' </summary>
        ''' <param name="source">変換元データ</param>
        ''' <param name="dest">変換先データ</param>
        Public Shared Function ConvertItem(ByVal source As V40.Device.UserAuth.CAuthSetting, _
                                             ByRef dest As V53.Device.UserAuth.CAuthSetting) As V53.Device.UserAuth.CAuthSetting
            ' A single counter is reused by each loop below. Every loop sets its own start value,
            ' so nothing carries over between them.
            Dim intCount As Integer = 0

            ' dest is passed ByRef, so a newly created object also reaches the caller through the
            ' argument. When an existing object is passed in, any property this method does not
            ' assign keeps its earlier value.
            If dest Is Nothing Then
                dest = New V53.Device.UserAuth.CAuthSetting()
            End If

            With dest
                ' The edit flag goes through GetEditFlag rather than being copied, so V40 and V53
                ' flag values need not match one to one.
                .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

                With .CommonMode
                    .LimitAction = source.CommonMode.LimitAction
                    .IsNoAuthPrintOn = Common.CCommon.ChengeBoolean(source.CommonMode.NoAuthPrintOn)
                    .IsNoAuthPullScanOn = Common.CCommon.ChengeBoolean(source.CommonMode.NoAuthPullScanOn)
                End With

                ' The source auth type is kept in a local so the server list step further down can
                ' test it inside the nested With blocks, where the implied object is the
                ' destination's server setting.
                Dim strAuthType As String
                With .AuthMode
                    strAuthType = source.AuthMode.AuthType
                    .AuthType = source.AuthMode.AuthType
                    .IsListOn = Common.CCommon.ChengeBoolean(source.AuthMode.ListOn)
                    .AssignedAuthUser = source.AuthMode.AssignedAuthUser
                    .IsPublicUser = Common.CCommon.ChengeBoolean(source.AuthMode.PublicUser)
                    .IsBoxAdmin = Common.CCommon.ChengeBoolean(source.AuthMode.BoxAdmin)

                    With .ServerSetting
                        With .FunctionLimit
                            .IsEnablePrint = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrint)
                            .IsEnableScan = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableScan)
                            .IsEnableFaxSend = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend)
                            .IsEnableCopy = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableCopy)
                            .IsEnablePrintSend = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend)
                            .IsEnableBox = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableBox)
                            ' These two flags are copied straight from the source's Is* properties
                            ' without ChengeBoolean.
                            .IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb
                            .IsEnableAddressManualInput = source.AuthMode.ServerSetting.FunctionLimit.IsEnableAddressManualInput
                            ' The *2 string settings come from the source's Is* properties, not
                            ' from the Enable* values converted above. True gives "All" and
                            ' anything else gives "Off", so IsEnableCopy = True sets EnableCopy2
                            ' to "All".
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
                        ' A fresh list replaces any existing one, so converting into the same dest
                        ' twice does not pile up entries.
                        .ActiveDirectoryDomainInfoList = New V53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList()

                        For intCount = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                            ' Nothing is passed as the destination, so the overload creates a
                            ' separate V53 object for each source entry.
                            .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(intCount), Nothing))
                        Next

                        Dim strType As String
                        ' intListCount is the Index number the first padding entry will get. It
                        ' stays 1 when no server entries are added.
                        Dim intListCount As Integer = 1
                        .AuthenticationServerInfoList = New V53.Device.UserAuth.Parameter.CAuthenticationServerInfoList()
                        ' Only the "Server" auth type adds real server entries. For any other
                        ' type, and for a server type other than the three below, the list gets
                        ' only padding and DefaultServer is left unassigned.
                        If strAuthType = "Server" Then
                            strType = source.AuthMode.ServerSetting.ServerType
                            If strType = "ActiveDirectory" Then
                                ' Active Directory takes the default domain name as its default
                                ' server, while Nds and Ntlm use "1", the Index given to the
                                ' primary entry.
                                .DefaultServer = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
                                ' The primary entry built from the server setting always comes
                                ' first, so the domain entries follow it.
                                .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                intListCount = 2
                                For intCount = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                                    ' At most 19 domain entries are added, giving at most 20 with
                                    ' the primary entry. With 25 domains, the first 19 are added,
                                    ' intListCount ends at 21 and no padding follows. These
                                    ' entries keep the Index from their source item rather than
                                    ' taking their list position.
                                    If intCount < 19 Then
                                        .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(intCount)))
                                        intListCount = intListCount + 1
                                    End If
                                Next
                            ElseIf strType = "Nds" Then
                                .DefaultServer = "1"
                                .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                intListCount = 2
                            ElseIf strType = "Ntlm" Then
                                .DefaultServer = "1"
                                .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                intListCount = 2
                            End If
                        End If

                        ' Padding continues the numbering up to 20. For example, Active Directory
                        ' with 3 domains leaves intListCount at 5, so entries 5 to 20 are added
                        ' for a total of 20. A non-server auth type adds entries 1 to 20.
                        If intListCount <= 20 Then
                            Dim objAuthInfo As V53.Device.UserAuth.Parameter.CAuthenticationServerInfo
                            For intCount = intListCount To 20
                                objAuthInfo = New V53.Device.UserAuth.Parameter.CAuthenticationServerInfo
                                ' Index is the only value set on a padding entry. Everything else
                                ' stays at the V53 defaults.
                                objAuthInfo.Index = intCount.ToString()
                                .AuthenticationServerInfoList.Add(objAuthInfo)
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
                    With .FunctionLimit
                        .IsEnablePrint = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrint)
                        .IsEnableScan = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableScan)
                        .IsEnablePrintSend = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrintSend)
                        .IsEnableCopy = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableCopy)
                        .IsEnableFaxSend = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableFaxSend)
                        .IsEnableBox = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableBox)
                        .IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb
                        .IsEnableAddressManualInput = source.PublicUserSetting.FunctionLimit.IsEnableAddressManualInput
                        ' Color takes precedence: with print enabled, ColorPrint.IsPrint gives
                        ' "All", and otherwise BwPrint.IsPrint gives "BlackOnly". If neither is
                        ' set, EnablePrint2 is not assigned here. These checks read the source, so
                        ' they do not depend on the destination's ColorPrint and BwPrint, which
                        ' are filled further down.
                        If source.PublicUserSetting.FunctionLimit.IsEnablePrint = True Then
                            If source.PublicUserSetting.ColorPrint.IsPrint = True Then
                                .EnablePrint2 = "All"
                            ElseIf source.PublicUserSetting.BwPrint.IsPrint = True Then
                                .EnablePrint2 = "BlackOnly"
                            End If
                        Else
                            .EnablePrint2 = "Off"
                        End If
                        ' Print send follows the same color-over-black rule as print, and is
                        ' likewise left unassigned when neither print kind is set.
                        If source.PublicUserSetting.FunctionLimit.IsEnablePrintSend = True Then
                            If source.PublicUserSetting.ColorPrint.IsPrint = True Then
                                .EnablePrintSend2 = "All"
                            ElseIf source.PublicUserSetting.BwPrint.IsPrint = True Then
                                .EnablePrintSend2 = "BlackOnly"
                            End If
                        Else
                            .EnablePrintSend2 = "Off"
                        End If
                        ' Scan depends on ColorSend instead. An enabled scan without color send
                        ' becomes "BlackOnly", so every branch assigns a value.
                        If source.PublicUserSetting.FunctionLimit.IsEnableScan = True Then
                            If source.PublicUserSetting.ColorSend.IsSend = True Then
                                .EnableScan2 = "All"
                            Else
                                .EnableScan2 = "BlackOnly"
                            End If
                        Else
                            .EnableScan2 = "Off"
                        End If
                        ' Copy follows the print rule, taking its color choice from ColorPrint and
                        ' BwPrint.
                        If source.PublicUserSetting.FunctionLimit.IsEnableCopy = True Then
                            If source.PublicUserSetting.ColorPrint.IsPrint = True Then
                                .EnableCopy2 = "All"
                            ElseIf source.PublicUserSetting.BwPrint.IsPrint = True Then
                                .EnableCopy2 = "BlackOnly"
                            End If
                        Else
                            .EnableCopy2 = "Off"
                        End If
                        ' Fax send follows the scan rule: ColorSend decides between "All" and
                        ' "BlackOnly".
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
                    ' Limit counts are copied as they are, and only the on/off switches pass
                    ' through ChengeBoolean.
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
                End With
            End With

            ' The object returned is the same one now held in dest.
            Return dest
        End Function

        Public Shared Function ConvertList(ByVal source As V40.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, _
                                           ByRef dest As V53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As V53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            ' A new object is created only when none is supplied, as in ConvertItem. Entry is
            ' copied unchanged here, while the single-argument overload passes it through
            ' ChengeBoolean.
            If dest Is Nothing Then
                dest = New V53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo()
            End If

            With dest
                .Index = source.Index
                .Entry = source.Entry
                .ActiveDirectoryDomain = source.ActiveDirectoryDomain
            End With

            Return dest
        End Function

        Public Shared Function ConvertList(ByVal source As V40.Device.UserAuth.Parameter.CServerSetting) As V53.Device.UserAuth.Parameter.CAuthenticationServerInfo
            ' Builds the primary server entry, always with Index "1" and IsEntryInfo True. A
            ' ServerType matching none of the three cases returns an entry with only default
            ' values, though ConvertItem calls this only for those three types.
            Dim objAuthInfo As New V53.Device.UserAuth.Parameter.CAuthenticationServerInfo()

            With objAuthInfo
                Select Case source.ServerType
                    Case "ActiveDirectory"
                        .Index = "1"
                        .IsEntryInfo = True
                        ' For each type, ServerName and the type-specific info take the same
                        ' source value: the domain for Active Directory and Ntlm, and the tree for
                        ' Nds.
                        .ServerName = source.ActiveDirectoryDomain
                        .ServerType = "ActiveDirectory"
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

            Return objAuthInfo
        End Function

        Public Shared Function ConvertList(ByVal source As V40.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As V53.Device.UserAuth.Parameter.CAuthenticationServerInfo
            ' Turns one Active Directory domain into a server entry. Index and entry state come
            ' from the domain item, and the type is always "ActiveDirectory".
            Dim objAuthInfo As New V53.Device.UserAuth.Parameter.CAuthenticationServerInfo()

            With objAuthInfo
                .Index = source.Index
                .IsEntryInfo = Common.CCommon.ChengeBoolean(source.Entry)
                .ServerType = "ActiveDirectory"
                .ServerName = source.ActiveDirectoryDomain
                .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
                SetEditFlag(.EditFlag)
            End With

            Return objAuthInfo
        End Function

        ''' <summary>
        ''' The argument is a property such as .EditFlag. For a ByRef property argument, Visual
        ''' Basic passes a copy of the value and writes it back after the call. Only the Registered
        ''' value is matched here.
        ''' </summary>
        Private Shared Sub SetEditFlag(ByRef enmEditFlag As V53.Device.Common.CEnumDefine.EEditFlag)
            Select Case enmEditFlag
                Case V53.Device.Common.CEnumDefine.EEditFlag.Registered
                    enmEditFlag = V53.Device.Common.CEnumDefine.EEditFlag.Registered
            End Select
        End Sub
    End Class
End Namespace
