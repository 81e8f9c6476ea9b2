' Converts a V34 user-authentication setting into its V66 form. ConvertItem walks the source
' section by section and turns string switches into Booleans through CCommon.ChengeBoolean. It
' also derives the newer "All", "BlackOnly" and "Off" function-limit values and builds the
' authentication-server table, which always ends with exactly 20 rows. The ConvertList overloads
' build single list rows: one copies an Active Directory domain entry, and the other two build
' server-table rows from the server setting or from a domain entry, passing each matched row
' through SetEditFlag.
Imports DRADEVIO.bt.psa.v4.DataConvertV66.UnityToUnity.V34toV66.Common

Namespace V34toV66.UserAuth
    Public Class CAuthSetting

        ''' <summary>
        ''' dest is ByRef: when it is Nothing, a new setting is created and written back to the
        ''' caller's variable. Either way, its nested sections are written in place rather than
        ''' replaced. source and every nested section read below must be non-Nothing.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.CAuthSetting, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV66.Device.UserAuth.CAuthSetting) As DRADEVIO.bt.psa.v4.DataObjectV66.Device.UserAuth.CAuthSetting

            ' Shared by the Active Directory row loop and the placeholder loop further down.
            Dim intIndex As Integer

            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV66.Device.UserAuth.CAuthSetting
            End If
            With dest
                .EditFlag = CCommon.GetEditFlag(source.EditFlag)

                With .CommonMode
                    .LimitAction = source.CommonMode.LimitAction
                    ' The V34 switches are strings; ChengeBoolean turns "" or Nothing into False
                    ' and otherwise uses CBool.
                    .IsNoAuthPrintOn = CCommon.ChengeBoolean(source.CommonMode.NoAuthPrintOn)
                    .IsNoAuthPullScanOn = CCommon.ChengeBoolean(source.CommonMode.NoAuthPullScanOn)
                End With

                ' Captured once so that the server-table build below can test whether
                ' authentication is server-based.
                Dim strAuthType As String
                With .AuthMode
                    strAuthType = source.AuthMode.AuthType

                    .AuthType = source.AuthMode.AuthType
                    .IsListOn = CCommon.ChengeBoolean(source.AuthMode.ListOn)
                    .AssignedAuthUser = source.AuthMode.AssignedAuthUser
                    .IsPublicUser = CCommon.ChengeBoolean(source.AuthMode.PublicUser)
                    .IsBoxAdmin = CCommon.ChengeBoolean(source.AuthMode.BoxAdmin)
                    With .ServerSetting
                        With .FunctionLimit
                            ' These six Is* flags come from V34 string fields, while the
                            ' manual-input and scan-to-USB flags below are already Booleans and
                            ' are copied directly.
                            .IsEnablePrint = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrint)
                            .IsEnableScan = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableScan)
                            .IsEnableFaxSend = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend)
                            .IsEnableCopy = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableCopy)
                            .IsEnablePrintSend = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend)
                            .IsEnableBox = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableBox)
                            .IsEnableAddressManualInput = source.AuthMode.ServerSetting.FunctionLimit.IsEnableAddressManualInput
                            .IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb
                            ' The "2" values read the source's Boolean Is* properties, not the
                            ' strings above. On the server side they only ever become "All" or
                            ' "Off", never "BlackOnly".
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
                        ' A new list replaces any existing one. Every source entry is copied, with
                        ' no count limit, through the ByRef overload given Nothing, so each entry
                        ' gets its own new object.
                        .ActiveDirectoryDomainInfoList = New DRADEVIO.bt.psa.v4.DataObjectV66.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList

                        Dim SIndex As Integer = 0
                        For SIndex = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                            .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Item(SIndex), Nothing))
                        Next

                        ' ============================================================================================
                        ' List item ( AuthenticationServerInfoList ).
                        ' ============================================================================================
                        Dim intSelectedIndex As Integer = 1
                        Dim strServerType As String
                        ' The table always ends with exactly 20 rows: an optional head row from
                        ' the server setting, up to 19 Active Directory domain rows, then blank
                        ' placeholders whose Index runs from intSelectedIndex to 20. A non-server
                        ' auth type leaves intSelectedIndex at 1 and gets 20 blanks numbered "1"
                        ' to "20".
                        .AuthenticationServerInfoList = New DataObjectV66.Device.UserAuth.Parameter.CAuthenticationServerInfoList

                        ' Only the three server types tested here add a head row. Any other server
                        ' type leaves intSelectedIndex at 1 and DefaultServer unset.
                        If strAuthType = "Server" Then
                            strServerType = source.AuthMode.ServerSetting.ServerType
                            If strServerType = "ActiveDirectory" Then
                                ' For Active Directory the default server is the default domain
                                ' name itself, whereas Nds and Ntlm point at row "1".
                                .DefaultServer = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
                                .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                intSelectedIndex = 2 ' 2: Default index of Nds server or Ntlm Domain Server.
                                For intIndex = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                                    ' Caps the domain rows at 19, so head row plus domains never
                                    ' exceeds 20. Later entries are left out of this table, though
                                    ' all of them were kept in ActiveDirectoryDomainInfoList
                                    ' above. Example: 3 domains give intSelectedIndex 5, so
                                    ' placeholders 5 to 20 fill the remaining 16 rows.
                                    If intIndex < 19 Then
                                        ' These rows keep the Index of their source entries rather
                                        ' than being renumbered by position.
                                        .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Item(intIndex)))
                                        intSelectedIndex = intSelectedIndex + 1
                                    End If
                                Next
                            ElseIf strServerType = "Nds" Then
                                .DefaultServer = "1"
                                ' Nds and Ntlm get a single head row, so the placeholders run from
                                ' 2 to 20.
                                .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                intSelectedIndex = 2
                            ElseIf strServerType = "Ntlm" Then
                                .DefaultServer = "1"
                                .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                intSelectedIndex = 2
                            End If
                        End If

                        ' Create other items of AuthenticationServerInfoList
                        If intSelectedIndex <= 20 Then
                            Dim udtAuthenticationServerInfo As DataObjectV66.Device.UserAuth.Parameter.CAuthenticationServerInfo

                            ' Placeholders carry only an Index string. With 19 or more domains
                            ' intSelectedIndex is 21, and the guard above skips this loop.
                            For intIndex = intSelectedIndex To 20
                                udtAuthenticationServerInfo = New DataObjectV66.Device.UserAuth.Parameter.CAuthenticationServerInfo
                                udtAuthenticationServerInfo.Index = intIndex.ToString
                                .AuthenticationServerInfoList.Add(udtAuthenticationServerInfo)
                            Next
                        End If
                        ' ============================================================================================
                    End With
                End With

                With .TrackMode
                    ' Only the track type is carried over from the track mode.
                    .TrackType = source.TrackMode.TrackType

                End With

                With .PublicUserSetting
                    ' These public-user fields, the password included, are copied unchanged.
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
                        ' As on the server side, six string switches become Booleans, and the
                        ' manual-input and USB flags are copied as Booleans.
                        .IsEnablePrint = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrint)
                        .IsEnableScan = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableScan)
                        .IsEnablePrintSend = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrintSend)
                        .IsEnableCopy = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableCopy)
                        .IsEnableFaxSend = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableFaxSend)
                        .IsEnableBox = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableBox)
                        .IsEnableAddressManualInput = source.PublicUserSetting.FunctionLimit.IsEnableAddressManualInput
                        .IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb
                        ' For Print, PrintSend and Copy, enabled with color gives "All", and
                        ' enabled with black-and-white only gives "BlackOnly". Enabled with
                        ' neither gives "Off".
                        If source.PublicUserSetting.FunctionLimit.IsEnablePrint = True Then
                            ' Example: print enabled, colour print off and black-and-white print
                            ' on gives "BlackOnly". These checks read the source's IsPrint
                            ' Booleans, so they do not depend on dest's BwPrint and ColorPrint,
                            ' which are filled further down.
                            If source.PublicUserSetting.ColorPrint.IsPrint = True Then
                                .EnablePrint2 = "All"
                            ElseIf source.PublicUserSetting.BwPrint.IsPrint = True Then
                                .EnablePrint2 = "BlackOnly"
                            Else
                                .EnablePrint2 = "Off"
                            End If
                        Else
                            .EnablePrint2 = "Off"
                        End If

                        If source.PublicUserSetting.FunctionLimit.IsEnablePrintSend = True Then
                            If source.PublicUserSetting.ColorPrint.IsPrint = True Then
                                .EnablePrintSend2 = "All"
                            ElseIf source.PublicUserSetting.BwPrint.IsPrint = True Then
                                .EnablePrintSend2 = "BlackOnly"
                            Else
                                .EnablePrintSend2 = "Off"
                            End If
                        Else
                            .EnablePrintSend2 = "Off"
                        End If

                        ' Scan and fax differ from the others: once enabled they are never "Off".
                        ' Colour send gives "All" and anything else gives "BlackOnly".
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
                            Else
                                .EnableCopy2 = "Off"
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
                    With .TotalPrint
                        ' Limits are copied as they are, while the on/off switches go through
                        ' ChengeBoolean.
                        .Limit = source.PublicUserSetting.TotalPrint.Limit
                        .IsLimitOn = CCommon.ChengeBoolean(source.PublicUserSetting.TotalPrint.LimitOn)
                    End With
                    With .BwPrint
                        .IsLimitOn = CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.LimitOn)
                        .IsPrint = CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.Print)
                        .Limit = source.PublicUserSetting.BwPrint.Limit
                    End With
                    With .ColorPrint
                        .IsLimitOn = CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.LimitOn)
                        .IsPrint = CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.Print)
                        .Limit = source.PublicUserSetting.ColorPrint.Limit
                    End With
                    With .ColorSend
                        .IsSend = CCommon.ChengeBoolean(source.PublicUserSetting.ColorSend.Send)

                    End With
                End With

            End With
            Return dest
        End Function

        ''' <summary>
        ''' Copies a domain entry field for field, with Entry passed through unconverted. As in
        ''' ConvertItem, dest is created when Nothing and written back to the caller.
        ''' </summary>
        Public Shared Overloads Function ConvertList(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV66.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DRADEVIO.bt.psa.v4.DataObjectV66.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV66.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            End If

            With dest
                .Index = source.Index
                .Entry = source.Entry
                .ActiveDirectoryDomain = source.ActiveDirectoryDomain
            End With
            Return dest
        End Function

        ''' <summary>
        ''' ConvertList Func
        ''' </summary>
        Public Overloads Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.Parameter.CServerSetting) As DRADEVIO.bt.psa.v4.DataObjectV66.Device.UserAuth.Parameter.CAuthenticationServerInfo
            Dim objItem As New DataObjectV66.Device.UserAuth.Parameter.CAuthenticationServerInfo
            With objItem
                ' Builds the head row of the server table from the server type. A server type
                ' outside the three cases leaves the row as constructed.
                Select Case source.ServerType
                    Case "ActiveDirectory"
                        .Index = "1"
                        .IsEntryInfo = True ' row is selectable if server type is ActiveDirectory
                        ' The row is named after the primary Active Directory domain, which is
                        ' also stored in its ActiveDirectoryInfo.
                        .ServerName = source.ActiveDirectoryDomain
                        .ServerType = "ActiveDirectory"
                        .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
                        ' VB passes the EditFlag property ByRef by copying it in and writing it
                        ' back after the call, so the change made by SetEditFlag reaches the row.
                        SetEditFlag(.EditFlag)
                    Case "Nds"
                        ' For Nds only the entry switch and the edit flag are set; Index,
                        ' ServerName and ServerType keep their constructed values.
                        .IsEntryInfo = False ' row is not selectable if server type is not ActiveDirectory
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
            Return objItem
        End Function
        ''' <summary>
        ''' ConvertList Func
        ''' </summary>
        Public Overloads Shared Function ConvertList(ByVal source As DataObjectV34.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectV66.Device.UserAuth.Parameter.CAuthenticationServerInfo
            Dim objItem As New DataObjectV66.Device.UserAuth.Parameter.CAuthenticationServerInfo
            With objItem
                ' Index comes from the source entry, so the row's number follows the source's
                ' numbering. Entry becomes IsEntryInfo through ChengeBoolean, unlike the ByRef
                ' overload, which copies it unchanged.
                .Index = source.Index
                .IsEntryInfo = CCommon.ChengeBoolean(source.Entry)
                .ServerType = "ActiveDirectory"
                .ServerName = source.ActiveDirectoryDomain
                .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
                SetEditFlag(.EditFlag)
            End With
            Return objItem
        End Function
        ''' <summary>
        ''' SetEditFlag Func
        ''' </summary>
        Private Shared Sub SetEditFlag(ByRef enmEditFlag As DataObjectV66.Device.Common.CEnumDefine.EEditFlag)
            ' Only Modified is rewritten, to Appended; every other value is left as it was.
            Select Case enmEditFlag
                Case DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Modified
                    enmEditFlag = DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Appended
            End Select
        End Sub
    End Class
End Namespace
