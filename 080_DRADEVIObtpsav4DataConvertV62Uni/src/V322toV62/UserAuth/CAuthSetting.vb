' Translates 3.22 user authentication settings into their 6.2 form. ConvertItem walks the common
' mode, auth mode with its server setting, track mode and public user setting, using ChengeBoolean
' for string flags and GetEditFlag for the edit flag. It derives the 6.2 "All"/"BlackOnly"/"Off"
' function limits from source Boolean flags. It also builds an authentication server list of
' exactly 20 entries: a header from the server setting, up to 19 Active Directory domain entries,
' then blank entries padding the indexes to 20. The ConvertList overloads and SetEditFlag serve as
' its per-item helpers.
Option Explicit On
Option Strict On
Imports US = DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth
Imports DO_V62 = DRADEVIO.bt.psa.v4.DataObjectV62
Imports DRADEVIO.bt.psa.v4.DataConvertV62.UnityToUnity.V322toV62.Common.CCommon

Imports CV62_Device_CEnumDefine = DRADEVIO.bt.psa.v4.DataObjectV62.Device.Common.CEnumDefine

Imports V62_Param_CAuthenticationServerInfo = DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth.Parameter.CAuthenticationServerInfo
Imports V62_CAuthSetting = DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth.CAuthSetting
Imports V62_Param_CActiveDirectoryDomainInfoList = DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList
Imports V62_Param_CActiveDirectoryDomainInfo = DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

Namespace V322toV62.UserAuth
    Public Class CAuthSetting


#Region "CAuthSetting"
        ''' <summary>
        ''' Convert 3.22 CAuthSetting to 6.2 CAuthSetting
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As US.CAuthSetting _
                                           , ByRef dest As V62_CAuthSetting) As V62_CAuthSetting
            ' i first counts through the domain list and is later reused to hold the Index of the
            ' next free server-list slot.
            Dim i As Integer = 0
            ' dest is ByRef, so a new instance created here replaces the caller's Nothing. The
            ' code never creates CommonMode, AuthMode, ServerSetting, FunctionLimit, TrackMode or
            ' PublicUserSetting, so it relies on the destination already holding them.
            If dest Is Nothing Then dest = New V62_CAuthSetting
            With dest
                ' Edit flag values outside the seven named ones become the 6.2 enum's zero value.
                .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

                With .CommonMode
                    .LimitAction = source.CommonMode.LimitAction
                    ' String flags that are empty or Nothing become False; any other non-Boolean
                    ' text throws.
                    .IsNoAuthPrintOn = ChengeBoolean(source.CommonMode.NoAuthPrintOn)
                    .IsNoAuthPullScanOn = ChengeBoolean(source.CommonMode.NoAuthPullScanOn)
                End With

                With .AuthMode

                    ' The source auth type is kept in a local because, inside With .AuthMode, a
                    ' bare .AuthType names the destination property; the server-list branch below
                    ' compares this local.
                    Dim AuthType As String
                    AuthType = source.AuthMode.AuthType

                    ' Convert  AuthMode
                    .AuthType = source.AuthMode.AuthType
                    .IsListOn = ChengeBoolean(source.AuthMode.ListOn)
                    .AssignedAuthUser = source.AuthMode.AssignedAuthUser
                    .IsPublicUser = ChengeBoolean(source.AuthMode.PublicUser)
                    .IsBoxAdmin = ChengeBoolean(source.AuthMode.BoxAdmin)

                    ' Convert  AuthMode.Server
                    With .ServerSetting
                        ' Convert FunctionLimit
                        With .FunctionLimit
                            ' The string flags go through ChengeBoolean, while the two flags below
                            ' are already Boolean in the source and are copied directly.
                            .IsEnablePrint = ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrint)
                            .IsEnableScan = ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableScan)
                            .IsEnableFaxSend = ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend)
                            .IsEnableCopy = ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableCopy)
                            .IsEnablePrintSend = ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend)
                            .IsEnableBox = ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableBox)
                            .IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb
                            .IsEnableAddressManualInput = source.AuthMode.ServerSetting.FunctionLimit.IsEnableAddressManualInput

                            ' For the server setting, each function has only two states: an
                            ' enabled source flag gives "All", otherwise "Off". "BlackOnly" is
                            ' never produced here, unlike the public user section.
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

                        ' Convert ServerSetting
                        .ServerType = source.AuthMode.ServerSetting.ServerType
                        ' The domain, NTLM and NDS names, and the password-authentication setting,
                        ' are copied as plain values with no check against ServerType.
                        .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
                        .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
                        .NdsTree = source.AuthMode.ServerSetting.NdsTree
                        .NdsContext = source.AuthMode.ServerSetting.NdsContext
                        .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword
                        .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain

                        ' Convert ActiveDirectoryDomainInfoList
                        .ActiveDirectoryDomainInfoList = New V62_Param_CActiveDirectoryDomainInfoList
                        ' Convert CActiveDirectoryDomainInfoList
                        i = 0
                        ' Copies every source domain entry without a cap, each through the
                        ' two-argument ConvertList, which creates a new entry when given Nothing.
                        ' An empty list adds nothing, but the source list must not be Nothing.
                        While (i <= source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1)
                            .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Item(i), Nothing))
                            i = i + 1
                        End While

                        ' From here, i is the Index the next server-list entry would take; 1 means
                        ' the list is still empty.
                        i = 1

                        ' Convert AuthenticationServerInfoList
                        .AuthenticationServerInfoList = New DO_V62.Device.UserAuth.Parameter.CAuthenticationServerInfoList
                        ' Insert Default to Header AuthenticationServerInfoList
                        If AuthType = "Server" Then
                            ' A header entry is added only when the auth type is "Server" and
                            ' ServerType is one of the three known values. Any other combination
                            ' leaves i at 1 and DefaultServer unassigned, so the list becomes 20
                            ' blank entries.
                            Select Case source.AuthMode.ServerSetting.ServerType
                                Case "ActiveDirectory"
                                    ' Convert ActiveDirectoryDomain to DefaultServer
                                    .DefaultServer = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
                                    ' Convert CAuthenticationServerInfo To Header CAuthenticationServerInfoList
                                    .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                    ' The header took slot 1, so the next free slot is 2.
                                    i = 2
                                    ' Convert CActiveDirectoryDomainInfo To CAuthenticationServerInfoList
                                    Dim j As Integer = 0
                                    While (j <= source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1)
                                        ' At most 19 domain entries are added, so the header plus
                                        ' domains never exceed 20. With 25 domains, the first 19
                                        ' are added and i ends at 21; the loop runs on over the
                                        ' remaining six without adding them.
                                        If (j < 19) Then
                                            .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Item(j)))
                                            i = i + 1
                                        End If
                                        j += 1
                                    End While
                                ' For NDS and NTLM, DefaultServer "1" points at the header entry,
                                ' which ConvertList gives Index "1".
                                Case "Nds"
                                    ' Convert NdsTree to DefaultServer
                                    .DefaultServer = "1"
                                    ' Convert CAuthenticationServerInfo To Header CAuthenticationServerInfoList
                                    .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                    i = 2
                                Case "Ntlm"
                                    ' Convert NtlmDomain to DefaultServer
                                    .DefaultServer = "1"
                                    ' Convert CAuthenticationServerInfo To Header CAuthenticationServerInfoList
                                    .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                    i = 2
                            End Select
                        End If


                        Dim datServerAuthentication As V62_Param_CAuthenticationServerInfo
                        ' Pads the list to 20 entries with blanks indexed from i to 20. For
                        ' example, Active Directory with 3 domains leaves i at 5, adding blanks
                        ' "5" to "20" for a total of 20. When i is 21, nothing is added.
                        If i <= 20 Then
                            Dim k As Integer = i
                            While (k <= 20)
                                ' Each blank entry is a fresh object with only Index set; all its
                                ' other fields keep constructor defaults.
                                datServerAuthentication = New V62_Param_CAuthenticationServerInfo
                                datServerAuthentication.Index = k.ToString()
                                .AuthenticationServerInfoList.Add(datServerAuthentication)
                                k = k + 1
                            End While
                        End If
                    End With
                End With

                ' Convert  TrackMode
                With .TrackMode
                    ' Only the track type is carried over for track mode.
                    .TrackType = source.TrackMode.TrackType
                End With

                ' Convert  PublicUserSetting
                With .PublicUserSetting
                    ' Public user identity and track fields, including the password, are copied as
                    ' plain assignments with no conversion.
                    .AuthNo = source.PublicUserSetting.AuthNo
                    .UserType = source.PublicUserSetting.UserType
                    .Address = source.PublicUserSetting.Address
                    .UserName = source.PublicUserSetting.UserName
                    .OverWritePassword = source.PublicUserSetting.OverWritePassword
                    .Password = source.PublicUserSetting.Password
                    .TargetTrackType = source.PublicUserSetting.TargetTrackType
                    .TrackID = source.PublicUserSetting.TrackID
                    .TrackName = source.PublicUserSetting.TrackName

                    ' total print value on device setting
                    With .TotalPrint
                        .Limit = source.PublicUserSetting.TotalPrint.Limit
                        ' LimitOn is a string in 3.22 and becomes a Boolean here, while Limit is
                        ' copied as is.
                        .IsLimitOn = ChengeBoolean(source.PublicUserSetting.TotalPrint.LimitOn)
                    End With


                    ' Convert  Bw
                    With .BwPrint
                        .IsLimitOn = ChengeBoolean(source.PublicUserSetting.BwPrint.LimitOn)
                        .IsPrint = ChengeBoolean(source.PublicUserSetting.BwPrint.Print)
                        .Limit = source.PublicUserSetting.BwPrint.Limit
                    End With

                    ' Convert  Full color
                    With .ColorPrint
                        .IsLimitOn = ChengeBoolean(source.PublicUserSetting.ColorPrint.LimitOn)
                        .IsPrint = ChengeBoolean(source.PublicUserSetting.ColorPrint.Print)
                        .Limit = source.PublicUserSetting.ColorPrint.Limit
                    End With

                    'Convert Colorsend
                    With .ColorSend
                        .IsSend = ChengeBoolean(source.PublicUserSetting.ColorSend.Send)
                    End With

                    ' Convert  CFunctionLimit
                    With .FunctionLimit
                        .IsEnablePrint = ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrint)
                        .IsEnableScan = ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableScan)
                        .IsEnablePrintSend = ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrintSend)
                        .IsEnableCopy = ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableCopy)
                        .IsEnableFaxSend = ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableFaxSend)
                        .IsEnableBox = ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableBox)
                        .IsEnableAddressManualInput = source.PublicUserSetting.FunctionLimit.IsEnableAddressManualInput
                        .IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb

                        'Cn for print
                        If source.PublicUserSetting.FunctionLimit.IsEnablePrint Then
                            ' An enabled print function gives "All" when color printing is allowed
                            ' and "BlackOnly" when only black-and-white is. When neither print
                            ' flag is set, EnablePrint2 is not assigned and keeps whatever value
                            ' dest already held.
                            If source.PublicUserSetting.ColorPrint.IsPrint Then
                                .EnablePrint2 = "All"
                            ElseIf source.PublicUserSetting.BwPrint.IsPrint Then
                                .EnablePrint2 = "BlackOnly"
                            End If
                        Else
                            .EnablePrint2 = "Off"
                        End If

                        'Cn for printsend 
                        If source.PublicUserSetting.FunctionLimit.IsEnablePrintSend Then
                            ' The print-and-send limit follows the same color/black-and-white rule
                            ' as print, with the same case where neither flag is set and the value
                            ' stays untouched.
                            If source.PublicUserSetting.ColorPrint.IsPrint Then
                                .EnablePrintSend2 = "All"
                            ElseIf source.PublicUserSetting.BwPrint.IsPrint Then
                                .EnablePrintSend2 = "BlackOnly"
                            End If
                        Else
                            .EnablePrintSend2 = "Off"
                        End If

                        'Cn for scan 
                        If source.PublicUserSetting.FunctionLimit.IsEnableScan Then
                            ' Scan depends on color send, not on print flags. An enabled scan is
                            ' always assigned a value: "All" with color send, otherwise
                            ' "BlackOnly".
                            If source.PublicUserSetting.ColorSend.IsSend Then
                                .EnableScan2 = "All"
                            Else
                                .EnableScan2 = "BlackOnly"
                            End If
                        Else
                            .EnableScan2 = "Off"
                        End If

                        'Cn for copy
                        If source.PublicUserSetting.FunctionLimit.IsEnableCopy Then
                            ' Copy is decided by the print flags, not by send. With neither color
                            ' nor black-and-white printing allowed, EnableCopy2 keeps its existing
                            ' value.
                            If source.PublicUserSetting.ColorPrint.IsPrint Then
                                .EnableCopy2 = "All"
                            ElseIf source.PublicUserSetting.BwPrint.IsPrint Then
                                .EnableCopy2 = "BlackOnly"
                            End If
                        Else
                            .EnableCopy2 = "Off"
                        End If

                        'Cn for fax send
                        If source.PublicUserSetting.FunctionLimit.IsEnableFaxSend Then
                            ' Fax send follows the scan rule: color send gives "All", otherwise
                            ' "BlackOnly".
                            If source.PublicUserSetting.ColorSend.IsSend Then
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
            ' Returns the same object the caller's ByRef variable now refers to.
            Return dest
        End Function


        ''' <summary>
        ''' Convert CActiveDirectoryDomainInfo to CActiveDirectoryDomainInfo
        ''' </summary>
        ''' <param name="source">CActiveDirectoryDomainInfo V322</param>
        ''' <param name="dest">CActiveDirectoryDomainInfo V62</param>
        ''' <returns>CActiveDirectoryDomainInfo V62</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertList(ByVal source As US.Parameter.CActiveDirectoryDomainInfo _
                                            , ByRef dest As V62_Param_CActiveDirectoryDomainInfo) As V62_Param_CActiveDirectoryDomainInfo
            ' Creates the destination only when the caller passes Nothing. Index, Entry and the
            ' domain name are copied as strings; Entry stays a string here, unlike in the
            ' server-info overload.
            If dest Is Nothing Then dest = New V62_Param_CActiveDirectoryDomainInfo
            With dest
                .Index = source.Index
                .Entry = source.Entry
                .ActiveDirectoryDomain = source.ActiveDirectoryDomain
            End With
            Return dest
        End Function


        ''' <summary>
        ''' Convert a CServerSetting object to a CAuthenticationServerInfo object
        ''' </summary>
        ''' <param name="source">CServerSetting</param>
        ''' <returns>CAuthenticationServerInfo</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertList(ByVal source As US.Parameter.CServerSetting) As DO_V62.Device.UserAuth.Parameter.CAuthenticationServerInfo
            Dim retData As New DO_V62.Device.UserAuth.Parameter.CAuthenticationServerInfo
            With retData

                ' Builds the header server-list entry, always with Index "1". ServerName comes
                ' from the Active Directory domain, the NDS tree or the NTLM domain according to
                ' ServerType. Any other ServerType returns an object with only constructor
                ' defaults; ConvertItem calls this only for the three known types.
                Select Case source.ServerType
                    Case "ActiveDirectory"
                        ' Convert ActiveDirectoryDomain
                        .Index = "1"
                        .IsEntryInfo = True
                        .ServerName = source.ActiveDirectoryDomain
                        .ServerType = "ActiveDirectory"
                        ' ActiveDirectoryInfo, NdsInfo and NtlmInfo are written into without being
                        ' created here, so they must already exist on a new server-info object.
                        .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
                        ' The edit flag is passed ByRef, and SetEditFlag may only rewrite it in
                        ' place.
                        SetEditFlag(.EditFlag)
                    Case "Nds"
                        ' Convert NdsTree, NdsContext
                        .Index = "1"
                        .IsEntryInfo = True
                        .ServerType = "Nds"
                        .ServerName = source.NdsTree
                        .NdsInfo.NdsTree = source.NdsTree
                        .NdsInfo.NdsContext = source.NdsContext
                        SetEditFlag(.EditFlag)

                    Case "Ntlm"
                        ' Convert NtlmDomain
                        .Index = "1"
                        .IsEntryInfo = True
                        .ServerType = "Ntlm"
                        .ServerName = source.NtlmDomain
                        .NtlmInfo.NtlmDomain = source.NtlmDomain
                        SetEditFlag(.EditFlag)

                End Select
            End With
            Return retData
        End Function

        ''' <summary>
        ''' Convert a CActiveDirectoryDomainInfo object to a CAuthenticationServerInfo object
        ''' </summary>
        ''' <param name="source">CActiveDirectoryDomainInfo</param>
        ''' <returns>CAuthenticationServerInfo</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertList(ByVal source As US.Parameter.CActiveDirectoryDomainInfo) As DO_V62.Device.UserAuth.Parameter.CAuthenticationServerInfo
            Dim retData As New DO_V62.Device.UserAuth.Parameter.CAuthenticationServerInfo
            With retData
                ' Index is taken from the source entry, not from the entry's position in the
                ' server list.
                .Index = source.Index
                ' Entry is converted from string to Boolean, so an empty or Nothing value gives
                ' False.
                .IsEntryInfo = ChengeBoolean(source.Entry)
                .ServerType = "ActiveDirectory"
                .ServerName = source.ActiveDirectoryDomain
                .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
                SetEditFlag(.EditFlag)
            End With

            Return retData
        End Function

        ''' <summary>
        ''' The only branch assigns Registered when the flag already equals Registered; every other
        ''' value passes through unchanged, so the flag leaves with the value it came in with.
        ''' </summary>
        Private Shared Sub SetEditFlag(ByRef enmEditFlag As DO_V62.Device.Common.CEnumDefine.EEditFlag)
            Select Case enmEditFlag
                Case CV62_Device_CEnumDefine.EEditFlag.Registered
                    enmEditFlag = CV62_Device_CEnumDefine.EEditFlag.Registered
            End Select
        End Sub

#End Region

    End Class

End Namespace
