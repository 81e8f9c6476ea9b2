' Converts a V3.4 user authentication setting into the V6.13 form. ConvertItem copies the common
' mode, the auth mode with its server settings, the track mode and the public user settings into
' dest. Along the way it turns V3.4 string flags into Booleans through CCommon.ChengeBoolean and
' derives the string permission fields ending in 2 ("All", "BlackOnly" or "Off") from Boolean
' flags. The ConvertList overloads build the Active Directory domain entries and the
' authentication server entries, and SetEditFlag turns a Delete edit flag into Add on each server
' entry they create. Whatever the auth type and server type, the authentication server list ends
' up with 20 entries: real ones first, blank padding after.
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.UserAuth.Parameter

Namespace V34toV613.UserAuth
    'CAuthSetting変換クラス
    Public Class CAuthSetting

#Region "Public メソッド"
        ''' <summary>
        ''' V3.4のCAuthSettingクラスをV6.13のCAuthSettingクラスに変換する。
        ''' </summary>
        ''' <param name="source">入力-V3.4のCAuthSetting</param>
        ''' <param name="dest">出力-V6.13のCAuthSetting</param>
        ''' <remarks>デバイス情報（ユーザー認証）</remarks>
        Public Shared Function ConvertItem(ByVal source As DataObjectV34.Device.UserAuth.CAuthSetting, ByRef dest As DataObjectV613.Device.UserAuth.CAuthSetting) As DataObjectV613.Device.UserAuth.CAuthSetting
            ' Loop counter shared by the domain-list copy, the server-entry loop and the padding
            ' loop; each loop resets it.
            Dim ind As Integer = 0
            If dest Is Nothing Then
                dest = New DataObjectV613.Device.UserAuth.CAuthSetting
            End If
            ' Holds the source auth type so the server-list step, nested deep inside the With
            ' blocks, can test it for "Server".
            Dim sAuthType As String

            With dest

                ' The edit flag goes through CCommon.GetEditFlag because the V3.4 and V6.13 enums
                ' are distinct types.
                .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

                '◆CommonModeクラスのプロパティ設定
                With .CommonMode
                    ' LimitAction is copied as is. The two no-auth flags are V3.4 strings
                    ' converted through ChengeBoolean, where an empty string gives False.
                    .LimitAction = source.CommonMode.LimitAction
                    .IsNoAuthPrintOn = Common.CCommon.ChengeBoolean(source.CommonMode.NoAuthPrintOn)
                    .IsNoAuthPullScanOn = Common.CCommon.ChengeBoolean(source.CommonMode.NoAuthPullScanOn)
                End With

                '◆AuthModeクラスのプロパティ設定
                With .AuthMode
                    sAuthType = source.AuthMode.AuthType
                    .AuthType = source.AuthMode.AuthType
                    ' ListOn, PublicUser and BoxAdmin are strings in V3.4; an empty value becomes
                    ' False rather than throwing.
                    .IsListOn = Common.CCommon.ChengeBoolean(source.AuthMode.ListOn)
                    .AssignedAuthUser = source.AuthMode.AssignedAuthUser
                    .IsPublicUser = Common.CCommon.ChengeBoolean(source.AuthMode.PublicUser)
                    .IsBoxAdmin = Common.CCommon.ChengeBoolean(source.AuthMode.BoxAdmin)

                    '◆AuthMode/ServerSettingクラスのプロパティ設定
                    With .ServerSetting
                        ' 1-based position of the next authentication server entry; the padding
                        ' loop continues from it up to 20.
                        Dim iIndex As Integer

                        '<FunctionLimit(機能制限)プロパティ設定>
                        With .FunctionLimit
                            ' These six flags come from V3.4 strings, while the two that follow
                            ' are already Booleans and are copied directly.
                            .IsEnablePrint = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrint)
                            .IsEnableScan = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableScan)
                            .IsEnableFaxSend = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend)
                            .IsEnableCopy = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableCopy)
                            .IsEnablePrintSend = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend)
                            .IsEnableBox = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableBox)
                            .IsEnableAddressManualInput = source.AuthMode.ServerSetting.FunctionLimit.IsEnableAddressManualInput
                            .IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb
                            ' The *2 fields are derived from the source's Boolean Is* flags, not
                            ' from the strings converted above. On the server side only "All" or
                            ' "Off" is produced, with no black-only level.
                            If source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = True Then
                                'Okの場合の設定 
                                .EnableCopy2 = "All"
                            Else
                                'Offの場合の設定
                                .EnableCopy2 = "Off"

                            End If

                            If source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = True Then
                                'Okの場合の設定 
                                .EnableScan2 = "All"
                            Else
                                'Offの場合の設定
                                .EnableScan2 = "Off"

                            End If

                            If source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = True Then
                                'Okの場合の設定 
                                .EnablePrintSend2 = "All"
                            Else
                                'Offの場合の設定
                                .EnablePrintSend2 = "Off"

                            End If

                            If source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = True Then
                                'Okの場合の設定 
                                .EnableFaxSend2 = "All"
                            Else
                                'Offの場合の設定
                                .EnableFaxSend2 = "Off"

                            End If

                            If source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = True Then
                                'Okの場合の設定 
                                .EnablePrint2 = "All"
                            Else
                                'Offの場合の設定
                                .EnablePrint2 = "Off"

                            End If
                        End With
                        ' Server type and domain fields are copied unchanged. ServerType is also
                        ' the value that ConvertList and the Select Case below switch on.
                        .ServerType = source.AuthMode.ServerSetting.ServerType
                        .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
                        .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
                        .NdsTree = source.AuthMode.ServerSetting.NdsTree
                        .NdsContext = source.AuthMode.ServerSetting.NdsContext
                        .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword
                        .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain

                        ' A new list replaces whatever dest held, so reusing a dest does not
                        ' append duplicates. Each domain is converted into a fresh object because
                        ' Nothing is passed as dest.
                        .ActiveDirectoryDomainInfoList = New DataObjectV613.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList
                        For ind = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                            .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Item(ind), Nothing))
                        Next
                        ' A value of 1 means no server entry has been added yet. For any auth type
                        ' other than "Server" it stays 1, and the padding fills all 20 slots.
                        iIndex = 1
                        .AuthenticationServerInfoList = New DataObjectV613.Device.UserAuth.Parameter.CAuthenticationServerInfoList

                        ' Only the "Server" auth type gets real server entries. Other auth types,
                        ' and server types outside the three cases, get padding only.
                        If sAuthType = "Server" Then
                            Select Case source.AuthMode.ServerSetting.ServerType
                                Case "ActiveDirectory"
                                    ' The server setting itself becomes the first entry, and
                                    ' iIndex moves to 2.
                                    .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                    iIndex = 2
                                    For ind = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                                        ' Caps the domain entries at 19 so that, with the first
                                        ' entry, the list holds at most 20. For example, 25
                                        ' domains give 1 + 19 = 20 entries and iIndex 21, so no
                                        ' padding is added, and the 6 extra domains appear only in
                                        ' ActiveDirectoryDomainInfoList.
                                        If ind < 19 Then

                                            .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Item(ind)))
                                            iIndex = iIndex + 1
                                        End If
                                    Next
                                ' For Nds, ConvertList sets only IsEntryInfo = False and leaves
                                ' the entry's Index unset. The slot still counts, so padding
                                ' starts at 2.
                                Case "Nds"
                                    .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                    iIndex = 2
                                Case "Ntlm"
                                    .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                    iIndex = 2
                            End Select
                        End If
                        ' サーバーエントリを残り個数分設定
                        If iIndex <= 20 Then
                            Dim oAuthenticationServerInfo As DataObjectV613.Device.UserAuth.Parameter.CAuthenticationServerInfo
                            For ind = iIndex To 20
                                oAuthenticationServerInfo = New DataObjectV613.Device.UserAuth.Parameter.CAuthenticationServerInfo
                                oAuthenticationServerInfo.Index = ind.ToString
                                .AuthenticationServerInfoList.Add(oAuthenticationServerInfo)
                            Next
                        End If
                    End With
                End With

                ' Of the track mode, only TrackType is carried over.
                .TrackMode.TrackType = source.TrackMode.TrackType

                '<パラメータ情報(PublicUserSetting)の設定>
                With .PublicUserSetting
                    ' Public user fields, including the password and its overwrite setting, are
                    ' copied without conversion.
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

                    '<PublicUserSetting/FunctionLimit(機能制限)プロパティ設定>
                    With .FunctionLimit
                        ' Same string-to-Boolean conversion as the server-side function limits.
                        ' IsEnableAddressManualInput and IsEnableScanToUsb are already Booleans
                        ' and are copied directly.
                        .IsEnablePrint = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrint)
                        .IsEnableScan = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableScan)
                        .IsEnablePrintSend = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrintSend)
                        .IsEnableCopy = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableCopy)
                        .IsEnableFaxSend = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableFaxSend)
                        .IsEnableBox = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableBox)
                        .IsEnableAddressManualInput = source.PublicUserSetting.FunctionLimit.IsEnableAddressManualInput
                        .IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb

                        ' Print permission combines the source's Boolean IsEnablePrint with the
                        ' color and black-and-white print flags. Enabled with color gives "All",
                        ' enabled with only black-and-white gives "BlackOnly", and disabled gives
                        ' "Off". Enabled with neither flag leaves EnablePrint2 at whatever dest
                        ' already held.
                        If source.PublicUserSetting.FunctionLimit.IsEnablePrint = True Then
                            If source.PublicUserSetting.ColorPrint.IsPrint = True Then
                                '全て出力可の場合の設定 
                                .EnablePrint2 = "All"
                            Else
                                If source.PublicUserSetting.BwPrint.IsPrint = True Then
                                    'モノクロのみ出力可の場合の設定 
                                    .EnablePrint2 = "BlackOnly"
                                End If

                            End If
                        Else
                            'Offの場合の設定
                            .EnablePrint2 = "Off"
                        End If

                        ' Print-send follows the same three-way rule as print, using the same
                        ' color and black-and-white print flags.
                        If source.PublicUserSetting.FunctionLimit.IsEnablePrintSend = True Then
                            If source.PublicUserSetting.ColorPrint.IsPrint = True Then
                                '全て出力可の場合の設定 
                                .EnablePrintSend2 = "All"
                            Else
                                If source.PublicUserSetting.BwPrint.IsPrint = True Then
                                    'モノクロのみ出力可の場合の設定 
                                    .EnablePrintSend2 = "BlackOnly"
                                End If

                            End If
                        Else
                            'Offの場合の設定
                            .EnablePrintSend2 = "Off"
                        End If

                        ' Scan looks only at the color send flag. Without color it becomes
                        ' "BlackOnly" with no further check, so an enabled scan never leaves
                        ' EnableScan2 unset.
                        If source.PublicUserSetting.FunctionLimit.IsEnableScan = True Then
                            If source.PublicUserSetting.ColorSend.IsSend = True Then
                                '全て出力可の場合の設定 
                                .EnableScan2 = "All"
                            Else
                                    'モノクロのみ出力可の場合の設定 
                                    .EnableScan2 = "BlackOnly"
                            End If
                        Else
                            'Offの場合の設定
                            .EnableScan2 = "Off"
                        End If

                        ' Copy follows the print rule, including leaving EnableCopy2 unchanged
                        ' when neither color nor black-and-white print is set.
                        If source.PublicUserSetting.FunctionLimit.IsEnableCopy = True Then
                            If source.PublicUserSetting.ColorPrint.IsPrint = True Then
                                '全て出力可の場合の設定 
                                .EnableCopy2 = "All"
                            Else
                                If source.PublicUserSetting.BwPrint.IsPrint = True Then
                                    'モノクロのみ出力可の場合の設定 
                                    .EnableCopy2 = "BlackOnly"
                                End If

                            End If
                        Else
                            'Offの場合の設定
                            .EnableCopy2 = "Off"
                        End If

                        ' Fax send follows the scan rule, keyed on the color send flag.
                        If source.PublicUserSetting.FunctionLimit.IsEnableFaxSend = True Then
                            If source.PublicUserSetting.ColorSend.IsSend = True Then
                                '全て出力可の場合の設定 
                                .EnableFaxSend2 = "All"
                            Else
                                'モノクロのみ出力可の場合の設定
                                .EnableFaxSend2 = "BlackOnly"
                            End If

                        Else
                            'Offの場合の設定
                            .EnableFaxSend2 = "Off"

                        End If

                    End With
                    '<PublicUserSetting/TotalPrint(総印刷制限枚数)プロパティ設定>
                    With .TotalPrint
                        ' Limits are copied as they are; only the LimitOn flags go through
                        ' string-to-Boolean conversion.
                        .Limit = source.PublicUserSetting.TotalPrint.Limit
                        .IsLimitOn = Common.CCommon.ChengeBoolean(source.PublicUserSetting.TotalPrint.LimitOn)
                    End With

                    ' Here the V3.4 Print strings are converted into IsPrint, whereas the *2
                    ' decisions above read the source's Boolean IsPrint.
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

                    ' Of the color send setting, only the send flag is carried over.
                    .ColorSend.IsSend = Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorSend.Send)

                End With
            End With

            ' Because dest is ByRef, the caller's variable and the return value refer to the same
            ' object, including one created above.
            Return dest
        End Function
#End Region

#Region "Private メソッド"
        ''' <summary>
        ''' V3.4のCActiveDirectoryDomainInfoをV6.13のCActiveDirectoryDomainInfoに変換する。
        ''' </summary>
        ''' <param name="source">入力-V3.4のCActiveDirectoryDomainInfo</param>
        ''' <param name="dest">出力-V6.13のCActiveDirectoryDomainInfo</param>
        Public Shared Function ConvertList(ByVal source As DataObjectV34.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, ByRef dest As DataObjectV613.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectV613.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            ' Reuses a given dest or creates one, then copies Index, Entry and the domain name
            ' unchanged.
            If dest Is Nothing Then
                dest = New DataObjectV613.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            End If

            With dest
                .Index = source.Index
                .Entry = source.Entry
                .ActiveDirectoryDomain = source.ActiveDirectoryDomain
            End With
            Return dest

        End Function

        ''' <summary>
        ''' V3.4のCServerSettingをV6.13のCAuthenticationServerInfoに変換する。
        ''' </summary>
        ''' <param name="source">入力-V3.4のCServerSetting</param>
        Public Shared Function ConvertList(ByVal source As DataObjectV34.Device.UserAuth.Parameter.CServerSetting) As DataObjectV613.Device.UserAuth.Parameter.CAuthenticationServerInfo
            ' Builds the first authentication server entry from the server settings. Active
            ' Directory and NTLM get Index "1", IsEntryInfo True and a server name taken from
            ' their domain field. Nds gets only IsEntryInfo False, and any other server type
            ' returns the new entry as constructed.
            Dim dstSrvInfo As New DataObjectV613.Device.UserAuth.Parameter.CAuthenticationServerInfo
            With dstSrvInfo
                Select Case source.ServerType
                    Case "ActiveDirectory"
                        .Index = "1"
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
            Return dstSrvInfo
        End Function


        ''' <summary>
        ''' Turns one Active Directory domain into a server entry. Its Index comes from the domain
        ''' entry rather than its position in the list, and an empty Entry string gives IsEntryInfo
        ''' False.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As DataObjectV34.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectV613.Device.UserAuth.Parameter.CAuthenticationServerInfo
            Dim dstSrvInfo As New DataObjectV613.Device.UserAuth.Parameter.CAuthenticationServerInfo
            With dstSrvInfo
                .Index = source.Index
                .IsEntryInfo = Common.CCommon.ChengeBoolean(source.Entry)
                .ServerType = "ActiveDirectory"
                .ServerName = source.ActiveDirectoryDomain
                .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
                ' EditFlag is a property passed ByRef, so VB copies it into SetEditFlag and writes
                ' the result back after the call.
                SetEditFlag(.EditFlag)
            End With
            Return dstSrvInfo
        End Function


        ''' <summary>
        ''' A Delete flag becomes Add; any other value is left unchanged.
        ''' </summary>
        Private Shared Sub SetEditFlag(ByRef enmEditFlag As DRADEVIO.bt.psa.v4.DataObjectV613.Device.Common.CEnumDefine.EEditFlag)

            Select Case enmEditFlag
                Case DRADEVIO.bt.psa.v4.DataObjectV613.Device.Common.CEnumDefine.EEditFlag.Delete
                    enmEditFlag = DRADEVIO.bt.psa.v4.DataObjectV613.Device.Common.CEnumDefine.EEditFlag.Add
            End Select

        End Sub
#End Region

    End Class
End Namespace
