' Translates V34 user-authentication settings into the V65 structure. ConvertItem walks common
' mode, auth mode with its server settings, track mode and the public user settings; it turns V34
' text flags into Booleans through CCommon and derives the V65 "All", "BlackOnly" and "Off"
' function-limit values. It also rebuilds the Active Directory domain list and a fixed 20-slot
' authentication server list. The ConvertList overloads that return server info build the real
' slots, and each of those passes through SetEditFlag, which turns Appended into Registered.
Option Strict On
Option Explicit On

Imports System
Imports DRADEVIO.bt.psa.v4.DataObjectV65

Namespace V34toV65.UserAuth



    Public Class CAuthSetting

        ''' <summary>
        ''' V34型 → V65型へ変更
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DataObjectV34.Device.UserAuth.CAuthSetting, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV65.Device.UserAuth.CAuthSetting) As DRADEVIO.bt.psa.v4.DataObjectV65.Device.UserAuth.CAuthSetting

            ' intIndex is reused by all three loops below. intServerCount tracks the index of the
            ' next free server slot.
            Dim intIndex As Integer = 0
            Dim strTempAuthType As String
            Dim intServerCount As Integer
            Dim objServerInfo As DRADEVIO.bt.psa.v4.DataObjectV65.Device.UserAuth.Parameter.CAuthenticationServerInfo

            ' A caller-supplied dest is filled in place. Passing Nothing gets a new one, which is
            ' also written back through the ByRef parameter. Every source sub-object read below
            ' must be non-Nothing. Dest's nested objects are assigned into, never created, so they
            ' must already exist on dest.
            If dest Is Nothing Then dest = New DRADEVIO.bt.psa.v4.DataObjectV65.Device.UserAuth.CAuthSetting()

            With dest
                .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

                With .CommonMode
                    .LimitAction = source.CommonMode.LimitAction
                    .IsNoAuthPrintOn = Common.CCommon.ChengeBoolean(source.CommonMode.NoAuthPrintOn)
                    .IsNoAuthPullScanOn = Common.CCommon.ChengeBoolean(source.CommonMode.NoAuthPullScanOn)
                End With

                With .AuthMode
                    ' The auth type is kept in a local because the check that decides whether real
                    ' server slots are built runs deeper, inside the ServerSetting With block.
                    strTempAuthType = source.AuthMode.AuthType
                    .AuthType = source.AuthMode.AuthType
                    .IsListOn = Common.CCommon.ChengeBoolean(source.AuthMode.ListOn)
                    .AssignedAuthUser = source.AuthMode.AssignedAuthUser
                    .IsPublicUser = Common.CCommon.ChengeBoolean(source.AuthMode.PublicUser)
                    .IsBoxAdmin = Common.CCommon.ChengeBoolean(source.AuthMode.BoxAdmin)

                    With .ServerSetting
                        '外部認証（App、IU）時の機能制限をMFPへ保存するため値を変更
                        With .FunctionLimit
                            ' These Is flags come from the V34 text fields through ChengeBoolean,
                            ' so empty text means disabled.
                            .IsEnablePrint = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrint)
                            .IsEnableScan = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableScan)
                            .IsEnableFaxSend = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend)
                            .IsEnableCopy = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableCopy)
                            .IsEnablePrintSend = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend)
                            .IsEnableBox = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableBox)
                            .IsEnableAddressManualInput = source.AuthMode.ServerSetting.FunctionLimit.IsEnableAddressManualInput
                            .IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb
                            'Allのみ許可、それ以外はOffを設定
                            If source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy Then .EnableCopy2 = "All" Else .EnableCopy2 = "Off"
                            If source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan Then .EnableScan2 = "All" Else .EnableScan2 = "Off"
                            If source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend Then .EnablePrintSend2 = "All" Else .EnablePrintSend2 = "Off"
                            If source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend Then .EnableFaxSend2 = "All" Else .EnableFaxSend2 = "Off"
                            If source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint Then .EnablePrint2 = "All" Else .EnablePrint2 = "Off"
                        End With

                        .ServerType = source.AuthMode.ServerSetting.ServerType

                        .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain

                        .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
                        .NdsTree = source.AuthMode.ServerSetting.NdsTree
                        .NdsContext = source.AuthMode.ServerSetting.NdsContext
                        .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword
                        .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain

                        ' The domain list is replaced, not merged. It gets one copy per source
                        ' entry, in source order, made by the two-argument ConvertList with a
                        ' fresh target.
                        .ActiveDirectoryDomainInfoList = New DataObjectV65.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList()
                        For intIndex = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                            .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(intIndex), Nothing))
                        Next

                        ' A value of 1 means no real server slot has been added yet, so padding
                        ' would start from slot 1.
                        intServerCount = 1

                        .AuthenticationServerInfoList = New DataObjectV65.Device.UserAuth.Parameter.CAuthenticationServerInfoList()
                        ' Real server slots are built only when the auth type is exactly "Server".
                        ' Any other auth type, or a server type not listed below, leaves the list
                        ' to be filled with 20 blank slots.
                        If strTempAuthType = "Server" Then

                            Select Case source.AuthMode.ServerSetting.ServerType
                                Case "ActiveDirectory"

                                    ' For Active Directory the default server is the default
                                    ' domain value itself, whereas Nds and Ntlm point at slot "1".
                                    .DefaultServer = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain

                                    ' The primary server takes the first slot, so counting resumes
                                    ' at 2.
                                    .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                    intServerCount = 2

                                    For intIndex = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1

                                        ' At most 19 domain slots are added, so together with the
                                        ' primary server the list never passes 20 before padding.
                                        ' Example: 3 domains give the primary slot plus 3 domain
                                        ' slots and intServerCount 5. Padding then adds indexes 5
                                        ' to 20, ending with 20 entries.
                                        If (intIndex < 19) Then
                                            .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(intIndex)))
                                            intServerCount += 1
                                        End If

                                    Next

                                Case "Nds"

                                    .DefaultServer = "1"

                                    .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                    intServerCount = 2

                                Case "Ntlm"

                                    .DefaultServer = "1"

                                    .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                    intServerCount = 2

                            End Select
                        End If
                        ' The list always ends with exactly 20 entries, because padding fills from
                        ' intServerCount up to 20. This test fails only when intServerCount
                        ' reached 21, which happens with Active Directory and 19 or more domains,
                        ' where 20 entries already exist. Nds and Ntlm give one real slot plus 19
                        ' blanks.
                        If (intServerCount <= 20) Then


                            For intIndex = intServerCount To 20

                                objServerInfo = New DataObjectV65.Device.UserAuth.Parameter.CAuthenticationServerInfo()
                                ' Padding entries get only their Index. Every other field keeps
                                ' the constructor's value, and they do not go through SetEditFlag.
                                objServerInfo.Index = intIndex.ToString()
                                .AuthenticationServerInfoList.Add(objServerInfo)
                            Next

                        End If
                    End With

                End With

                With .TrackMode
                    .TrackType = source.TrackMode.TrackType
                End With

                With .PublicUserSetting
                    ' Public user identity, password and track fields are copied unchanged.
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
                        ' As above, the Is flags come from text through ChengeBoolean.
                        .IsEnablePrint = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrint)
                        .IsEnableScan = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableScan)
                        .IsEnablePrintSend = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrintSend)
                        .IsEnableCopy = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableCopy)
                        .IsEnableFaxSend = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableFaxSend)
                        .IsEnableBox = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableBox)
                        .IsEnableAddressManualInput = source.PublicUserSetting.FunctionLimit.IsEnableAddressManualInput
                        .IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb

                        ' Print, print send and copy follow one rule built on the source's Boolean
                        ' flags. Disabled gives "Off"; enabled with colour printing gives "All";
                        ' enabled with only black-and-white printing gives "BlackOnly". Enabled
                        ' with neither leaves the value dest already held.
                        If source.PublicUserSetting.FunctionLimit.IsEnablePrint Then
                            If source.PublicUserSetting.ColorPrint.IsPrint Then
                                .EnablePrint2 = "All"
                            ElseIf source.PublicUserSetting.BwPrint.IsPrint Then
                                .EnablePrint2 = "BlackOnly"
                            End If
                        Else
                            .EnablePrint2 = "Off"
                        End If
                        If source.PublicUserSetting.FunctionLimit.IsEnablePrintSend Then
                            If source.PublicUserSetting.ColorPrint.IsPrint Then
                                .EnablePrintSend2 = "All"
                            ElseIf source.PublicUserSetting.BwPrint.IsPrint Then
                                .EnablePrintSend2 = "BlackOnly"
                            End If
                        Else
                            .EnablePrintSend2 = "Off"
                        End If

                        ' Scan and fax send depend only on colour sending. Enabled gives "All"
                        ' when colour sending is allowed and "BlackOnly" otherwise, so these
                        ' always receive a value.
                        If source.PublicUserSetting.FunctionLimit.IsEnableScan Then
                            If source.PublicUserSetting.ColorSend.IsSend Then
                                .EnableScan2 = "All"
                            Else
                                .EnableScan2 = "BlackOnly"
                            End If
                        Else
                            .EnableScan2 = "Off"
                        End If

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

                    With .TotalPrint
                        ' The limit is copied unchanged, while LimitOn text becomes a Boolean.
                        .Limit = source.PublicUserSetting.TotalPrint.Limit
                        .IsLimitOn = Common.CCommon.ChengeBoolean(source.PublicUserSetting.TotalPrint.LimitOn)
                    End With

                    With .BwPrint
                        ' The choices above read the source's Boolean IsPrint and IsSend, while
                        ' these fields come from its text Print, LimitOn and Send. Because only
                        ' source is read, setting them after FunctionLimit does not change the
                        ' values derived above.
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
            Return dest
        End Function

        ''' <summary>
        ''' Copies a domain entry field for field, with Entry passed through unchanged. Like
        ''' ConvertItem, it fills a supplied dest, or creates one when given Nothing, and returns
        ''' that same instance.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As DataObjectV34.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV65.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DRADEVIO.bt.psa.v4.DataObjectV65.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            If dest Is Nothing Then dest = New DRADEVIO.bt.psa.v4.DataObjectV65.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo()

            With dest
                .Index = source.Index
                .Entry = source.Entry
                .ActiveDirectoryDomain = source.ActiveDirectoryDomain
            End With

            Return dest
        End Function

        ''' <summary>
        ''' Builds the primary server slot from the server setting. Active Directory and Ntlm get
        ''' Index "1", IsEntryInfo True, their ServerType and a server name taken from the matching
        ''' domain field. Nds gets only IsEntryInfo False, leaving Index, name and type at their
        ''' defaults. Any other server type returns an entry with all fields at their defaults and
        ''' no SetEditFlag call.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As DataObjectV34.Device.UserAuth.Parameter.CServerSetting) As DRADEVIO.bt.psa.v4.DataObjectV65.Device.UserAuth.Parameter.CAuthenticationServerInfo
            Dim info As New DRADEVIO.bt.psa.v4.DataObjectV65.Device.UserAuth.Parameter.CAuthenticationServerInfo()

            With info

                Select Case source.ServerType

                    Case "ActiveDirectory"
                        .Index = "1"
                        .IsEntryInfo = True
                        .ServerName = source.ActiveDirectoryDomain
                        .ServerType = "ActiveDirectory"
                        ' ActiveDirectoryInfo is assigned into rather than created, so the V65
                        ' constructor must already supply it. The same holds for NtlmInfo below.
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
            Return info

        End Function

        ''' <summary>
        ''' Turns one V34 Active Directory domain entry into a server slot that keeps the entry's
        ''' own Index. Entry is read as text through ChengeBoolean, so an empty Entry gives False. A
        ''' one-argument call picks this overload, while the two-argument call picks the
        ''' domain-to-domain copy.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As DataObjectV34.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DRADEVIO.bt.psa.v4.DataObjectV65.Device.UserAuth.Parameter.CAuthenticationServerInfo
            Dim info As New DRADEVIO.bt.psa.v4.DataObjectV65.Device.UserAuth.Parameter.CAuthenticationServerInfo()

            With info
                .Index = source.Index
                .IsEntryInfo = Common.CCommon.ChengeBoolean(source.Entry)
                .ServerType = "ActiveDirectory"
                .ServerName = source.ActiveDirectoryDomain
                .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain

                SetEditFlag(.EditFlag)

            End With
            Return info

        End Function

        ''' <summary>
        ''' V34まではUISendするModelがないため、EditFlag2のみシステム用に変換する
        ''' </summary>
        ''' <param name="enmEditFlag"></param>
        ''' <remarks></remarks>
        Private Shared Sub SetEditFlag(ByRef enmEditFlag As DRADEVIO.bt.psa.v4.DataObjectV65.Device.Common.CEnumDefine.EEditFlag)

            ' Only Appended changes, to Registered; every other flag is left as it is. Callers
            ' pass the EditFlag member ByRef. If that member is a property, VB copies the value
            ' back after the call, so the change reaches the object either way.
            Select Case enmEditFlag
                Case DRADEVIO.bt.psa.v4.DataObjectV65.Device.Common.CEnumDefine.EEditFlag.Appended
                    enmEditFlag = DRADEVIO.bt.psa.v4.DataObjectV65.Device.Common.CEnumDefine.EEditFlag.Registered
            End Select

        End Sub

    End Class

End Namespace
