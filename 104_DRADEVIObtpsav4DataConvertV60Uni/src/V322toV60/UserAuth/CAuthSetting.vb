' Converts V3.22 user authentication settings into the V6.0 model. ConvertItem walks the source
' section by section: common mode, auth mode with its server settings, track mode and public user.
' String flags become Booleans through CCommon.ChengeBoolean, and the newer
' "All"/"BlackOnly"/"Off" function-limit strings are derived from the older Boolean flags. The
' ConvertList overloads turn the primary server setting or an Active Directory domain entry into
' V6.0 list items. ConvertItem uses them to fill the domain list and a server list padded to 20
' entries. Source sub-objects are read without Nothing checks, so the source must be fully
' populated.
Option Strict On
Option Explicit On
Option Infer Off

Imports DRADEVIO.bt.psa.v4.DataObjectV60.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV60.Device.Common.CEnumDefine

Namespace V322toV60.UserAuth
    Public Class CAuthSetting
        ''' <summary>
        ''' dest is ByRef. Passing Nothing creates a new object that is both returned and written
        ''' into the caller's variable. Passing an existing object overwrites its members in place
        ''' and replaces both server lists with new ones. The With blocks write into dest's nested
        ''' objects (CommonMode, AuthMode, TrackMode, PublicUserSetting), so these must already
        ''' exist on it.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DataObjectV322.Device.UserAuth.CAuthSetting, _
                                          ByRef dest As DataObjectV60.Device.UserAuth.CAuthSetting) _
                                          As DRADEVIO.bt.psa.v4.DataObjectV60.Device.UserAuth.CAuthSetting
            ' i serves as the counter for three separate loops, and each For resets it.
            Dim i As Integer = 0
            ' Not create the accepted result is a new instance
            If dest Is Nothing Then dest = New DataObjectV60.Device.UserAuth.CAuthSetting()

            ' AuthType keeps the auth mode outside the nested With blocks, because it later
            ' selects how the server list is filled.
            Dim AuthType As String
            ' ServerCount is the next Index to use in the 20-slot server list. The padding loop
            ' starts from it.
            Dim ServerCount As Integer
            With dest
                ' An edit flag that GetEditFlag does not map becomes the V6.0 enum's default.
                .EditFlag = DataConvertV60.UnityToUnity.V322toV60.Common.CCommon.GetEditFlag(source.EditFlag)
                'Device-Authentication-AuthSetting-CommonMode
                With .CommonMode
                    ' LimitAction is copied unchanged. The two no-auth flags are strings in V3.22,
                    ' and empty or Nothing becomes False.
                    .LimitAction = source.CommonMode.LimitAction
                    .IsNoAuthPrintOn = DataConvertV60.UnityToUnity.V322toV60.Common.CCommon.ChengeBoolean(source.CommonMode.NoAuthPrintOn)
                    .IsNoAuthPullScanOn = DataConvertV60.UnityToUnity.V322toV60.Common.CCommon.ChengeBoolean(source.CommonMode.NoAuthPullScanOn)
                End With
                'Device-Authentication-AuthSetting-AuthMode
                With .AuthMode
                    ' Recorded both locally and on dest, so the server-list branch below compares
                    ' the source value.
                    AuthType = source.AuthMode.AuthType
                    .AuthType = source.AuthMode.AuthType
                    .IsListOn = DataConvertV60.UnityToUnity.V322toV60.Common.CCommon.ChengeBoolean(source.AuthMode.ListOn)
                    ' AssignedAuthUser is copied as is; ListOn, PublicUser and BoxAdmin are string
                    ' flags converted to Booleans.
                    .AssignedAuthUser = source.AuthMode.AssignedAuthUser
                    .IsPublicUser = DataConvertV60.UnityToUnity.V322toV60.Common.CCommon.ChengeBoolean(source.AuthMode.PublicUser)
                    .IsBoxAdmin = DataConvertV60.UnityToUnity.V322toV60.Common.CCommon.ChengeBoolean(source.AuthMode.BoxAdmin)
                    'Device-Authentication-AuthSetting-AuthMode-ServerSetting
                    With .ServerSetting
                        'Device-Authentication-AuthSetting-AuthMode-ServerSetting-FunctionLimit
                        With .FunctionLimit
                            ' These six limits are read from the V3.22 string properties.
                            .IsEnablePrint = DataConvertV60.UnityToUnity.V322toV60.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrint)
                            .IsEnableScan = DataConvertV60.UnityToUnity.V322toV60.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableScan)
                            .IsEnableFaxSend = DataConvertV60.UnityToUnity.V322toV60.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend)
                            .IsEnableCopy = DataConvertV60.UnityToUnity.V322toV60.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableCopy)
                            .IsEnablePrintSend = DataConvertV60.UnityToUnity.V322toV60.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend)
                            .IsEnableBox = DataConvertV60.UnityToUnity.V322toV60.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableBox)
                            ' The scan-to-USB and manual-address flags are already Boolean in
                            ' V3.22 and are copied directly.
                            .IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb
                            .IsEnableAddressManualInput = source.AuthMode.ServerSetting.FunctionLimit.IsEnableAddressManualInput
                            'FWV4 にて追加
                            If (source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy) Then
                                ' The "2" strings are derived from the source's Boolean Is*
                                ' properties, not from the string properties converted above. A
                                ' server limit only ever gets "All" or "Off", never "BlackOnly".
                                .EnableCopy2 = "All"
                            Else
                                .EnableCopy2 = "Off"

                            End If
                            ' Scan follows the same rule: a true source flag gives "All",
                            ' otherwise "Off".
                            If (source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan) Then
                                .EnableScan2 = "All"
                            Else
                                .EnableScan2 = "Off"

                            End If
                            ' Print-send follows the same rule.
                            If (source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend) Then
                                .EnablePrintSend2 = "All"
                            Else
                                .EnablePrintSend2 = "Off"

                            End If
                            ' Fax-send follows the same rule.
                            If (source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend) Then
                                .EnableFaxSend2 = "All"
                            Else
                                .EnableFaxSend2 = "Off"

                            End If
                            ' Print follows the same rule.
                            If (source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint) Then
                                .EnablePrint2 = "All"
                            Else
                                .EnablePrint2 = "Off"
                            End If
                        End With
                        'Device-Authentication-AuthSetting-AuthMode-ServerSetting
                        .ServerType = source.AuthMode.ServerSetting.ServerType
                        ' Domain, tree, context and password settings are copied unchanged from
                        ' the V3.22 server setting.
                        .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
                        .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
                        .NdsTree = source.AuthMode.ServerSetting.NdsTree
                        .NdsContext = source.AuthMode.ServerSetting.NdsContext
                        .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword
                        .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain

                        'Device-Authentication-AuthSetting-AuthMode-ServerSetting-ActiveDirectoryDomainInfoList
                        .ActiveDirectoryDomainInfoList = New CActiveDirectoryDomainInfoList()
                        ' Every source domain entry is copied, with no cap, into a new domain
                        ' list; 25 source entries give 25 items. Each call passes Nothing as dest,
                        ' so every item is a new object.
                        For i = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1

                            '------------------------------------------------------------------------
                            'FWV4のAD02は削除された
                            ' Device-Authentication-AuthSetting-AuthMode-ServerSetting-ActiveDirectoryDomainInfoList
                            .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(i), Nothing))
                        Next

                        ' Starts at 1, so if no primary server entry is added, padding fills Index
                        ' 1 through 20.
                        ServerCount = 1

                        'Device-Authentication-AuthSetting-AuthMode-AuthenticationServerInfoList
                        .AuthenticationServerInfoList = New CAuthenticationServerInfoList()
                        ' The comparisons are exact and case-sensitive. Any other AuthType or
                        ' ServerType adds no entries here, and DefaultServer keeps its prior
                        ' value.
                        If AuthType = "Server" Then
                            Dim ServerType As String = source.AuthMode.ServerSetting.ServerType
                            If ServerType = "ActiveDirectory" Then
                                ' For Active Directory, the default server is stored as the
                                ' default domain name. For Nds and Ntlm below it is "1", the Index
                                ' that ConvertList gives the primary entry.
                                .DefaultServer = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
                                ' The primary entry always takes Index "1", so the next free Index
                                ' is 2.
                                .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                ServerCount = 2
                                ' Domain entries follow the primary one and keep their own source
                                ' Index values. The padding that follows is numbered from
                                ' ServerCount instead.
                                For i = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                                    'Device-Authentication-AuthSetting-AuthMode-ServerSetting-ActiveDirectoryDomainInfoList
                                    'FWV4のAD02は削除された
                                    If i < 19 Then
                                        ' i < 19 admits at most 19 domains, so the primary entry
                                        ' plus domains never exceeds 20. With 25 domains, 19 are
                                        ' added and ServerCount ends at 21, so padding is skipped.
                                        ' With 3 domains, ServerCount ends at 5 and 16 blanks are
                                        ' added.
                                        .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(i)))
                                        ServerCount = ServerCount + 1
                                    End If
                                Next
                            ElseIf ServerType = "Nds" Then
                                .DefaultServer = "1"
                                ' Nds and Ntlm contribute only the primary entry. The domain list
                                ' is not used for them.
                                .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                ServerCount = 2
                            ElseIf ServerType = "Ntlm" Then
                                .DefaultServer = "1"
                                .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                ServerCount = 2
                            End If

                        End If
                        ' Pads the list with empty entries indexed ServerCount through 20
                        ' inclusive. Example: Nds leaves ServerCount = 2, so 19 blanks are added
                        ' for 20 entries in all. Without server authentication it stays 1, and all
                        ' 20 entries are blanks indexed 1 to 20. Nothing is added once ServerCount
                        ' passes 20.
                        If ServerCount <= 20 Then
                            For i = ServerCount To 20
                                Dim AuthInfoServerInfoList As New DataObjectV60.Device.UserAuth.Parameter.CAuthenticationServerInfo()
                                ' A blank entry sets only Index, as text (for example "2"). Its
                                ' other members keep the CAuthenticationServerInfo defaults.
                                AuthInfoServerInfoList.Index = i.ToString
                                .AuthenticationServerInfoList.Add(AuthInfoServerInfoList)
                            Next
                        End If
                    End With
                End With
                'Device-Authentication-AuthSetting-TrackMode
                With .TrackMode
                    ' Only TrackType is carried over for track mode.
                    .TrackType = source.TrackMode.TrackType
                End With
                'Device-Authentication-AuthSetting-PublicUserSetting
                With .PublicUserSetting
                    ' Public-user identity, password and track fields are copied unchanged as
                    ' given by V3.22.
                    .AuthNo = source.PublicUserSetting.AuthNo
                    .UserType = source.PublicUserSetting.UserType
                    .Address = source.PublicUserSetting.Address
                    .UserName = source.PublicUserSetting.UserName
                    .OverWritePassword = source.PublicUserSetting.OverWritePassword
                    .Password = source.PublicUserSetting.Password
                    .TargetTrackType = source.PublicUserSetting.TargetTrackType
                    .TrackID = source.PublicUserSetting.TrackID
                    .TrackName = source.PublicUserSetting.TrackName
                    'Device-Authentication-AuthSetting-PublicUserSetting-TotalPrint
                    With .TotalPrint
                        ' The numeric limit is copied as is, and the on/off string becomes a
                        ' Boolean, with empty meaning False.
                        .Limit = source.PublicUserSetting.TotalPrint.Limit
                        .IsLimitOn = DataConvertV60.UnityToUnity.V322toV60.Common.CCommon.ChengeBoolean(source.PublicUserSetting.TotalPrint.LimitOn)
                    End With
                    'Device-Authentication-AuthSetting-PublicUserSetting-BwPrint
                    With .BwPrint
                        ' Print permission and limit switch come from V3.22 strings; the limit
                        ' value is copied unchanged.
                        .IsLimitOn = DataConvertV60.UnityToUnity.V322toV60.Common.CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.LimitOn)
                        .IsPrint = DataConvertV60.UnityToUnity.V322toV60.Common.CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.Print)
                        .Limit = source.PublicUserSetting.BwPrint.Limit
                    End With
                    'Device-Authentication-AuthSetting-PublicUserSetting-ColorPrint
                    With .ColorPrint
                        .IsLimitOn = DataConvertV60.UnityToUnity.V322toV60.Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.LimitOn)
                        .IsPrint = DataConvertV60.UnityToUnity.V322toV60.Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.Print)
                        .Limit = source.PublicUserSetting.ColorPrint.Limit
                    End With
                    'Device-Authentication-AuthSetting-PublicUserSetting-ColorSend
                    With .ColorSend
                        ' Empty or Nothing Send text means colour sending is off.
                        .IsSend = DataConvertV60.UnityToUnity.V322toV60.Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorSend.Send)
                    End With
                    'Device-Authentication-AuthSetting-PublicUserSetting-FunctionLimit
                    With .FunctionLimit
                        .IsEnablePrint = DataConvertV60.UnityToUnity.V322toV60.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrint)
                        .IsEnableScan = DataConvertV60.UnityToUnity.V322toV60.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableScan)
                        .IsEnablePrintSend = DataConvertV60.UnityToUnity.V322toV60.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrintSend)
                        .IsEnableCopy = DataConvertV60.UnityToUnity.V322toV60.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableCopy)
                        .IsEnableFaxSend = DataConvertV60.UnityToUnity.V322toV60.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableFaxSend)
                        .IsEnableBox = DataConvertV60.UnityToUnity.V322toV60.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableBox)
                        ' These two flags are already Boolean in the source and are copied
                        ' directly.
                        .IsEnableAddressManualInput = source.PublicUserSetting.FunctionLimit.IsEnableAddressManualInput
                        .IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb
                        'FW4より

                        If (source.PublicUserSetting.FunctionLimit.IsEnablePrint) Then
                            ' Uses the Boolean IsEnablePrint and IsPrint properties, not the
                            ' strings converted above. Color printing allowed gives "All", else
                            ' black-and-white printing allowed gives "BlackOnly". If the function
                            ' is enabled but neither is allowed, EnablePrint2 is not assigned and
                            ' keeps whatever value dest already held.
                            If (source.PublicUserSetting.ColorPrint.IsPrint) Then
                                'カラーモノクロ使用可能の設定

                                .EnablePrint2 = "All"

                            ElseIf ((source.PublicUserSetting.BwPrint.IsPrint)) Then

                                'モノクロのみ使用の設定

                                .EnablePrint2 = "BlackOnly"


                            End If
                        Else
                            'なしなの設定
                            .EnablePrint2 = "Off"
                        End If

                        ' Print-send is keyed on the print colour flags, like print. Enabled with
                        ' neither colour nor black-and-white printing leaves EnablePrint2 for send
                        ' (EnablePrintSend2) unassigned.
                        If (source.PublicUserSetting.FunctionLimit.IsEnablePrintSend) Then
                            If (source.PublicUserSetting.ColorPrint.IsPrint) Then
                                'カラーモノクロ使用可能の設定

                                .EnablePrintSend2 = "All"

                            ElseIf ((source.PublicUserSetting.BwPrint.IsPrint)) Then

                                'モノクロのみ使用の設定

                                .EnablePrintSend2 = "BlackOnly"


                            End If
                        Else
                            'なしなの設定
                            .EnablePrintSend2 = "Off"
                        End If

                        If (source.PublicUserSetting.FunctionLimit.IsEnableScan) Then
                            ' Scan is keyed on ColorSend rather than the print flags. It has no
                            ' unassigned case: enabled gives "All" with colour sending and
                            ' "BlackOnly" without it.
                            If (source.PublicUserSetting.ColorSend.IsSend) Then
                                'カラーモノクロ使用可能の設定

                                .EnableScan2 = "All"

                            Else

                                'モノクロのみ使用の設定

                                .EnableScan2 = "BlackOnly"


                            End If
                        Else
                            'なしなの設定
                            .EnableScan2 = "Off"
                        End If

                        If (source.PublicUserSetting.FunctionLimit.IsEnableCopy) Then
                            ' Copy uses the same rule as print: ColorPrint wins, BwPrint gives
                            ' "BlackOnly", and neither leaves EnableCopy2 unassigned.
                            If (source.PublicUserSetting.ColorPrint.IsPrint) Then
                                'カラーモノクロ使用可能の設定

                                .EnableCopy2 = "All"

                            ElseIf ((source.PublicUserSetting.BwPrint.IsPrint)) Then

                                'モノクロのみ使用の設定

                                .EnableCopy2 = "BlackOnly"


                            End If
                        Else
                            'なしなの設定
                            .EnableCopy2 = "Off"
                        End If

                        If (source.PublicUserSetting.FunctionLimit.IsEnableFaxSend) Then
                            ' Fax-send follows the scan rule and is keyed on ColorSend, so when
                            ' enabled it is always "All" or "BlackOnly".
                            If (source.PublicUserSetting.ColorSend.IsSend) Then
                                'カラーモノクロ使用可能の設定
                                .EnableFaxSend2 = "All"
                            Else
                                'モノクロのみ使用の設定
                                .EnableFaxSend2 = "BlackOnly"
                            End If
                        Else
                            'なしなの設定
                            .EnableFaxSend2 = "Off"
                        End If


                    End With

                End With
            End With

            ' Result is returned 
            Return dest

        End Function

        ''' <summary>
        ''' Copies one V3.22 domain entry into a V6.0 domain entry. dest is ByRef and is created
        ''' when Nothing, which is how ConvertItem calls it.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As DataObjectV322.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, _
                                        ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV60.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo _
                                        ) As DRADEVIO.bt.psa.v4.DataObjectV60.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            ' Not create the accepted result is a new instance
            If dest Is Nothing Then dest = New DataObjectV60.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo()
            With dest
                ' Index and Entry are copied as the source text, unlike the server-list overload
                ' below, which turns Entry into a Boolean.
                .Index = source.Index
                .Entry = source.Entry
                .ActiveDirectoryDomain = source.ActiveDirectoryDomain
            End With
            ' Result is returned 
            Return dest
        End Function

        ''' <summary>
        ''' Builds the primary server-list entry from the V3.22 server setting. Each recognised type
        ''' gets Index "1" and IsEntryInfo True. An unrecognised ServerType returns an entry with
        ''' every member at its default, though ConvertItem only calls this after matching one of
        ''' the three types.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As DataObjectV322.Device.UserAuth.Parameter.CServerSetting) _
                                         As DataObjectV60.Device.UserAuth.Parameter.CAuthenticationServerInfo

            Dim dest As New DataObjectV60.Device.UserAuth.Parameter.CAuthenticationServerInfo

            With dest
                Select Case source.ServerType
                    Case "ActiveDirectory"
                        ' For Active Directory, the domain serves both as ServerName and as the
                        ' domain in ActiveDirectoryInfo.
                        .Index = "1"
                        .IsEntryInfo = True
                        '---------------------------------------------------------------
                        .ServerName = source.ActiveDirectoryDomain
                        .ServerType = "ActiveDirectory"
                        .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
                        ' SetEditFlag's only case assigns Registered to a flag that is already
                        ' Registered, so the flag leaves with the value the new object gave it.
                        SetEditFlag(.EditFlag)
                    Case "Nds"
                        .Index = "1"
                        .IsEntryInfo = True
                        '-----------------------------------------------------------------
                        .ServerType = "Nds"
                        ' For Nds, the tree is the ServerName. The context is kept only in
                        ' NdsInfo.
                        .ServerName = source.NdsTree
                        .NdsInfo.NdsTree = source.NdsTree
                        .NdsInfo.NdsContext = source.NdsContext
                        SetEditFlag(.EditFlag)
                    Case "Ntlm"
                        .Index = "1"
                        .IsEntryInfo = True
                        '-----------------------------------------------------------------
                        .ServerType = "Ntlm"
                        ' For Ntlm, the domain is both the ServerName and the NtlmInfo domain.
                        .ServerName = source.NtlmDomain
                        .NtlmInfo.NtlmDomain = source.NtlmDomain
                        SetEditFlag(.EditFlag)
                End Select
            End With

            ' Result is returned 
            Return dest

        End Function


        ''' <summary>
        ''' Turns one domain entry into a server-list entry. It keeps the source Index and converts
        ''' the Entry string to IsEntryInfo, so an empty Entry gives False.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As DataObjectV322.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectV60.Device.UserAuth.Parameter.CAuthenticationServerInfo
            Dim dest As New DataObjectV60.Device.UserAuth.Parameter.CAuthenticationServerInfo
            With dest
                .Index = source.Index
                .IsEntryInfo = DataConvertV60.UnityToUnity.V322toV60.Common.CCommon.ChengeBoolean(source.Entry)
                '-----------------------------------------------------------------------------------
                .ServerType = "ActiveDirectory"

                ' The domain name doubles as the server name, matching how the primary Active
                ' Directory entry is built.
                .ServerName = source.ActiveDirectoryDomain
                .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
                SetEditFlag(.EditFlag)
            End With
            ' Result is returned 
            Return dest
        End Function



        ''' <summary>
        ''' Only Registered has a case, and it assigns the same value back. Every input therefore
        ''' leaves through the ByRef parameter unchanged.
        ''' </summary>
        Private Shared Sub SetEditFlag(ByRef enmEditFlag As EEditFlag)
            Select Case enmEditFlag
                Case EEditFlag.Registered
                    enmEditFlag = EEditFlag.Registered
            End Select
        End Sub

    End Class
End Namespace
