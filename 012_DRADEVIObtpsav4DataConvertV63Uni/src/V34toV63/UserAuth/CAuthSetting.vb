' Converts version 34 user authentication settings into the version 63 structure. ConvertItem
' walks the common mode, authentication mode with its server settings, track mode and public user
' sections. It turns "0"/"1" text flags into Booleans through CCommon and derives the
' All/BlackOnly/Off function-limit strings from the older flags. The ConvertList overloads build
' list entries: one copies Active Directory domain info, and two create authentication server
' entries from the main server setting or from an extra domain. ConvertItem then pads the server
' list with blank entries so that it always holds 20 items.
Imports DRADEVIO.bt.psa.v4.DataObjectV63.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataConvertV63.UnityToUnity.V34toV63.Common

Namespace V34toV63.UserAuth
    Public Class CAuthSetting

        Public Shared Function ConvertItem(ByVal source As DataObjectV34.Device.UserAuth.CAuthSetting, ByRef dest As DataObjectV63.Device.UserAuth.CAuthSetting) As DataObjectV63.Device.UserAuth.CAuthSetting
            Dim intIndex As Integer = 0
            Dim strAuthType As String
            ' intMaxCount holds the next 1-based position in the server list, and padding starts
            ' from it.
            Dim intMaxCount As Integer

            ' Because dest is ByRef, a new object created here also reaches the caller's variable,
            ' and it is returned as well. source and each of its sections are read without null
            ' checks.
            If dest Is Nothing Then dest = New DataObjectV63.Device.UserAuth.CAuthSetting

            'Mauth RT
            Dim aServerInfo As CAuthenticationServerInfo
            '↑
            With dest

                ' The edit flag is mapped by name through CCommon, so an unknown value becomes the
                ' version 63 default.
                .EditFlag = CCommon.GetEditFlag(source.EditFlag)

                '共通モード
                With .CommonMode
                    ' LimitAction is copied as is. The two no-auth flags are converted from text,
                    ' for example "1" to True and "" to False.
                    .LimitAction = source.CommonMode.LimitAction
                    .IsNoAuthPrintOn = CCommon.ChengeBoolean(source.CommonMode.NoAuthPrintOn)
                    .IsNoAuthPullScanOn = CCommon.ChengeBoolean(source.CommonMode.NoAuthPullScanOn)
                End With
                '認証モード
                With .AuthMode
                    ' The auth type is kept in strAuthType because it later decides whether server
                    ' entries are built. Only "Server" builds them.
                    strAuthType = source.AuthMode.AuthType
                    .AuthType = source.AuthMode.AuthType
                    .IsListOn = CCommon.ChengeBoolean(source.AuthMode.ListOn)
                    .AssignedAuthUser = source.AuthMode.AssignedAuthUser
                    .IsPublicUser = CCommon.ChengeBoolean(source.AuthMode.PublicUser)
                    .IsBoxAdmin = CCommon.ChengeBoolean(source.AuthMode.BoxAdmin)

                    'サーバ設定
                    With .ServerSetting
                        '機能制限内容
                        With .FunctionLimit
                            .IsEnablePrint = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrint)
                            .IsEnableScan = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableScan)
                            .IsEnableFaxSend = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend)
                            .IsEnableCopy = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableCopy)
                            .IsEnablePrintSend = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend)
                            .IsEnableBox = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableBox)
                            ' These two are already Boolean in the source and are copied without
                            ' conversion.
                            .IsEnableAddressManualInput = source.AuthMode.ServerSetting.FunctionLimit.IsEnableAddressManualInput
                            .IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb
                            '' iWCM_Code[0] →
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
                            '' iWCM_Code[0] ←
                        End With
                        .ServerType = source.AuthMode.ServerSetting.ServerType
                        .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
                        .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
                        .NdsTree = source.AuthMode.ServerSetting.NdsTree
                        .NdsContext = source.AuthMode.ServerSetting.NdsContext
                        .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword
                        .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain

                        ' iWCM_V450[0] →
                        .ActiveDirectoryDomainInfoList = New CActiveDirectoryDomainInfoList
                        ' Each domain is copied into a new list, with no limit on how many.
                        ' Passing Nothing makes ConvertList create each copy. Count is read
                        ' directly, so the source list must not be Nothing.
                        For intIndex = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                            .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(intIndex), Nothing))
                        Next
                        ' iWCM_V450[0] ←

                        ' Mauth RT[0] →
                        ' 201310 Mauth @100019[0] →
                        intMaxCount = 1
                        ' intMaxCount starts at 1, so when no server entry is built, padding fills
                        ' indices 1 through 20 and the list holds only blank entries.
                        .AuthenticationServerInfoList = New CAuthenticationServerInfoList
                        ' Only the "Server" auth type with a recognized server type adds the main
                        ' entry with index "1". Any other combination leaves the list empty until
                        ' padding.
                        Select Case strAuthType
                            Case "Server"
                                Select Case source.AuthMode.ServerSetting.ServerType
                                    Case "ActiveDirectory"
                                        ' For Active Directory, the default server is the default
                                        ' domain text, and up to 19 extra domains follow the main
                                        ' entry. Example: 3 domains give the main entry plus 3
                                        ' entries and intMaxCount 5. Padding from 5 to 20 then
                                        ' adds 16 blank entries, for 20 in all.
                                        .DefaultServer = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
                                        .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                        intMaxCount = 2
                                        For intIndex = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                                            ' With 19 or more domains, only the first 19 are
                                            ' added. intMaxCount then reaches 21, so no padding
                                            ' follows and the list stays at 20 entries.
                                            If intIndex < 19 Then
                                                .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(intIndex)))
                                                intMaxCount += 1
                                            End If
                                        Next
                                    Case "Nds"
                                        ' Nds and Ntlm each give a single server entry, so the
                                        ' default is index "1" and padding starts at 2.
                                        .DefaultServer = "1"
                                        .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                        intMaxCount = 2
                                    Case "Ntlm"
                                        .DefaultServer = "1"
                                        .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                        intMaxCount = 2
                                End Select
                        End Select
                        ' Blank entries carry only an Index, which is the loop counter as text,
                        ' for example "7". They are appended after all built entries.
                        If intMaxCount <= 20 Then
                            For intIndex = intMaxCount To 20
                                aServerInfo = New CAuthenticationServerInfo()
                                aServerInfo.Index = intIndex.ToString
                                .AuthenticationServerInfoList.Add(aServerInfo)
                            Next
                        End If
                        ' 201310 Mauth @100019[0] ←
                        ' Mauth RT[0] ←
                    End With
                End With

                '追跡モード
                With .TrackMode
                    .TrackType = source.TrackMode.TrackType
                End With
                'パブリックユーザ
                With .PublicUserSetting
                    ' Public user identity fields, including the password, are copied unchanged.
                    ' Only the flag-like fields below go through ChengeBoolean.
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

                    .FunctionLimit.IsEnablePrint = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrint)
                    .FunctionLimit.IsEnableScan = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableScan)
                    .FunctionLimit.IsEnablePrintSend = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrintSend)
                    .FunctionLimit.IsEnableCopy = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableCopy)
                    .FunctionLimit.IsEnableFaxSend = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableFaxSend)
                    .FunctionLimit.IsEnableBox = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableBox)
                    .FunctionLimit.IsEnableAddressManualInput = source.PublicUserSetting.FunctionLimit.IsEnableAddressManualInput
                    .FunctionLimit.IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb
                    '' iWCM_Code[0] →
                    If source.PublicUserSetting.FunctionLimit.IsEnablePrint = True Then
                        If source.PublicUserSetting.ColorPrint.IsPrint = True Then
                            .FunctionLimit.EnablePrint2 = "All"
                        ElseIf source.PublicUserSetting.BwPrint.IsPrint = True Then
                            .FunctionLimit.EnablePrint2 = "BlackOnly"
                        End If
                    Else
                        .FunctionLimit.EnablePrint2 = "Off"
                    End If
                    If source.PublicUserSetting.FunctionLimit.IsEnablePrintSend = True Then
                        If source.PublicUserSetting.ColorPrint.IsPrint = True Then
                            .FunctionLimit.EnablePrintSend2 = "All"
                        ElseIf source.PublicUserSetting.BwPrint.IsPrint = True Then
                            .FunctionLimit.EnablePrintSend2 = "BlackOnly"
                        End If
                    Else
                        .FunctionLimit.EnablePrintSend2 = "Off"
                    End If
                    ' Scan and fax send use the colour send flag instead. They fall back to
                    ' "BlackOnly" whenever that flag is not True, so they are always assigned.
                    If source.PublicUserSetting.FunctionLimit.IsEnableScan = True Then
                        If source.PublicUserSetting.ColorSend.IsSend = True Then
                            .FunctionLimit.EnableScan2 = "All"
                        Else
                            .FunctionLimit.EnableScan2 = "BlackOnly"
                        End If
                    Else
                        .FunctionLimit.EnableScan2 = "Off"
                    End If
                    If source.PublicUserSetting.FunctionLimit.IsEnableCopy = True Then
                        If source.PublicUserSetting.ColorPrint.IsPrint = True Then
                            .FunctionLimit.EnableCopy2 = "All"
                        ElseIf source.PublicUserSetting.BwPrint.IsPrint = True Then
                            .FunctionLimit.EnableCopy2 = "BlackOnly"
                        End If
                    Else
                        .FunctionLimit.EnableCopy2 = "Off"
                    End If
                    If source.PublicUserSetting.FunctionLimit.IsEnableFaxSend = True Then
                        If source.PublicUserSetting.ColorSend.IsSend = True Then
                            .FunctionLimit.EnableFaxSend2 = "All"
                        Else
                            .FunctionLimit.EnableFaxSend2 = "BlackOnly"
                        End If
                    Else
                        .FunctionLimit.EnableFaxSend2 = "Off"
                    End If
                    '' iWCM_Code[0] ←
                    '累計印刷枚数
                    With .TotalPrint
                        ' Limits are copied as is; only the on/off and permission flags are
                        ' converted from text.
                        .Limit = source.PublicUserSetting.TotalPrint.Limit
                        .IsLimitOn = CCommon.ChengeBoolean(source.PublicUserSetting.TotalPrint.LimitOn)
                    End With
                    'モノクロプリンタ設定
                    With .BwPrint
                        .IsLimitOn = CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.LimitOn)
                        ' IsPrint here comes from the text Print field. The three-state values
                        ' above came from the source's Boolean IsPrint, so the two are computed
                        ' separately.
                        .IsPrint = CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.Print)
                        .Limit = source.PublicUserSetting.BwPrint.Limit
                    End With
                    'カラープリンタ設定
                    With .ColorPrint
                        .IsLimitOn = CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.LimitOn)
                        .IsPrint = CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.Print)
                        .Limit = source.PublicUserSetting.ColorPrint.Limit
                    End With
                    'カラー送信
                    With .ColorSend
                        .IsSend = CCommon.ChengeBoolean(source.PublicUserSetting.ColorSend.Send)
                    End With
                End With

            End With


            Return dest
        End Function


        ''' <summary>
        ''' ActiveDirectoryDomainInfoの入れ替え
        ''' </summary>
        ''' <param name="source">変換元データ</param>
        ''' <param name="dest">変換後データ</param>
        ''' <returns></returns>
        Public Shared Function ConvertList(ByVal source As DataObjectV34.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, ByRef dest As DataObjectV63.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectV63.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            ' This follows the same ByRef pattern as ConvertItem: a Nothing dest is created here
            ' and returned. Entry is copied unchanged, whereas the server info overload converts
            ' it with ChengeBoolean.
            If dest Is Nothing Then dest = New DataObjectV63.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            ' Index
            With dest
                .Index = source.Index
                .Entry = source.Entry
                .ActiveDirectoryDomain = source.ActiveDirectoryDomain
            End With
            Return dest
        End Function

        ' Mauth

        ''' <summary>
        ''' デフォルトから基本登録の変換
        ''' </summary>
        ''' <param name="source">変換元データ</param>
        ''' <returns></returns>
        Public Shared Function ConvertList(ByVal source As DataObjectV34.Device.UserAuth.Parameter.CServerSetting) As DataObjectV63.Device.UserAuth.Parameter.CAuthenticationServerInfo
            Dim aResult As New DataObjectV63.Device.UserAuth.Parameter.CAuthenticationServerInfo

            With aResult
                ' Builds the main server entry at index "1" from the domain or tree field that
                ' matches the server type. For any other type, the entry keeps the values of a new
                ' object.
                Select Case source.ServerType
                    Case "ActiveDirectory"
                        .Index = "1"
                        .IsEntryInfo = True
                        .ServerName = source.ActiveDirectoryDomain
                        .ServerType = "ActiveDirectory"
                        ' ActiveDirectoryInfo, NdsInfo and NtlmInfo are written without being
                        ' created here, so they must already exist on the new object.
                        .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
                        ' The EditFlag property is passed ByRef, so VB copies its value in and
                        ' writes it back after SetEditFlag returns.
                        SetEditFlag(aResult.EditFlag)
                    Case "Nds"
                        .Index = "1"
                        .IsEntryInfo = True
                        .ServerType = "Nds"
                        ' For Nds the server name is the tree, and the context is stored next to
                        ' it. For Ntlm below, the server name is the domain.
                        .ServerName = source.NdsTree
                        .NdsInfo.NdsTree = source.NdsTree
                        .NdsInfo.NdsContext = source.NdsContext
                        SetEditFlag(aResult.EditFlag)
                    Case "Ntlm"
                        .Index = "1"
                        .IsEntryInfo = True
                        .ServerType = "Ntlm"
                        .ServerName = source.NtlmDomain
                        .NtlmInfo.NtlmDomain = source.NtlmDomain
                        SetEditFlag(aResult.EditFlag)
                End Select
            End With
            Return aResult
        End Function
        ''' <summary>
        ''' ActiveDirectoryデータから基本登録の変換
        ''' </summary>
        ''' <param name="source">変換元データ</param>
        ''' <returns></returns>
        Public Shared Function ConvertList(ByVal source As DataObjectV34.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectV63.Device.UserAuth.Parameter.CAuthenticationServerInfo
            Dim aResult As New DataObjectV63.Device.UserAuth.Parameter.CAuthenticationServerInfo
            With aResult
                .Index = source.Index
                ' Entry goes through ChengeBoolean, so empty text reads as False. Index is copied
                ' from the source, not taken from the entry's position in the list.
                .IsEntryInfo = CCommon.ChengeBoolean(source.Entry)
                ' Each extra domain becomes an Active Directory entry whose server name and domain
                ' are both the domain text.
                .ServerType = "ActiveDirectory"
                .ServerName = source.ActiveDirectoryDomain
                .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
                SetEditFlag(.EditFlag)
            End With

            Return aResult
        End Function

        ''' <summary>
        ''' Changes only OnError, turning it into Appended, and leaves any other value as it is.
        ''' This lets a new server entry that starts as OnError be treated as appended.
        ''' </summary>
        Private Shared Sub SetEditFlag(ByRef enmEditFlag As DataObjectV63.Device.Common.CEnumDefine.EEditFlag)
            Select Case enmEditFlag
                Case DataObjectV63.Device.Common.CEnumDefine.EEditFlag.OnError
                    enmEditFlag = DataObjectV63.Device.Common.CEnumDefine.EEditFlag.Appended
            End Select
        End Sub

    End Class
End Namespace
