' Converts a V34 user-authentication setting into its V62 form. ConvertItem walks the nested
' setting groups, turning V34 text flags into Booleans through CCommon and deriving the V62 "All",
' "BlackOnly" and "Off" function-limit fields. It calls the ConvertList overloads to copy the
' Active Directory domain list and to build a fixed list of twenty authentication-server slots.
' The overloads differ by argument type and count, so the same V34 domain entry yields either a
' domain record or a server slot. SetEditFlag marks newly built server slots as Appended when they
' arrive flagged Registered.
Namespace V34toV62.UserAuth
Public Class CAuthSetting
    ''' <summary>
    ''' Fills dest in place and returns it, creating dest when it is Nothing, which also updates the
    ''' caller's variable through ByRef. Apart from the two lists created below, every nested member
    ''' read on source or written on dest must already be non-null, because nothing here creates
    ''' them.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.CAuthSetting, _
                                       ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth.CAuthSetting) _
    As DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth.CAuthSetting

        'Set New object if dest is not create yet
        If dest Is Nothing Then
            dest = New DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth.CAuthSetting
        End If

        ' Scratch object, re-created for each blank padding slot added to the server list.
        Dim AuthenticationServerInfo As DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth.Parameter.CAuthenticationServerInfo
        ' Next 1-based slot number of the authentication-server list still to fill; padding starts
        ' from here.
        Dim iAuthenticationServerIndex As Integer
        ' Source auth type, tested later to decide whether a configured server occupies the first
        ' slots.
        Dim strAuthType As String

        With dest
            .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

            With .CommonMode
                .LimitAction = source.CommonMode.LimitAction
                .IsNoAuthPrintOn = Common.CCommon.ChengeBoolean(source.CommonMode.NoAuthPrintOn)
                .IsNoAuthPullScanOn = Common.CCommon.ChengeBoolean(source.CommonMode.NoAuthPullScanOn)
            End With

            With .AuthMode
                strAuthType = source.AuthMode.AuthType
                .AuthType = source.AuthMode.AuthType
                .IsListOn = Common.CCommon.ChengeBoolean(source.AuthMode.ListOn)
                .AssignedAuthUser = source.AuthMode.AssignedAuthUser
                .IsPublicUser = Common.CCommon.ChengeBoolean(source.AuthMode.PublicUser)
                .IsBoxAdmin = Common.CCommon.ChengeBoolean(source.AuthMode.BoxAdmin)
                With .ServerSetting
                    'Server Mode Item
                    With .FunctionLimit
                        ' The plain Is* flags come from V34 text values via ChengeBoolean. The
                        ' manual-input and scan-to-USB flags are already Boolean and are copied as
                        ' is.
                        .IsEnablePrint = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrint)
                        .IsEnableScan = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableScan)
                        .IsEnableFaxSend = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend)
                        .IsEnableCopy = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableCopy)
                        .IsEnablePrintSend = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend)
                        .IsEnableBox = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableBox)
                        .IsEnableAddressManualInput = source.AuthMode.ServerSetting.FunctionLimit.IsEnableAddressManualInput
                        .IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb
                        ' The ...2 fields read the V34 Boolean IsEnable* properties, not the text
                        ' values above. In server mode they only take "All" or "Off", never
                        ' "BlackOnly".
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
                    'Active Directory List
                    .ActiveDirectoryDomainInfoList = New DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList
                    For i As Integer = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1

                        ' Passing Nothing selects the two-argument overload, so each entry becomes
                        ' a fresh domain record rather than a server slot.
                        .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(i), Nothing))

                    Next

                    iAuthenticationServerIndex = 1
                    .AuthenticationServerInfoList = New DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth.Parameter.CAuthenticationServerInfoList

                    ' Only the "Server" auth type places a configured server in the list. For any
                    ' other type, all twenty slots end up blank.
                    If strAuthType = "Server" Then
                        Select Case source.AuthMode.ServerSetting.ServerType
                            Case "ActiveDirectory"
                                ' For Active Directory the default server is the default domain
                                ' text itself, whereas Nds and Ntlm point at slot "1".
                                .DefaultServer = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain

                                '1 ActiveDirectoryDomainInfoListから2
                                .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                ' Slot 1 now holds the primary domain built from the server
                                ' setting.
                                iAuthenticationServerIndex = 2

                                ' Every domain entry is visited, but only the first 19 are added,
                                ' so together with slot 1 the list never exceeds twenty. Example:
                                ' 3 domains fill slots 1 to 4 and leave the index at 5, while 25
                                ' domains add 19 and leave it at 21. These entries keep their
                                ' source Index, not the slot number.
                                For i As Integer = 0 To (source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1)
                                    '19以上は入れない
                                    If i < 19 Then
                                        .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(i)))
                                        iAuthenticationServerIndex = iAuthenticationServerIndex + 1
                                    End If
                                Next
                            ' Nds and Ntlm take only slot 1 and no domain entries. An unrecognised
                            ' server type adds nothing and leaves DefaultServer unassigned.
                            Case "Nds"
                                .DefaultServer = "1"
                                .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                iAuthenticationServerIndex = 2
                            Case "Ntlm"
                                .DefaultServer = "1"
                                .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                iAuthenticationServerIndex = 2
                            Case Else
                                ' ignore
                        End Select
                    End If

                    ' Pads the list to twenty with blank entries whose Index is their slot number.
                    ' Continuing the example, index 5 adds slots 5 to 20 (16 blanks). With no
                    ' configured server it adds slots 1 to 20, and at 21 nothing is added.
                    If iAuthenticationServerIndex <= 20 Then
                        For i As Integer = iAuthenticationServerIndex To 20
                            AuthenticationServerInfo = New DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth.Parameter.CAuthenticationServerInfo
                            AuthenticationServerInfo.Index = i.ToString
                            .AuthenticationServerInfoList.Add(AuthenticationServerInfo)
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
                    .IsEnableAddressManualInput = source.PublicUserSetting.FunctionLimit.IsEnableAddressManualInput
                    .IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb

                    ' Print, print-send and copy use "All" when the V34 color print flag is on and
                    ' "BlackOnly" when only black-and-white print is on. If the function is
                    ' enabled but neither flag is on, the ...2 field keeps whatever value dest
                    ' already had.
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
                    
                    ' Scan and fax send depend only on color send: enabled with color send gives
                    ' "All", enabled without it gives "BlackOnly".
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
                ' These blocks read the V34 text values. The ...2 fields above read the V34
                ' Boolean IsPrint and IsSend, not these converted dest values, so reordering the
                ' blocks does not change them.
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

        Return dest
    End Function

    ''' <summary>
    ''' Copies one Active Directory domain entry field for field into dest, creating dest when
    ''' Nothing and returning it. Index, Entry and domain are copied directly from V34.
    ''' </summary>
    Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo _
                                       , ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) _
                                       As DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
        If dest Is Nothing Then
            dest = New DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
        End If

        With dest
            .Index = source.Index
            .Entry = source.Entry
            .ActiveDirectoryDomain = source.ActiveDirectoryDomain
        End With

        Return dest
    End Function

    ''' <summary>
    ''' Builds slot 1 of the server list from the server setting. For "ActiveDirectory", "Nds" and
    ''' "Ntlm" it sets index "1", marks the entry in use, and fills the server name and the matching
    ''' type-specific block. Any other type returns a fresh object with nothing set. The
    ''' ActiveDirectoryInfo, NdsInfo and NtlmInfo members must already exist on a new object,
    ''' because they are written without being created.
    ''' </summary>
    Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.Parameter.CServerSetting) _
                                       As DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth.Parameter.CAuthenticationServerInfo

        Dim AuthenticationServerInfo As New DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth.Parameter.CAuthenticationServerInfo

        With AuthenticationServerInfo
            Select Case source.ServerType
                Case "ActiveDirectory"
                    .Index = "1"
                    .IsEntryInfo = True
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
                Case Else
                    ' ignore
            End Select
        End With

        Return AuthenticationServerInfo
    End Function

    ''' <summary>
    ''' Turns one domain entry into a server slot. Unlike slot 1, its Index comes from the source
    ''' and IsEntryInfo from the V34 Entry text, so an empty Entry gives False.
    ''' </summary>
    Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) _
                                       As DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth.Parameter.CAuthenticationServerInfo

        Dim AuthenticationServerInfo As New DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth.Parameter.CAuthenticationServerInfo

        With AuthenticationServerInfo
            .Index = source.Index
            .IsEntryInfo = Common.CCommon.ChengeBoolean(source.Entry)
            .ServerType = "ActiveDirectory"
            .ServerName = source.ActiveDirectoryDomain
            .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
            SetEditFlag(.EditFlag)
        End With

        Return AuthenticationServerInfo
    End Function

    ''' <summary>
    ''' Changes Registered to Appended and leaves any other flag alone. Callers pass the EditFlag
    ''' property ByRef; VB copies the property in and writes it back after the call, so the change
    ''' reaches the object.
    ''' </summary>
    Private Shared Sub SetEditFlag(ByRef enmEditFlag As DRADEVIO.bt.psa.v4.DataObjectV62.Device.Common.CEnumDefine.EEditFlag)
        Select Case enmEditFlag
            Case DataObjectV62.Device.Common.CEnumDefine.EEditFlag.Registered
                enmEditFlag = DataObjectV62.Device.Common.CEnumDefine.EEditFlag.Appended
        End Select
    End Sub

End Class
End Namespace
