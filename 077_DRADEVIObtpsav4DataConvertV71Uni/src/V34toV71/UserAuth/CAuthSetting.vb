' Converts a V3.4 user-authentication setting into its V7.1 counterpart. ConvertItem walks the
' source section by section: common mode, auth mode with its server settings, track mode, then
' public-user settings. Along the way it copies plain values, turns text flags into Booleans
' through CCommon.ChengeBoolean, and derives the newer "All"/"BlackOnly"/"Off" permission strings.
' The ConvertList overloads each build one entry: a domain-list item, or an authentication-server
' item made from either the main server settings or a domain item. ConvertItem assembles the
' server items into a list of exactly 20 entries, padding it with blank ones, and SetEditFlag
' turns Registered into Added on each real server entry.
Imports WELTAREL = DRADEVIO.bt.psa.v4

Namespace V34toV71.UserAuth
    Public Class CAuthSetting

#Region "UNITY変換処理"

        ''' <summary>
        ''' Fills dest from source and returns that same object. When dest is Nothing, a new one is
        ''' created and, because the parameter is ByRef, also handed back to the caller. Source and
        ''' all its nested sections are read without checks. Dest's nested sections are written
        ''' through directly, so they must already be non-Nothing; only the two server lists are
        ''' created here. Both lists are replaced, so any entries dest held before are dropped.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As WELTAREL.DataObjectV34.Device.UserAuth.CAuthSetting, _
                                           ByRef dest As WELTAREL.DataObjectV71.Device.UserAuth.CAuthSetting) _
                                           As WELTAREL.DataObjectV71.Device.UserAuth.CAuthSetting
            ' One counter is reused by the domain-copy loop, the server-list loop and the padding
            ' loop.
            Dim intIndex As Integer = 0
            ' Holds the next free 1-based slot in the server list; the padding loop starts from
            ' it.
            Dim intCount As Integer
            ' Saves the auth type, which later decides whether real server entries are added.
            Dim strAuthType As String

            If dest Is Nothing Then
                dest = New WELTAREL.DataObjectV71.Device.UserAuth.CAuthSetting
            End If

            With dest
                ' Each V3.4 edit state maps to the same-named V7.1 state; an unmatched value
                ' becomes the enum's zero value.
                .EditFlag = WELTAREL.DataConvertV71.UnityToUnity.V34toV71.Common.CCommon.GetEditFlag(source.EditFlag)

                With .CommonMode
                    .LimitAction = source.CommonMode.LimitAction
                    ' Text flags become Booleans here. Empty text gives False, while text that
                    ' CBool cannot parse throws, so one bad flag aborts the whole conversion.
                    .IsNoAuthPrintOn = WELTAREL.DataConvertV71.UnityToUnity.V34toV71.Common.CCommon.ChengeBoolean(source.CommonMode.NoAuthPrintOn)
                    .IsNoAuthPullScanOn = WELTAREL.DataConvertV71.UnityToUnity.V34toV71.Common.CCommon.ChengeBoolean(source.CommonMode.NoAuthPullScanOn)
                End With

                With .AuthMode
                    strAuthType = source.AuthMode.AuthType
                    .AuthType = source.AuthMode.AuthType
                    .IsListOn = WELTAREL.DataConvertV71.UnityToUnity.V34toV71.Common.CCommon.ChengeBoolean(source.AuthMode.ListOn)
                    .AssignedAuthUser = source.AuthMode.AssignedAuthUser
                    .IsPublicUser = WELTAREL.DataConvertV71.UnityToUnity.V34toV71.Common.CCommon.ChengeBoolean(source.AuthMode.PublicUser)
                    .IsBoxAdmin = WELTAREL.DataConvertV71.UnityToUnity.V34toV71.Common.CCommon.ChengeBoolean(source.AuthMode.BoxAdmin)

                    With .ServerSetting
                        With .FunctionLimit
                            ' These lines read the text-valued Enable* fields; the two lines after
                            ' them copy fields that are already Boolean.
                            .IsEnablePrint = WELTAREL.DataConvertV71.UnityToUnity.V34toV71.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrint)
                            .IsEnableScan = WELTAREL.DataConvertV71.UnityToUnity.V34toV71.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableScan)
                            .IsEnableFaxSend = WELTAREL.DataConvertV71.UnityToUnity.V34toV71.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend)
                            .IsEnableCopy = WELTAREL.DataConvertV71.UnityToUnity.V34toV71.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableCopy)
                            .IsEnablePrintSend = WELTAREL.DataConvertV71.UnityToUnity.V34toV71.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend)
                            .IsEnableBox = WELTAREL.DataConvertV71.UnityToUnity.V34toV71.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableBox)
                            .IsEnableAddressManualInput = source.AuthMode.ServerSetting.FunctionLimit.IsEnableAddressManualInput
                            .IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb

                            ' The newer permission strings come from the source's Boolean
                            ' IsEnable* fields, not the text ones above. Server-side limits only
                            ' ever get "All" or "Off": for example, IsEnableCopy True gives
                            ' EnableCopy2 "All", and False gives "Off".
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
                            'Print
                            If source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = True Then
                                .EnablePrint2 = "All"
                            Else
                                .EnablePrint2 = "Off"
                            End If
                        End With
                        '<FunctionLimit>
                        .ServerType = source.AuthMode.ServerSetting.ServerType
                        .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
                        .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
                        .NdsTree = source.AuthMode.ServerSetting.NdsTree
                        .NdsContext = source.AuthMode.ServerSetting.NdsContext
                        .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword
                        .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain

                        ' Each V3.4 domain item is copied field by field; passing Nothing makes
                        ' ConvertList create a fresh V7.1 object for every item.
                        .ActiveDirectoryDomainInfoList = New WELTAREL.DataObjectV71.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList
                        For intIndex = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                            .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Item(intIndex), Nothing))
                        Next
                        '<ActiveDirectoryDomainInfoList>
                        intCount = 1
                        .AuthenticationServerInfoList = New WELTAREL.DataObjectV71.Device.UserAuth.Parameter.CAuthenticationServerInfoList

                        ' Only the "Server" auth type adds real entries; any other type leaves the
                        ' list to be filled entirely with blank slots.
                        Select Case strAuthType
                            Case "Server"
                                Select Case source.AuthMode.ServerSetting.ServerType
                                    ' Slot 1 comes from the main Active Directory domain, followed
                                    ' by up to 19 domain items (source indexes 0 to 18). For
                                    ' example, 3 domains fill slots 1 to 4 and leave intCount at
                                    ' 5, while 25 domains stop at 19 and leave intCount at 21, so
                                    ' no padding is added. Domain entries keep the Index text of
                                    ' their source item.
                                    Case "ActiveDirectory"
                                        .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                        intCount = 2
                                        For intIndex = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                                            If intIndex < 19 Then
                                                .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Item(intIndex)))
                                                intCount += 1
                                            End If
                                        Next
                                    ' For Nds, ConvertList sets only IsEntryInfo and EditFlag, so
                                    ' this single entry gets no Index or server name.
                                    Case "Nds"
                                        .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                        intCount = 2
                                    ' Ntlm adds one entry in slot 1, built from the Ntlm domain. A
                                    ' server type other than these three adds nothing, and
                                    ' intCount stays 1.
                                    Case "Ntlm"
                                        .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                        intCount = 2
                                End Select
                                '<AuthenticationServerInfoList>
                        End Select
                        'ダミー解除
                        If intCount <= 20 Then
                            Dim Server As WELTAREL.DataObjectV71.Device.UserAuth.Parameter.CAuthenticationServerInfo
                            For intIndex = intCount To 20 ' 21 - 1
                                Server = New WELTAREL.DataObjectV71.Device.UserAuth.Parameter.CAuthenticationServerInfo
                                ' Blank entries carry only their slot number as text. They do not
                                ' go through SetEditFlag, so they keep the edit state given by the
                                ' constructor.
                                Server.Index = intIndex.ToString

                                .AuthenticationServerInfoList.Add(Server)
                            Next
                        End If

                    End With
                    '<ServerSetting>
                End With

                ' Only the track type is carried over from the track mode.
                .TrackMode.TrackType = source.TrackMode.TrackType
                '<TrackMode>
                With .PublicUserSetting
                    ' Public-user identity fields, including the password text, are copied
                    ' unchanged.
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
                        ' This follows the same split as the server limits: text flags go through
                        ' ChengeBoolean, and the last two fields are already Boolean.
                        .IsEnablePrint = WELTAREL.DataConvertV71.UnityToUnity.V34toV71.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrint)
                        .IsEnableScan = WELTAREL.DataConvertV71.UnityToUnity.V34toV71.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableScan)
                        .IsEnablePrintSend = WELTAREL.DataConvertV71.UnityToUnity.V34toV71.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrintSend)
                        .IsEnableCopy = WELTAREL.DataConvertV71.UnityToUnity.V34toV71.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableCopy)
                        .IsEnableFaxSend = WELTAREL.DataConvertV71.UnityToUnity.V34toV71.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableFaxSend)
                        .IsEnableBox = WELTAREL.DataConvertV71.UnityToUnity.V34toV71.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableBox)
                        .IsEnableAddressManualInput = source.PublicUserSetting.FunctionLimit.IsEnableAddressManualInput
                        .IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb
                        'Print
                        If source.PublicUserSetting.FunctionLimit.IsEnablePrint = True Then
                            If source.PublicUserSetting.ColorPrint.IsPrint = True Then
                                .EnablePrint2 = "All"
                            ElseIf source.PublicUserSetting.BwPrint.IsPrint = True Then
                                .EnablePrint2 = "BlackOnly"
                            End If
                        Else
                            .EnablePrint2 = "Off"
                        End If
                        'PrintSend
                        If source.PublicUserSetting.FunctionLimit.IsEnablePrintSend = True Then
                            If source.PublicUserSetting.ColorPrint.IsPrint = True Then
                                .EnablePrintSend2 = "All"
                            ElseIf source.PublicUserSetting.BwPrint.IsPrint = True Then
                                .EnablePrintSend2 = "BlackOnly"
                            End If
                        Else
                            .EnablePrintSend2 = "Off"
                        End If
                        'Scan
                        If source.PublicUserSetting.FunctionLimit.IsEnableScan = True Then
                            If source.PublicUserSetting.ColorSend.IsSend = True Then
                                .EnableScan2 = "All"
                            Else
                                .EnableScan2 = "BlackOnly"
                            End If
                        Else
                            .EnableScan2 = "Off"
                        End If
                        'Copy
                        If source.PublicUserSetting.FunctionLimit.IsEnableCopy = True Then
                            If source.PublicUserSetting.ColorPrint.IsPrint = True Then
                                .EnableCopy2 = "All"
                            ElseIf source.PublicUserSetting.BwPrint.IsPrint = True Then
                                .EnableCopy2 = "BlackOnly"
                            End If
                        Else
                            .EnableCopy2 = "Off"
                        End If
                        'FaxSend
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
                    '<FunctionLimit>
                    With .TotalPrint
                        ' Limits are copied as given; only the on/off flags are converted from
                        ' text.
                        .Limit = source.PublicUserSetting.TotalPrint.Limit
                        .IsLimitOn = WELTAREL.DataConvertV71.UnityToUnity.V34toV71.Common.CCommon.ChengeBoolean(source.PublicUserSetting.TotalPrint.LimitOn)
                    End With
                    '<TotalPrint>
                    With .BwPrint
                        .IsLimitOn = WELTAREL.DataConvertV71.UnityToUnity.V34toV71.Common.CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.LimitOn)
                        .IsPrint = WELTAREL.DataConvertV71.UnityToUnity.V34toV71.Common.CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.Print)
                        .Limit = source.PublicUserSetting.BwPrint.Limit
                    End With
                    '<BwPrint>
                    With .ColorPrint
                        .IsLimitOn = WELTAREL.DataConvertV71.UnityToUnity.V34toV71.Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.LimitOn)
                        .IsPrint = WELTAREL.DataConvertV71.UnityToUnity.V34toV71.Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.Print)
                        .Limit = source.PublicUserSetting.ColorPrint.Limit
                    End With
                    '<ColorPrint>
                    With .ColorSend
                        .IsSend = WELTAREL.DataConvertV71.UnityToUnity.V34toV71.Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorSend.Send)
                    End With
                    '<ColorSend>
                    '<PublicUserSetting>
                End With
            End With
            Return dest

        End Function

        ''' <summary>
        ''' Copies one domain item field by field, keeping Entry as text. A Nothing dest is replaced
        ''' by a new object, which is also handed back through the ByRef parameter.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As WELTAREL.DataObjectV34.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, _
                                            ByRef dest As WELTAREL.DataObjectV71.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) _
                                            As WELTAREL.DataObjectV71.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

            If dest Is Nothing Then
                dest = New WELTAREL.DataObjectV71.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            End If

            With dest
                .Index = source.Index
                .Entry = source.Entry
                .ActiveDirectoryDomain = source.ActiveDirectoryDomain
            End With
            Return dest
        End Function

        ''' <summary>
        ''' Builds the slot-1 server entry from the main server settings. The entry's nested
        ''' ActiveDirectoryInfo and NtlmInfo are written directly, so they must already exist on a
        ''' new entry. A server type matching none of the cases returns a newly constructed entry
        ''' with nothing set here.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As WELTAREL.DataObjectV34.Device.UserAuth.Parameter.CServerSetting) _
                                           As WELTAREL.DataObjectV71.Device.UserAuth.Parameter.CAuthenticationServerInfo
            Dim Server As New WELTAREL.DataObjectV71.Device.UserAuth.Parameter.CAuthenticationServerInfo

            With Server
                Select Case source.ServerType
                    Case "ActiveDirectory"
                        .Index = "1"
                        ' The entry is marked as present, and the domain serves both as the server
                        ' name and as the Active Directory domain.
                        .IsEntryInfo = True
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

            Return Server
        End Function

        ''' <summary>
        ''' Turns one domain item into a server entry for the slots after slot 1. The slot number
        ''' comes from the item's own Index text rather than from its position in the list.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As WELTAREL.DataObjectV34.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) _
                                           As WELTAREL.DataObjectV71.Device.UserAuth.Parameter.CAuthenticationServerInfo
            Dim Server As New WELTAREL.DataObjectV71.Device.UserAuth.Parameter.CAuthenticationServerInfo

            With Server
                .Index = source.Index
                ' ChengeBoolean is used here, so empty Entry text becomes False and text CBool
                ' cannot parse still throws.
                .IsEntryInfo = WELTAREL.DataConvertV71.UnityToUnity.V34toV71.Common.CCommon.ChengeBoolean(source.Entry)
                .ServerType = "ActiveDirectory"
                .ServerName = source.ActiveDirectoryDomain
                .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
                SetEditFlag(.EditFlag)
            End With

            Return Server
        End Function
#End Region

        ''' <summary>
        ''' Only Registered is changed, to Added; every other value passes through. Callers pass the
        ''' EditFlag property ByRef, so VB reads the property, lets this routine change the copy,
        ''' and then writes it back.
        ''' </summary>
        Private Shared Sub SetEditFlag(ByRef enmEditFlag As WELTAREL.DataObjectV71.Device.Common.CEnumDefine.EEditFlag)
            '2012/01/06追加
            Select Case enmEditFlag
                Case WELTAREL.DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Registered
                    enmEditFlag = WELTAREL.DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Added
            End Select
        End Sub

    End Class
End Namespace
