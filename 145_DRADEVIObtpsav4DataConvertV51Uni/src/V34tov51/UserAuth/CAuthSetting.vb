' Converts v34 user-authentication settings into the v51 model. ConvertItem walks the source tree
' section by section. It turns v34 string switches into Booleans through CCommon.ChengeBoolean and
' derives the v51 "All", "BlackOnly" and "Off" function levels from v34 Boolean settings. For
' server authentication it builds a list of twenty server entries with the ConvertList overloads,
' padding unused slots with blank entries numbered by position. SetEditFlag runs on each generated
' server entry so that a Registered flag becomes Appended.
Option Strict On

Imports DRADEVIO.bt.psa.v4
Imports DRADEVIO.bt.psa.v4.DataObjectV51
Imports DRADEVIO.bt.psa.v4.DataObjectV34
Imports DRADEVIO.bt.psa.v4.DataConvertV51.UnityToUnity.V34tov51.Common
Namespace V34tov51.UserAuth
Public Class CAuthSetting


    ''' <summary>
    ''' Fills dest in place, creating it when Nothing is passed, and returns that same object. The
    ''' nested v51 sections reached through With are written into rather than replaced, so they must
    ''' already exist on dest. The two list properties are replaced with new lists, so entries dest
    ''' held before are dropped. Every source section read here must also be non-Nothing.
    ''' </summary>
    Public Overloads Shared Function ConvertItem(ByVal source As DataObjectV34.Device.UserAuth.CAuthSetting, _
                                   ByRef dest As DataObjectV51.Device.UserAuth.CAuthSetting) _
                                    As DataObjectV51.Device.UserAuth.CAuthSetting
        ' One counter serves the domain copy, the domain-to-server loop and the filler loop; each
        ' For reassigns it from its own start value.
        Dim intIndex As Integer = 0


        If dest Is Nothing Then
            dest = New DataObjectV51.Device.UserAuth.CAuthSetting
        End If

        With dest

            'EditFlag
            .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

            'CommonMode
            With .CommonMode
                .LimitAction = source.CommonMode.LimitAction
                ' v34 keeps these switches as strings, and ChengeBoolean turns empty text into
                ' False.
                .IsNoAuthPrintOn = CCommon.ChengeBoolean(source.CommonMode.NoAuthPrintOn)
                .IsNoAuthPullScanOn = CCommon.ChengeBoolean(source.CommonMode.NoAuthPullScanOn)
            End With

            'AuthMode
            Dim strAuthMode As String = source.AuthMode.AuthType
            With .AuthMode
                .AuthType = source.AuthMode.AuthType
                .IsListOn = CCommon.ChengeBoolean(source.AuthMode.ListOn)
                .AssignedAuthUser = source.AuthMode.AssignedAuthUser
                .IsPublicUser = CCommon.ChengeBoolean(source.AuthMode.PublicUser)
                .IsBoxAdmin = CCommon.ChengeBoolean(source.AuthMode.BoxAdmin)

                'ServerSetting
                With .ServerSetting
                    'CFunctionLimit
                    With .FunctionLimit
                        .IsEnablePrint = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrint)
                        .IsEnableScan = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableScan)
                        .IsEnableFaxSend = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend)
                        .IsEnableCopy = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableCopy)
                        .IsEnablePrintSend = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend)
                        .IsEnableBox = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableBox)
                        ' These two flags are already Boolean in v34 and are copied without
                        ' parsing.
                        .IsEnableAddressManualInput = source.AuthMode.ServerSetting.FunctionLimit.IsEnableAddressManualInput
                        .IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb
                        'V5
                        If source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy Then
                            .EnableCopy2 = "All"
                        Else
                            .EnableCopy2 = "Off"
                        End If
                        If source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan Then
                            .EnableScan2 = "All"
                        Else
                            .EnableScan2 = "Off"
                        End If
                        If source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend Then
                            .EnablePrintSend2 = "All"
                        Else
                            .EnablePrintSend2 = "Off"
                        End If
                        If source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend Then
                            .EnableFaxSend2 = "All"
                        Else
                            .EnableFaxSend2 = "Off"
                        End If
                        If source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint Then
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
                    'ActiveDirectoryDomainInfoList
                    .ActiveDirectoryDomainInfoList = New DataObjectV51.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList
                    ' Every source domain entry is copied into the v51 domain list whatever the
                    ' auth mode, so the source list must not be Nothing.
                    For intIndex = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                        .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(intIndex), Nothing))
                    Next

                    ' Next slot number to fill in the twenty-entry server list; it stays 1 when no
                    ' server entry is generated.
                    Dim intAuthenticationServerInfoListCount As Integer = 1
                    'AuthenticationServerInfoList
                    .AuthenticationServerInfoList = New DataObjectV51.Device.UserAuth.Parameter.CAuthenticationServerInfoList
                    ' Server entries are generated only in Server auth mode with one of the three
                    ' listed server types; any other case leaves every slot to the filler loop.
                    If strAuthMode = "Server" Then
                        Select Case source.AuthMode.ServerSetting.ServerType
                            'ActiveDirectory
                            Case "ActiveDirectory"
                                .DefaultServer = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
                                .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                intAuthenticationServerInfoListCount = 2
                                For intIndex = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                                    ' At most 19 domain entries fit after slot 1, and extra
                                    ' domains are skipped. For example, 3 domains fill slots 2 to
                                    ' 4 and leave the counter at 5.
                                    If intIndex < 19 Then
                                        .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(intIndex)))
                                        intAuthenticationServerInfoListCount = intAuthenticationServerInfoListCount + 1
                                    End If
                                Next

                                'Nds
                            Case "Nds"
                                ' One server entry in slot 1, which is also the default, and the
                                ' counter moves to 2.
                                .DefaultServer = "1"
                                .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                intAuthenticationServerInfoListCount = 2

                                'Ntlm
                            Case "Ntlm"
                                .DefaultServer = "1"
                                .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                intAuthenticationServerInfoListCount = 2
                        End Select
                    End If
                    ' Pads the list to twenty entries with blank entries whose Index is their slot
                    ' number. Nds or Ntlm give one real entry plus fillers 2 to 20, and non-server
                    ' mode gives fillers 1 to 20. With 19 or more domains the counter reaches 21
                    ' and no filler is added, because slot 1 plus 19 domain entries already make
                    ' twenty.
                    If intAuthenticationServerInfoListCount <= 20 Then
                        For intIndex = intAuthenticationServerInfoListCount To 20
                            Dim objDevice5SAuthServerInfo5 As New DataObjectV51.Device.UserAuth.Parameter.CAuthenticationServerInfo
                            objDevice5SAuthServerInfo5.Index = intIndex.ToString
                            .AuthenticationServerInfoList.Add(objDevice5SAuthServerInfo5)
                        Next
                    End If

                End With
            End With

            'TrackMode
            With .TrackMode
                ' Only the track type is carried over from the v34 track mode.
                .TrackType = source.TrackMode.TrackType
            End With

            'PublicUserSetting
            With .PublicUserSetting
                ' Public-user identity fields, including the password, are copied unchanged.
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

                'FunctionLimit
                With .FunctionLimit
                    .IsEnablePrint = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrint)
                    .IsEnableScan = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableScan)
                    .IsEnablePrintSend = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrintSend)
                    .IsEnableCopy = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableCopy)
                    .IsEnableFaxSend = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableFaxSend)
                    .IsEnableBox = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableBox)
                    .IsEnableAddressManualInput = source.PublicUserSetting.FunctionLimit.IsEnableAddressManualInput
                    .IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb
                    'V5
                    If source.PublicUserSetting.FunctionLimit.IsEnablePrint Then
                        If source.PublicUserSetting.ColorPrint.IsPrint Then
                            .EnablePrint2 = "All"
                        ElseIf source.PublicUserSetting.BwPrint.IsPrint Then
                            .EnablePrint2 = "BlackOnly"
                        Else
                            .EnablePrint2 = "Off"
                        End If
                    Else
                        .EnablePrint2 = "Off"
                    End If
                    If source.PublicUserSetting.FunctionLimit.IsEnablePrintSend Then
                        If source.PublicUserSetting.ColorPrint.IsPrint Then
                            .EnablePrintSend2 = "All"
                        ElseIf source.PublicUserSetting.BwPrint.IsPrint Then
                            .EnablePrintSend2 = "BlackOnly"
                        Else
                            .EnablePrintSend2 = "Off"
                        End If
                    Else
                        .EnablePrintSend2 = "Off"
                    End If
                    ' Scan and fax send look only at the colour send permission: allowed gives
                    ' "All" and otherwise "BlackOnly", so an enabled function never becomes "Off".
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
                        Else
                            .EnableCopy2 = "Off"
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

                'TotalPrint
                With .TotalPrint
                    ' Limits are copied as they are, while the string LimitOn and Print switches
                    ' here and below go through ChengeBoolean.
                    .Limit = source.PublicUserSetting.TotalPrint.Limit
                    .IsLimitOn = CCommon.ChengeBoolean(source.PublicUserSetting.TotalPrint.LimitOn)
                End With

                'BwPrint
                With .BwPrint
                    .IsLimitOn = CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.LimitOn)
                    .IsPrint = CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.Print)
                    .Limit = source.PublicUserSetting.BwPrint.Limit
                End With

                'ColorPrint
                With .ColorPrint
                    .IsLimitOn = CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.LimitOn)
                    .IsPrint = CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.Print)
                    .Limit = source.PublicUserSetting.ColorPrint.Limit
                End With

                ' ColorSend has only its send permission to convert.
                With .ColorSend
                    .IsSend = CCommon.ChengeBoolean(source.PublicUserSetting.ColorSend.Send)
                End With
            End With

        End With
        Return dest

    End Function

    ''' <summary>
    ''' Copies one domain entry field by field into dest, creating it when Nothing is passed. Entry
    ''' keeps its v34 value without ChengeBoolean parsing, unlike the server-entry overload further
    ''' down.
    ''' </summary>
    Public Overloads Shared Function ConvertList(ByVal source As DataObjectV34.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, _
                                               ByRef dest As DataObjectV51.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) _
                                                As DataObjectV51.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

        If dest Is Nothing Then
            dest = New DataObjectV51.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
        End If

        With dest
            .Index = source.Index
            .Entry = source.Entry
            .ActiveDirectoryDomain = source.ActiveDirectoryDomain
        End With

        Return dest
    End Function

    ''' <summary>
    ''' Builds the slot-1 server entry from the main server setting: Index "1", marked as an entry,
    ''' and a server name taken from the domain, tree or NTLM domain field that matches the server
    ''' type. An unlisted server type returns a new entry with none of these fields set.
    ''' </summary>
    Public Overloads Shared Function ConvertList(ByVal source As DataObjectV34.Device.UserAuth.Parameter.CServerSetting) _
                                                    As DataObjectV51.Device.UserAuth.Parameter.CAuthenticationServerInfo
        Dim dest As New DataObjectV51.Device.UserAuth.Parameter.CAuthenticationServerInfo
        With dest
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

            End Select
        End With
        Return dest
    End Function

    ''' <summary>
    ''' Turns one old domain entry into a server entry and keeps its own Index. Entry is converted
    ''' with ChengeBoolean.
    ''' </summary>
    Public Overloads Shared Function ConvertList(ByVal source As DataObjectV34.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) _
                                                    As DataObjectV51.Device.UserAuth.Parameter.CAuthenticationServerInfo
        Dim dest As New DataObjectV51.Device.UserAuth.Parameter.CAuthenticationServerInfo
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
    ''' Changes a Registered flag to Appended and leaves any other flag as it is. Callers pass the
    ''' EditFlag property of a new server entry, and VB passes a property ByRef by copying its value
    ''' in and writing the result back when the call returns.
    ''' </summary>
    Private Shared Sub SetEditFlag(ByRef enmEditFlag As DataObjectV51.Device.Common.CEnumDefine.EEditFlag)
        Select Case enmEditFlag
            Case DataObjectV51.Device.Common.CEnumDefine.EEditFlag.Registered
                enmEditFlag = DataObjectV51.Device.Common.CEnumDefine.EEditFlag.Appended
        End Select

    End Sub
End Class
End Namespace
