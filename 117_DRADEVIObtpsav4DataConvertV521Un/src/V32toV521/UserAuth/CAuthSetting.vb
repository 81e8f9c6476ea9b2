' Converts a V32 authentication setting into its V521 form. ConvertItem walks the source section
' by section: common mode, auth mode with its server setting, track mode and public user. Along
' the way it turns string switches into Booleans through CCommon.ChengeBoolean, derives the newer
' string-valued function levels and builds a 20-slot authentication server list. The ConvertList
' overloads are its helpers: one copies a domain entry, and the single-argument ones build server
' slots, each passed through SetEditFlag. ConvertItem reads nested source objects without null
' checks, so it needs a fully populated source.
Imports DRADEVIO.bt.psa.v4


Namespace V32toV521.UserAuth
Public Class CAuthSetting
    ''' <summary>
    ''' Fills dest from source and also returns it. When dest is Nothing, a new instance is created
    ''' and, because dest is ByRef, handed back through the caller's variable as well. Callers
    ''' passing the literal Nothing must use the return value. Nested sections such as CommonMode
    ''' and AuthMode are entered with With and never created here, so the V521 constructor has to
    ''' supply them.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.CAuthSetting, _
                                       ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV521.Device.UserAuth.CAuthSetting) As DRADEVIO.bt.psa.v4.DataObjectV521.Device.UserAuth.CAuthSetting
        Dim intCount As Integer = 0
        If dest Is Nothing Then
            dest = New DRADEVIO.bt.psa.v4.DataObjectV521.Device.UserAuth.CAuthSetting
        End If

        Dim strAuthType As String
        Dim intIndex As Integer
        Dim objServerInfo As DRADEVIO.bt.psa.v4.DataObjectV521.Device.UserAuth.Parameter.CAuthenticationServerInfo

        With dest
            ' The edit flag is mapped member by member through GetEditFlag rather than cast
            ' numerically.
            .EditFlag = UnityToUnity.V32toV521.Common.CCommon.GetEditFlag(source.EditFlag)

            'CommonMode
            With .CommonMode
                .LimitAction = source.CommonMode.LimitAction
                ' V32 holds these switches as strings. ChengeBoolean maps empty or Nothing to
                ' False and otherwise uses CBool, so text CBool cannot parse raises
                ' InvalidCastException.
                .IsNoAuthPrintOn = UnityToUnity.V32toV521.Common.CCommon.ChengeBoolean(source.CommonMode.NoAuthPrintOn)
                .IsNoAuthPullScanOn = UnityToUnity.V32toV521.Common.CCommon.ChengeBoolean(source.CommonMode.NoAuthPullScanOn)
            End With

            'AuthMode
            With .AuthMode
                ' The auth type is kept in a local so that the server-list block below can still
                ' test it. That block sits inside the ServerSetting With, where a leading dot
                ' targets the server setting.
                strAuthType = source.AuthMode.AuthType
                .AuthType = source.AuthMode.AuthType
                .IsListOn = UnityToUnity.V32toV521.Common.CCommon.ChengeBoolean(source.AuthMode.ListOn)
                .AssignedAuthUser = source.AuthMode.AssignedAuthUser
                .IsPublicUser = UnityToUnity.V32toV521.Common.CCommon.ChengeBoolean(source.AuthMode.PublicUser)
                .IsBoxAdmin = UnityToUnity.V32toV521.Common.CCommon.ChengeBoolean(source.AuthMode.BoxAdmin)

                With .ServerSetting
                    With .FunctionLimit
                        ' The IsEnable Booleans come from the V32 string fields such as
                        ' EnablePrint. The level strings below come from the separate V32 Boolean
                        ' IsEnable fields, and the two sources are read independently.
                        .IsEnablePrint = UnityToUnity.V32toV521.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrint)
                        .IsEnableScan = UnityToUnity.V32toV521.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableScan)
                        .IsEnableFaxSend = UnityToUnity.V32toV521.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend)
                        .IsEnableCopy = UnityToUnity.V32toV521.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableCopy)
                        .IsEnablePrintSend = UnityToUnity.V32toV521.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend)
                        .IsEnableBox = UnityToUnity.V32toV521.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableBox)
                        .IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb
                        ' Server-authenticated users get only two levels: "All" when the source
                        ' Boolean is True and "Off" otherwise. Unlike the public-user block,
                        ' colour settings play no part here.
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
                    ' A fresh list replaces whatever dest already held, so a populated dest does
                    ' not keep its old entries. Every source domain entry is copied, with no cap.
                    .ActiveDirectoryDomainInfoList = New DRADEVIO.bt.psa.v4.DataObjectV521.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList()
                    For intCount = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                        ' Passing Nothing as dest makes the two-argument overload create a new
                        ' item for each entry.
                        .ActiveDirectoryDomainInfoList.Add(UnityToUnity.V32toV521.UserAuth.CAuthSetting.ConvertList( _
                          source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(intCount), Nothing))
                    Next

                    'AuthenticationServerInfoList
                    intIndex = 1
                    ' intIndex is the next free slot number. Slot 1 is filled from the server
                    ' setting only when AuthType is "Server" and ServerType is one of the three
                    ' known types. In every other case the list becomes 20 empty slots numbered 1
                    ' to 20.
                    .AuthenticationServerInfoList = New DRADEVIO.bt.psa.v4.DataObjectV521.Device.UserAuth.Parameter.CAuthenticationServerInfoList()
                    If strAuthType = "Server" Then
                        Select Case source.AuthMode.ServerSetting.ServerType
                            Case "ActiveDirectory"
                                ' Here the default server is the default domain name. Nds and Ntlm
                                ' instead use "1", the Index given to the slot built from the
                                ' server setting.
                                .DefaultServer = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
                                .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                intIndex = 2
                                ' Extra domains fill slots from 2 upward, and intCount < 19 caps
                                ' them at 19, so with slot 1 the list never exceeds 20. For
                                ' example, 3 domains give slots 1 to 4 and leave intIndex at 5.
                                ' With 25 domains, only the first 19 are added, intIndex ends at
                                ' 21 and no padding follows. These slots keep the Index stored in
                                ' each source entry, not intIndex.
                                For intCount = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                                    If intCount < 19 Then
                                        .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(intCount)))
                                        intIndex += 1
                                    End If
                                Next
                            Case "Nds"
                                .DefaultServer = "1"
                                .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                intIndex = 2
                            Case "Ntlm"
                                .DefaultServer = "1"
                                .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                intIndex = 2
                        End Select
                    End If

                    ' Pads the list with empty server entries whose Index is the counter as a
                    ' string, so the list always ends at slot 20. For example, after Nds or Ntlm
                    ' intIndex is 2, so slots 2 to 20 are added, which is 19 entries.
                    If intIndex <= 20 Then
                        For intCount = intIndex To 20
                            objServerInfo = New DRADEVIO.bt.psa.v4.DataObjectV521.Device.UserAuth.Parameter.CAuthenticationServerInfo
                            objServerInfo.Index = intCount.ToString()
                            .AuthenticationServerInfoList.Add(objServerInfo)
                        Next
                    End If
                End With
            End With

            'defaultからあることが確定になるため
            'TrackMode
            With .TrackMode
                .TrackType = source.TrackMode.TrackType
            End With

            'PublicUserSetting
            With .PublicUserSetting

                ' The public-user identity fields, including the password, are copied unchanged.
                .AuthNo = source.PublicUserSetting.AuthNo
                .UserType = source.PublicUserSetting.UserType
                .Address = source.PublicUserSetting.Address
                .UserName = source.PublicUserSetting.UserName
                .OverWritePassword = source.PublicUserSetting.OverWritePassword
                .Password = source.PublicUserSetting.Password
                .TargetTrackType = source.PublicUserSetting.TargetTrackType
                .TrackID = source.PublicUserSetting.TrackID
                .TrackName = source.PublicUserSetting.TrackName

                'FunctionLimit
                With .FunctionLimit
                    .IsEnablePrint = UnityToUnity.V32toV521.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrint)
                    .IsEnableScan = UnityToUnity.V32toV521.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableScan)
                    .IsEnablePrintSend = UnityToUnity.V32toV521.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrintSend)
                    .IsEnableCopy = UnityToUnity.V32toV521.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableCopy)
                    .IsEnableFaxSend = UnityToUnity.V32toV521.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableFaxSend)
                    .IsEnableBox = UnityToUnity.V32toV521.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableBox)
                    .IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb

                    ' For print, print-send and copy, the level comes from the source's Boolean
                    ' IsPrint flags. A permitted colour print gives "All", and a permitted
                    ' black-and-white print alone gives "BlackOnly". For example, with the
                    ' function enabled, ColorPrint.IsPrint False and BwPrint.IsPrint True, the
                    ' result is "BlackOnly". When neither flag is True, the value is not assigned
                    ' and keeps what dest already held.
                    If source.PublicUserSetting.FunctionLimit.IsEnablePrint = True Then
                        If source.PublicUserSetting.ColorPrint.IsPrint = True Then
                            .EnablePrint2 = "All"
                        Else
                            If source.PublicUserSetting.BwPrint.IsPrint = True Then
                                .EnablePrint2 = "BlackOnly"
                            End If
                        End If
                    Else
                        .EnablePrint2 = "Off"
                    End If

                    If source.PublicUserSetting.FunctionLimit.IsEnablePrintSend = True Then
                        If source.PublicUserSetting.ColorPrint.IsPrint = True Then
                            .EnablePrintSend2 = "All"
                        Else
                            If source.PublicUserSetting.BwPrint.IsPrint = True Then
                                .EnablePrintSend2 = "BlackOnly"
                            End If
                        End If
                    Else
                        .EnablePrintSend2 = "Off"
                    End If

                    ' Scan and fax send depend on ColorSend.IsSend alone: "All" when colour
                    ' sending is allowed, otherwise "BlackOnly". An enabled function therefore
                    ' always gets a value here.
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
                        Else
                            If source.PublicUserSetting.BwPrint.IsPrint = True Then
                                .EnableCopy2 = "BlackOnly"
                            End If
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

                'TotalPrint
                With .TotalPrint
                    ' Limits are copied as they are; only the on/off switches go through
                    ' ChengeBoolean.
                    .Limit = source.PublicUserSetting.TotalPrint.Limit
                    .IsLimitOn = UnityToUnity.V32toV521.Common.CCommon.ChengeBoolean(source.PublicUserSetting.TotalPrint.LimitOn)
                End With

                'BwPrint
                With .BwPrint
                    .IsLimitOn = UnityToUnity.V32toV521.Common.CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.LimitOn)
                    ' The destination IsPrint flags come from the string Print fields. The print
                    ' levels above were read from the source's Boolean IsPrint, so the two blocks
                    ' do not depend on each other's order.
                    .IsPrint = UnityToUnity.V32toV521.Common.CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.Print)
                    .Limit = source.PublicUserSetting.BwPrint.Limit
                End With

                'ColorPrint
                With .ColorPrint
                    .IsLimitOn = UnityToUnity.V32toV521.Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.LimitOn)
                    .IsPrint = UnityToUnity.V32toV521.Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.Print)
                    .Limit = source.PublicUserSetting.ColorPrint.Limit
                End With

                'ColorSend
                With .ColorSend
                    .IsSend = UnityToUnity.V32toV521.Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorSend.Send)
                End With

            End With

        End With

        Return dest
    End Function

    ''' <summary>
    ''' ActiveDirectoryドメイン情報の変換
    ''' </summary>
    Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, _
                                       ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV521.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DRADEVIO.bt.psa.v4.DataObjectV521.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

        If dest Is Nothing Then
            dest = New DRADEVIO.bt.psa.v4.DataObjectV521.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
        End If

        With dest
            .Index = source.Index
            .Entry = source.Entry
            .ActiveDirectoryDomain = source.ActiveDirectoryDomain
        End With


        Return dest
    End Function

    Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter.CServerSetting) As DRADEVIO.bt.psa.v4.DataObjectV521.Device.UserAuth.Parameter.CAuthenticationServerInfo
        ' Builds the first server slot. For each of the three known server types, it gets Index
        ' "1", IsEntryInfo True and a server name taken from the field that identifies that type:
        ' the domain, the NDS tree or the NTLM domain. Any other ServerType returns an object
        ' holding only constructor defaults.
        Dim objDest As New DRADEVIO.bt.psa.v4.DataObjectV521.Device.UserAuth.Parameter.CAuthenticationServerInfo
        With objDest
            Select Case source.ServerType
                Case "ActiveDirectory"
                    .Index = "1"
                    .IsEntryInfo = True
                    .ServerName = source.ActiveDirectoryDomain
                    .ServerType = "ActiveDirectory"
                    .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
                    ' The EditFlag property is passed ByRef, so VB copies its value in, lets
                    ' SetEditFlag change it and writes the result back to the property.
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

        Return objDest

    End Function

    ''' <summary>
    ''' Builds one extra ActiveDirectory slot. Entry goes through ChengeBoolean, so an empty
    ''' string becomes False.
    ''' </summary>
    Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DRADEVIO.bt.psa.v4.DataObjectV521.Device.UserAuth.Parameter.CAuthenticationServerInfo
        Dim objDest As New DRADEVIO.bt.psa.v4.DataObjectV521.Device.UserAuth.Parameter.CAuthenticationServerInfo
        With objDest
            ' Index comes from the source entry, so it is independent of the slot counter kept by
            ' ConvertItem.
            .Index = source.Index
            .IsEntryInfo = UnityToUnity.V32toV521.Common.CCommon.ChengeBoolean(source.Entry)
            .ServerType = "ActiveDirectory"
            .ServerName = source.ActiveDirectoryDomain
            .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
            SetEditFlag(.EditFlag)
        End With

        Return objDest

    End Function

    ''' <summary>
    ''' Rewrites Modified to Appended and leaves every other value as it is. It is applied to each
    ''' newly built server slot, so one whose constructor default is Modified is marked as added
    ''' instead.
    ''' </summary>
    Private Shared Sub SetEditFlag(ByRef enmEditFlag As DataObjectV521.Device.Common.CEnumDefine.EEditFlag)
        Select Case enmEditFlag
            Case DataObjectV521.Device.Common.CEnumDefine.EEditFlag.Modified
                enmEditFlag = DataObjectV521.Device.Common.CEnumDefine.EEditFlag.Appended
        End Select
    End Sub
End Class
End Namespace
