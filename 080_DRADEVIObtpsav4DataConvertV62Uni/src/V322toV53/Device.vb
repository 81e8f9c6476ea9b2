' Converts device data from the V322 data objects into V53 data objects by building new target
' objects and copying or translating each field. DataDatatoV53 is the entry point for device data.
' It fills the address abbreviations and, when authentication is present, hands the authentication
' setting to CAuthSetting.ConvertItem and the user and track collections to their own converters.
' CAuthSetting.ConvertItem turns V322 string switches into Booleans through CCommon.ChengeBoolean,
' maps edit flags through CCommon.GetEditFlag, derives the V53 "All"/"BlackOnly"/"Off" limit
' strings and rebuilds the authentication server list through the ConvertList overloads.
' Converters that take a ByRef dest create it when Nothing is passed and then return it.
Imports DRADEVIO.bt.psa.v4.BackupV53.MfpData.DeviceManagement


Namespace V322toV53

    ''' <summary>
    ''' Both methods return freshly allocated V53 objects rather than filling an object the caller
    ''' supplies.
    ''' </summary>
    Public Class CConvertDevice

#Region "Converter toV53"


        ''' <summary>
        ''' Convert DataObjectV322.CDevice to DataObjectV53.CDevice
        ''' </summary>
        ''' <param name="_Device"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function DevicetoV53(ByVal _Device As DataObjectV322.CDevice) As DataObjectV53.CDevice
            ' A Nothing argument raises NullReferenceException on the first field read; the six
            ' identity fields are copied as they are, with no conversion.
            Dim _copyDevice As New DataObjectV53.CDevice
            _copyDevice.FWVersion = _Device.FWVersion
            _copyDevice.HostAddress = _Device.HostAddress
            _copyDevice.MacAddress = _Device.MacAddress
            _copyDevice.ModelName = _Device.ModelName
            _copyDevice.SysName = _Device.SysName
            _copyDevice.SysObjectId = _Device.SysObjectId
            Return _copyDevice
        End Function

        ''' <summary>
        ''' oAppOption is forwarded only to the user collection converter, and IsMonochrome only to
        ''' the track collection converter.
        ''' </summary>
        Public Shared Function DataDatatoV53(ByVal source As DataObjectV322.Device.CDeviceData, _
                                      ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption, ByVal IsMonochrome As Boolean) As DataObjectV53.Device.CDeviceData
            Dim dest As New DataObjectV53.Device.CDeviceData

            ' Address is created in every case, so the result always has an Address even when the
            ' source has none; AbbrCollection then stays unset.
            dest.Address = New DataObjectV53.Device.CAddress
            If Not source.Address Is Nothing AndAlso Not source.Address.AbbrCollection Is Nothing Then
                dest.Address.AbbrCollection = Address.CAbbr.CreateCollection(source.Address.AbbrCollection)
            End If

            ' Authentication, by contrast, stays Nothing on the result when the source has none.
            If Not source.Authentication Is Nothing Then

                dest.Authentication = New DataObjectV53.Device.CAuthentication

                ' Passing Nothing as dest makes ConvertItem allocate a new setting. Unlike the two
                ' collections below, AuthSetting has no Nothing check, and ConvertItem reads its
                ' members directly.
                dest.Authentication.AuthSetting = UserAuth.CAuthSetting.ConvertItem(source.Authentication.AuthSetting, Nothing)
                If Not source.Authentication.UserCollection Is Nothing Then
                    dest.Authentication.UserCollection = UserAuth.CUser.CreateCollection(source.Authentication.UserCollection, oAppOption)
                End If

                If Not source.Authentication.TrackCollection Is Nothing Then
                    dest.Authentication.TrackCollection = UserAuth.CTrack.CreateCollection(source.Authentication.TrackCollection, IsMonochrome)
                End If

            End If

            Return dest
        End Function

#End Region

    End Class

End Namespace


Namespace V322toV53.Common
    ''' <summary>
    ''' Shared helpers that translate V322 enum values and string switches into V53 types;
    ''' CAuthSetting.ConvertItem uses them for the edit flag and every Boolean switch it converts.
    ''' </summary>
    Public Class CCommon

#Region "Convert Function toV53"

        ''' <summary>
        ''' Maps each of the seven edit flags to the V53 member of the same name. A value outside
        ''' those seven leaves the Select without a Return, so the function yields the V53 enum's
        ''' default (zero) value.
        ''' </summary>
        Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV322.Device.Common.CEnumDefine.EEditFlag) As DataObjectV53.Device.Common.CEnumDefine.EEditFlag
            Select Case objEditFlag
                Case DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Modified
                    Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Modified
                Case DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Appended
                    Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Appended
                Case DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Deleted
                    Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Registered
                    Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Registered
                Case DataObjectV322.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Case DataObjectV322.Device.Common.CEnumDefine.EEditFlag.OnError
                    Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.OnError
                Case DataObjectV322.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
            End Select
        End Function

        Public Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
            Dim bReturn As Boolean


            ' In VB a Nothing string compares equal to "", so both Nothing and empty give False.
            ' Other text goes through CBool: "True" or "false" in any letter case map by name, and
            ' numeric text maps by value, so "0" gives False and "1" gives True. Text that CBool
            ' cannot parse throws InvalidCastException.
            If strParam = "" Then bReturn = False Else bReturn = CBool(strParam)

            Return bReturn
        End Function

#End Region

    End Class

End Namespace


Namespace V322toV53.DeviceManagement

    Public Class CDeviceManagementInfo

#Region "Convert Function toV53"

        ''' <summary>
        ''' Because dest is ByRef, a Nothing passed in is replaced by a new instance in the caller's
        ''' variable too. No field is read from source, so an existing dest comes back unchanged.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As BackupV322.MfpData.DeviceManagement.CBackupDeviceManagementInfo, _
                                           ByRef dest As CBackupDeviceManagementInfo) As CBackupDeviceManagementInfo

            If dest Is Nothing Then dest = New CBackupDeviceManagementInfo


            With dest
            End With

            Return dest

        End Function

#End Region

    End Class

End Namespace


Namespace V322toV53.UserAuth

    Public Class CAuthSetting

#Region "Convert Function toV53"

        ''' <summary>
        ''' Fills dest section by section: common mode, auth mode with its server setting, track
        ''' mode, and public-user setting. The nested objects of dest (CommonMode, AuthMode,
        ''' PublicUserSetting and their parts) are written into without being created here, so dest
        ''' must already hold them. Only the two server lists are created here. source and each of
        ''' its sections must be non-Nothing.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DataObjectV322.Device.UserAuth.CAuthSetting, _
                                           ByRef dest As DataObjectV53.Device.UserAuth.CAuthSetting) As DataObjectV53.Device.UserAuth.CAuthSetting

            If dest Is Nothing Then dest = New DataObjectV53.Device.UserAuth.CAuthSetting

            With dest
                .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

                With .CommonMode
                    .LimitAction = source.CommonMode.LimitAction
                    .IsNoAuthPrintOn = Common.CCommon.ChengeBoolean(source.CommonMode.NoAuthPrintOn)
                    .IsNoAuthPullScanOn = Common.CCommon.ChengeBoolean(source.CommonMode.NoAuthPullScanOn)
                End With

                ' The auth type is captured here because the server-list build further down,
                ' inside nested With blocks, branches on it.
                Dim strAuthType As String = source.AuthMode.AuthType

                With .AuthMode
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
                            ' These two flags come from methods on the V322 function limit rather
                            ' than from string fields, so they are not passed through
                            ' ChengeBoolean.
                            .IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb()
                            .IsEnableAddressManualInput = source.AuthMode.ServerSetting.FunctionLimit.IsEnableAddressManualInput()
                            ' Server-side limits produce only "All" or "Off", with no "BlackOnly"
                            ' case. The decision reads the source's IsEnable members, which are
                            ' separate from the string fields converted above.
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
                        ' The domain list is rebuilt from scratch with one V53 entry per V322
                        ' entry, in the same order. The two-argument ConvertList overload, given
                        ' Nothing, copies Index, Entry and the domain name into a new object.
                        .ActiveDirectoryDomainInfoList = New DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList
                        For i As Integer = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                            .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(i), Nothing))
                        Next i

                        'V53.Draft2ではAuthenticationServerInfoListに設定を移動。
                        Dim iStart As Integer
                        Dim objServerInfo As DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo
                        ' iStart is the index number of the first blank filler entry; it advances
                        ' past each real entry added below.
                        iStart = 1
                        'V53.Draft2ではListOn時にServerTypeがActiveDirectoryのときに配列[0]に設定する。
                        .AuthenticationServerInfoList = New DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfoList

                        ' Only Server authentication adds real entries. For ActiveDirectory, Nds
                        ' and Ntlm the first entry is built from the server setting itself with
                        ' Index "1". Any other server type adds no entry and leaves DefaultServer
                        ' unset.
                        If strAuthType = "Server" Then
                            Dim strServerType As String = source.AuthMode.ServerSetting.ServerType
                            If strServerType = "ActiveDirectory" Then
                                ' For ActiveDirectory the default server is the default domain,
                                ' while Nds and Ntlm always point to entry "1".
                                .DefaultServer = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
                                .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                iStart = 2
                                'V53.Draft2ではListOn=TrueかつServerTypeがActiveDirectoryの場合に配列[1][2]のActiveDirectoryの情報を読み替え
                                For i As Integer = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                                    ' At most 19 domain entries (i = 0 to 18) are taken, so
                                    ' together with the server entry the real entries never exceed
                                    ' 20; further domains are skipped. Each entry keeps its own
                                    ' Index from the source rather than being renumbered.
                                    If i < 19 Then
                                        .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(i)))
                                        iStart = iStart + 1
                                    End If
                                Next i
                            ElseIf strServerType = "Nds" Then
                                .DefaultServer = "1"
                                .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                iStart = 2
                            ElseIf strServerType = "Ntlm" Then
                                .DefaultServer = "1"
                                .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                iStart = 2
                            End If
                        End If
                        ' Pads the list with blank entries up to index 20, so every path ends with
                        ' exactly 20 entries. Example: ActiveDirectory with 3 domains gives the
                        ' server entry and 3 domain entries, making iStart 5, then fillers "5" to
                        ' "20" (16 entries): 1 + 3 + 16 = 20. With 19 or more domains iStart is 21
                        ' and no filler is added. Without Server authentication, all 20 entries
                        ' are fillers numbered "1" to "20".
                        If iStart <= 20 Then
                            For i As Integer = iStart To 20
                                objServerInfo = New DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo
                                objServerInfo.Index = i.ToString
                                .AuthenticationServerInfoList.Add(objServerInfo)
                            Next i
                        End If

                    End With

                End With

                With .TrackMode
                    ' Only the track type is carried over from the track mode.
                    .TrackType = source.TrackMode.TrackType

                End With

                ' Identity and password fields are copied unchanged; the limit sections below
                ' convert their string switches with ChengeBoolean.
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
                        .IsEnablePrint = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrint)
                        .IsEnableScan = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableScan)
                        .IsEnablePrintSend = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrintSend)
                        .IsEnableCopy = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableCopy)
                        .IsEnableFaxSend = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableFaxSend)
                        .IsEnableBox = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableBox)
                        .IsEnableAddressManualInput = source.PublicUserSetting.FunctionLimit.IsEnableAddressManualInput()
                        .IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb()
                        ' Public-user limits can be limited by colour. An enabled function gives
                        ' "All" when colour printing is allowed, and "BlackOnly" when only
                        ' black-and-white printing is. If the function is enabled but neither
                        ' IsPrint is set, EnablePrint2 is not assigned and keeps whatever dest
                        ' already held. Example: IsEnablePrint True, ColorPrint.IsPrint False and
                        ' BwPrint.IsPrint True give "BlackOnly".
                        If source.PublicUserSetting.FunctionLimit.IsEnablePrint Then
                            If source.PublicUserSetting.ColorPrint.IsPrint Then
                                .EnablePrint2 = "All"
                            ElseIf source.PublicUserSetting.BwPrint.IsPrint Then
                                .EnablePrint2 = "BlackOnly"
                            End If
                        Else
                            .EnablePrint2 = "Off"
                        End If

                        ' Print-send follows the same colour and black-and-white rule as print,
                        ' including the unassigned case.
                        If source.PublicUserSetting.FunctionLimit.IsEnablePrintSend Then
                            If source.PublicUserSetting.ColorPrint.IsPrint Then
                                .EnablePrintSend2 = "All"
                            ElseIf source.PublicUserSetting.BwPrint.IsPrint Then
                                .EnablePrintSend2 = "BlackOnly"
                            End If
                        Else
                            .EnablePrintSend2 = "Off"
                        End If

                        ' Scan and fax send depend on ColorSend instead of the print sections and
                        ' have no unassigned case: enabled without colour send always gives
                        ' "BlackOnly".
                        If source.PublicUserSetting.FunctionLimit.IsEnableScan Then
                            If source.PublicUserSetting.ColorSend.IsSend Then
                                .EnableScan2 = "All"
                            Else
                                .EnableScan2 = "BlackOnly"
                            End If
                        Else
                            .EnableScan2 = "Off"
                        End If

                        ' Copy follows the print rule and also leaves EnableCopy2 unassigned when
                        ' neither print section allows printing.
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

                End With
            End With


            Return dest
        End Function
#End Region
#Region "Convert Function toV53"
        ''' <summary>
        ''' Copies one domain entry field by field. Entry stays a string here, unlike the
        ''' one-argument overload, which turns it into IsEntryInfo.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As DataObjectV322.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, _
                                           ByRef dest As DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As _
                                           DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            If dest Is Nothing Then dest = New DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            With dest
                .Index = source.Index
                .Entry = source.Entry
                .ActiveDirectoryDomain = source.ActiveDirectoryDomain
            End With

            Return dest
        End Function

        ''' <summary>
        ''' Builds the first authentication server entry from the server setting itself. Each of the
        ''' three listed server types yields Index "1", IsEntryInfo True, and its own name and info
        ''' block; any other ServerType returns a blank entry. ConvertItem calls it only for these
        ''' three types.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As DataObjectV322.Device.UserAuth.Parameter.CServerSetting) _
            As DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo
            Dim objServerInfo As New DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo

            With objServerInfo
                Select Case source.ServerType
                    Case "ActiveDirectory"
                        .Index = "1"
                        .IsEntryInfo = True
                        .ServerName = source.ActiveDirectoryDomain
                        .ServerType = "ActiveDirectory"

                        ' ActiveDirectoryInfo, NdsInfo and NtlmInfo are written into directly, so
                        ' a new CAuthenticationServerInfo must already hold them.
                        .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
                        SetEditFlag(objServerInfo.EditFlag)
                    Case "Nds"
                        .Index = "1"
                        .IsEntryInfo = True
                        .ServerType = "Nds"
                        .ServerName = source.NdsTree
                        .NdsInfo.NdsTree = source.NdsTree
                        .NdsInfo.NdsContext = source.NdsContext
                        SetEditFlag(objServerInfo.EditFlag)
                    Case "Ntlm"
                        .Index = "1"
                        .IsEntryInfo = True
                        .ServerType = "Ntlm"
                        .ServerName = source.NtlmDomain
                        .NtlmInfo.NtlmDomain = source.NtlmDomain
                        SetEditFlag(objServerInfo.EditFlag)
                End Select
            End With

            Return objServerInfo
        End Function

        ''' <summary>
        ''' Keeps the source Index and converts the Entry string to IsEntryInfo with ChengeBoolean,
        ''' so an empty or Nothing Entry gives False. ConvertItem selects this overload by calling
        ''' ConvertList with one argument.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As DataObjectV322.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) _
            As DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo
            Dim objServerInfo As New DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo

            With objServerInfo
                .Index = source.Index
                .IsEntryInfo = Common.CCommon.ChengeBoolean(source.Entry)
                .ServerType = "ActiveDirectory"
                .ServerName = source.ActiveDirectoryDomain
                .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
                SetEditFlag(objServerInfo.EditFlag)
            End With

            Return objServerInfo
        End Function
        ''' <summary>
        ''' Each ConvertList overload passes the new entry's EditFlag here. The only listed case
        ''' assigns Appended to a flag that already holds Appended, and every other value falls
        ''' through the Select, so the flag's value after the call equals its value before.
        ''' </summary>
        Private Shared Sub SetEditFlag(ByRef enmEditFlag As DataObjectV53.Device.Common.CEnumDefine.EEditFlag)
            Select Case enmEditFlag
                Case DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Appended
                    enmEditFlag = DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Appended
            End Select
        End Sub

#End Region
    End Class

End Namespace
