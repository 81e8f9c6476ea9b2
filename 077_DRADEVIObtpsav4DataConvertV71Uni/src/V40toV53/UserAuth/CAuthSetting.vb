' Converts a V40 user-authentication setting into the V53 form, field by field. ConvertItem fills
' the destination, creating it when needed. It copies common mode, auth mode, track mode and the
' public-user setting, passing on/off flags through CCommon.ChengeBoolean and deriving the new
' "All", "BlackOnly" or "Off" function-limit strings. It uses the ConvertList overloads to rebuild
' the domain list and to build an authentication server list of 20 slots, padded with blank
' entries. SetEditFlag marks each new server entry by turning Modified into Appended.
Imports DRADEVIO.bt.psa.v4.DataConvertV71.UnityToUnity.V40toV53.Common
Imports CEnumDefineV53 = DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine

Namespace V40toV53.UserAuth
Public Class CAuthSetting
    ''' <summary>
    ''' Convert CAuthSetting 
    ''' </summary>
    ''' <param name="source"></param>
    ''' <param name="dest"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.CAuthSetting, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CAuthSetting) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CAuthSetting

        ' key writes into dest's public-user setting, intListCount is shared by three loops, and
        ' strUserType keeps the source auth type for the server-list branch further down.
        Dim key As DataObjectV53.Device.UserAuth.Parameter.CAuthUserSetting
        Dim intListCount As Integer = 0
        Dim strUserType As String
        'check null object.
        If dest Is Nothing Then
            ' Because dest is ByRef, a new object created here also replaces the caller's Nothing,
            ' and the same object is returned.
            dest = New DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CAuthSetting
        End If

        'common setting
        With dest
            'EditFlag
            .EditFlag = CCommon.GetEditFlag(source.EditFlag)

            With .CommonMode
                .LimitAction = source.CommonMode.LimitAction
                .IsNoAuthPrintOn = CCommon.ChengeBoolean(source.CommonMode.NoAuthPrintOn)
                .IsNoAuthPullScanOn = CCommon.ChengeBoolean(source.CommonMode.NoAuthPullScanOn)
            End With
            With .AuthMode
                strUserType = source.AuthMode.AuthType
                .AuthType = source.AuthMode.AuthType
                .IsListOn = CCommon.ChengeBoolean(source.AuthMode.ListOn)
                .AssignedAuthUser = source.AuthMode.AssignedAuthUser
                .IsPublicUser = CCommon.ChengeBoolean(source.AuthMode.PublicUser)
                .IsBoxAdmin = CCommon.ChengeBoolean(source.AuthMode.BoxAdmin)
                With .ServerSetting
                    With .FunctionLimit
                        ' The IsEnable* booleans come from the source flags through ChengeBoolean.
                        ' The *2 strings below are instead chosen from the source's own IsEnable*
                        ' booleans, and for the server setting each is only "All" or "Off".
                        .IsEnablePrint = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrint)
                        .IsEnableScan = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableScan)
                        .IsEnableFaxSend = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend)
                        .IsEnableCopy = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableCopy)
                        .IsEnablePrintSend = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend)
                        .IsEnableBox = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableBox)
                        ' The ScanToUsb and manual-address flags are already booleans in the
                        ' source and are copied without ChengeBoolean.
                        .IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb
                        .IsEnableAddressManualInput = source.AuthMode.ServerSetting.FunctionLimit.IsEnableAddressManualInput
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
                    ' The domain list is always replaced, so entries a reused dest held are
                    ' dropped. Each source entry goes through the two-argument ConvertList, which
                    ' creates a fresh entry because Nothing is passed.
                    .ActiveDirectoryDomainInfoList = New DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList()
                    For intListCount = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                        .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Item(intListCount), Nothing))
                    Next
                    ' intCount is the index the first padding slot will take, that is, the number
                    ' of server entries added so far plus one; it starts at 1 for an empty list.
                    Dim intCount As Integer = 1
                    .AuthenticationServerInfoList = New DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfoList()
                    ' Server entries are only built when the auth type is "Server". For any other
                    ' auth type, or a server type other than the three cases below, nothing is
                    ' added and intCount stays 1.
                    If strUserType = "Server" Then
                        Select Case source.AuthMode.ServerSetting.ServerType
                            Case "ActiveDirectory"
                                ' For Active Directory the default server comes from the default
                                ' domain, not "1". The primary entry built from the server setting
                                ' takes slot 1.
                                .DefaultServer = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
                                .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                intCount = 2
                                For intListCount = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                                    ' At most 19 domain entries (source positions 0 to 18) follow
                                    ' the primary one, so the list never exceeds 20. For example,
                                    ' 25 domains give 1 + 19 entries and intCount 21. Each added
                                    ' entry keeps the source's Index.
                                    If intListCount < 19 Then
                                        .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(intListCount)))
                                        intCount += 1
                                    End If

                                Next
                            Case "Nds"
                                ' Nds and Ntlm yield a single server, so the default is slot "1"
                                ' and padding starts at 2.
                                .DefaultServer = "1"
                                .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                intCount = 2
                            Case "Ntlm"
                                .DefaultServer = "1"
                                .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                intCount = 2
                        End Select
                    End If

                    ' Pads the list to 20 entries with blank entries indexed from intCount to 20.
                    ' With 3 Active Directory domains, 4 entries are added, intCount is 5, and 16
                    ' blanks indexed 5 to 20 follow. With no server entries all 20 are blank. At
                    ' intCount 21 the loop is skipped.
                    If intCount <= 20 Then
                        For intListCount = intCount To 20
                            Dim temp As New DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo()
                            'ServerListの内容をクリア
                            temp.Index = intListCount.ToString()
                            .AuthenticationServerInfoList.Add(temp)
                        Next
                    End If
                End With


            End With

            .TrackMode.TrackType = source.TrackMode.TrackType

            ' key is taken from dest.PublicUserSetting, and every public-user field below is
            ' written through it.
            key = .PublicUserSetting
            key.AuthNo = source.PublicUserSetting.AuthNo
            key.UserType = source.PublicUserSetting.UserType
            key.Address = source.PublicUserSetting.Address
            key.UserName = source.PublicUserSetting.UserName
            key.OverWritePassword = source.PublicUserSetting.OverWritePassword
            key.Password = source.PublicUserSetting.Password
            key.TargetTrackType = source.PublicUserSetting.TargetTrackType
            key.TrackID = source.PublicUserSetting.TrackID
            key.TrackName = source.PublicUserSetting.TrackName
            key.IconID = source.PublicUserSetting.IconID
            With key.FunctionLimit
                .IsEnablePrint = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrint)
                .IsEnableScan = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableScan)
                .IsEnablePrintSend = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrintSend)
                .IsEnableCopy = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableCopy)
                .IsEnableFaxSend = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableFaxSend)
                .IsEnableBox = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableBox)
                .IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb
                .IsEnableAddressManualInput = source.PublicUserSetting.FunctionLimit.IsEnableAddressManualInput
                ' For print, print-send and copy, the value depends on the source's colour and
                ' black-and-white print flags. Enabled with colour gives "All", enabled with only
                ' black-and-white gives "BlackOnly", and disabled gives "Off". Example:
                ' IsEnablePrint True, ColorPrint.IsPrint False and BwPrint.IsPrint True give
                ' "BlackOnly".
                If source.PublicUserSetting.FunctionLimit.IsEnablePrint = True Then
                    If source.PublicUserSetting.ColorPrint.IsPrint = True Then
                        .EnablePrint2 = "All"
                    Else
                        ' When the function is enabled but neither colour nor black-and-white
                        ' printing is set, EnablePrint2 is not assigned and keeps the value dest
                        ' already had; print-send and copy behave the same way.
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

                ' Scan and fax send depend only on colour send, so enabled without colour always
                ' gives "BlackOnly", never an unassigned value.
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
            ' Numeric limits are copied as they are; only the on/off flags go through
            ' ChengeBoolean.
            With key.TotalPrint
                .Limit = source.PublicUserSetting.TotalPrint.Limit
                .IsLimitOn = CCommon.ChengeBoolean(source.PublicUserSetting.TotalPrint.LimitOn)
            End With
            With key.BwPrint
                .IsLimitOn = CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.LimitOn)
                .IsPrint = CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.Print)
                .Limit = source.PublicUserSetting.BwPrint.Limit
            End With
            With key.ColorPrint
                .IsLimitOn = CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.LimitOn)
                .IsPrint = CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.Print)
                .Limit = source.PublicUserSetting.ColorPrint.Limit
            End With
            ' Colour send is converted here for dest, while the scan and fax strings above were
            ' chosen from the source's IsSend.
            key.ColorSend.IsSend = CCommon.ChengeBoolean(source.PublicUserSetting.ColorSend.Send)

        End With

        Return dest

    End Function

    ''' <summary>
    ''' Copies one Active Directory domain entry into the V53 domain type, creating it when dest is
    ''' Nothing. Entry is copied unconverted, unlike the one-argument overload below, which turns it
    ''' into IsEntryInfo through ChengeBoolean.
    ''' </summary>
    Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

        'check null object.
        If dest Is Nothing Then
            dest = New DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
        End If

        'set value object
        With dest
            .Index = source.Index

            .Entry = source.Entry
            .ActiveDirectoryDomain = source.ActiveDirectoryDomain
        End With
        Return dest

    End Function


    ''' <summary>
    ''' Builds the primary authentication server entry. It is always slot "1" and marked as entered,
    ''' and its name comes from the AD domain, the NDS tree or the NTLM domain according to
    ''' ServerType. Any other ServerType returns the entry with only its constructor defaults;
    ''' ConvertItem calls this only inside its three matching cases.
    ''' </summary>
    Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.Parameter.CServerSetting) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo
        Dim dest As New DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo()
        'set value object
        With dest
            Select Case source.ServerType
                Case "ActiveDirectory"
                    .Index = "1"
                    .IsEntryInfo = True
                    .ServerName = source.ActiveDirectoryDomain
                    .ServerType = "ActiveDirectory"
                    .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
                    ' A Modified flag on the new entry is turned into Appended; any other flag
                    ' stays.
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
    ''' Turns one Active Directory domain entry into an authentication server entry. The source
    ''' Index is kept, so these slots follow the source numbering rather than their position in the
    ''' list.
    ''' </summary>
    Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo
        Dim dest As New DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo With {
            .Index = source.Index,
            .IsEntryInfo = CCommon.ChengeBoolean(source.Entry),
            .ServerType = "ActiveDirectory",
            .ServerName = source.ActiveDirectoryDomain
        }
        dest.ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
        SetEditFlag(dest.EditFlag)


        Return dest
    End Function
    ''' <summary>
    ''' Rewrites only Modified to Appended and leaves any other value as it is. Because VB copies a
    ''' property passed ByRef back after the call, callers can pass an object's EditFlag property
    ''' directly and see it updated.
    ''' </summary>
    Private Shared Sub SetEditFlag(ByRef enmEditFlag As DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag)
        Select Case enmEditFlag
            Case CEnumDefineV53.EEditFlag.Modified
                enmEditFlag = CEnumDefineV53.EEditFlag.Appended
        End Select
    End Sub
End Class
End Namespace
