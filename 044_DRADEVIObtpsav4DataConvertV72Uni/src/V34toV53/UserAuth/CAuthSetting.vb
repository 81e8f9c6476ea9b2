' Converts a V34 user-authentication setting into its V53 form. ConvertItem walks the source
' section by section: common mode, auth mode with its server settings, track mode, then the public
' user. It copies values, turns V34 text flags into Booleans through CCommon.ChengeBoolean, and
' derives the "All"/"BlackOnly"/"Off" permission strings from V34 flags. The ConvertList overloads
' build single entries: a copied AD domain record, or a V53 authentication-server entry built from
' the main server setting or from one AD domain. Both server-entry builders pass the entry's edit
' flag through SetEditFlag. ConvertItem calls Add on the authentication server list exactly 20
' times in every path, padding with placeholders where needed.
Imports DRADEVIO.bt.psa.v4.DataObjectV34
Imports DRADEVIO.bt.psa.v4.DataObjectV53

Namespace V34toV53.UserAuth
    ''' <summary>
    ''' 説明：
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CAuthSetting

        ''' <summary>XXXホルダ</summary>
        ''' <param name="source">変更元アイテム</param>
        ''' <param name="dest">OUT 変更後アイテム</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DataObjectV34.Device.UserAuth.CAuthSetting, ByRef dest As DataObjectV53.Device.UserAuth.CAuthSetting) As DataObjectV53.Device.UserAuth.CAuthSetting
            ' index is reused as the counter for all three loops in ConvertItem.
            Dim index As Integer = 0

            'データがnull?
            If dest Is Nothing Then
                ' Only dest itself is created here. Every nested section reached below
                ' (CommonMode, AuthMode, ServerSetting, FunctionLimit, PublicUserSetting,
                ' TrackMode and the rest) must already exist on dest, because none is created in
                ' this method.
                dest = New DataObjectV53.Device.UserAuth.CAuthSetting
            End If

            ' The auth type is kept in a local because the test further down sits inside With
            ' .ServerSetting, where a leading dot would refer to the server setting rather than to
            ' the auth mode.
            Dim AuthType As String

            With dest

                ' The edit flag is mapped by name. Any V34 value outside the known seven comes
                ' back as the V53 enum's default.
                .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

                '2011/11/28 TSとの意味を合わせるための処理
                With .CommonMode
                    .LimitAction = source.CommonMode.LimitAction
                    ' V34 keeps these flags as text. An empty string becomes False, and text that
                    ' CBool cannot read throws.
                    .IsNoAuthPrintOn = Common.CCommon.ChengeBoolean(source.CommonMode.NoAuthPrintOn)
                    .IsNoAuthPullScanOn = Common.CCommon.ChengeBoolean(source.CommonMode.NoAuthPullScanOn)
                End With

                With .AuthMode
                    AuthType = source.AuthMode.AuthType
                    .AuthType = source.AuthMode.AuthType
                    .IsListOn = Common.CCommon.ChengeBoolean(source.AuthMode.ListOn)
                    .AssignedAuthUser = source.AuthMode.AssignedAuthUser
                    .IsPublicUser = Common.CCommon.ChengeBoolean(source.AuthMode.PublicUser)
                    .IsBoxAdmin = Common.CCommon.ChengeBoolean(source.AuthMode.BoxAdmin)

                    With .ServerSetting

                        '2011/11/28 TSとの意味を合わせるための処理
                        With .FunctionLimit
                            .IsEnablePrint = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrint)
                            .IsEnableScan = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableScan)
                            .IsEnableFaxSend = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend)
                            .IsEnableCopy = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableCopy)
                            .IsEnablePrintSend = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend)
                            .IsEnableBox = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableBox)
                            ' These two are copied as they stand, with no text-to-Boolean
                            ' conversion.
                            .IsEnableAddressManualInput = source.AuthMode.ServerSetting.FunctionLimit.IsEnableAddressManualInput
                            .IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb
                            '2013.04.21 ↓
                            If (source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = True) Then .EnableCopy2 = "All" Else .EnableCopy2 = "Off"
                            If (source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = True) Then .EnableScan2 = "All" Else .EnableScan2 = "Off"
                            If (source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = True) Then .EnablePrintSend2 = "All" Else .EnablePrintSend2 = "Off"
                            If (source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = True) Then .EnableFaxSend2 = "All" Else .EnableFaxSend2 = "Off"
                            If (source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = True) Then .EnablePrint2 = "All" Else .EnablePrint2 = "Off"
                            '2013.04.21 ↑
                        End With

                        .ServerType = source.AuthMode.ServerSetting.ServerType
                        .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
                        .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
                        .NdsTree = source.AuthMode.ServerSetting.NdsTree
                        .NdsContext = source.AuthMode.ServerSetting.NdsContext
                        .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword

                        .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
                        ' A fresh list replaces whatever dest held. Each source domain is copied
                        ' through the two-argument ConvertList with Nothing, so every entry is a
                        ' new object. An empty source list makes the loop run zero times.
                        .ActiveDirectoryDomainInfoList = New DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList
                        For index = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                            .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(index), Nothing))
                        Next

                        '2011/11/28 TSとの意味を合わせるための処理
                        Dim intItemNumber As Integer = 1
                        ' The list is rebuilt from scratch. intItemNumber, set to 1 just above, is
                        ' the next slot number still to fill, and the placeholder loop below
                        ' starts from it.
                        .AuthenticationServerInfoList = New DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfoList

                        ' Real server entries are added only when the V34 auth type is exactly
                        ' "Server". For any other type, or for a server type not listed below,
                        ' intItemNumber stays 1 and the list gets placeholders 1 to 20.
                        If (AuthType = "Server") Then '認証方法
                            Select Case source.AuthMode.ServerSetting.ServerType 'サーバータイプ
                                Case "ActiveDirectory"
                                    ' For ActiveDirectory the default server is the default domain
                                    ' name, while Nds and Ntlm use the slot number "1".
                                    .DefaultServer = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
                                    ' The first entry is always built from the main server setting
                                    ' and carries Index "1".
                                    .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting)) ' 1番目ははどのタイプでもデフォルトサーバー
                                    intItemNumber = 2
                                    For index = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                                        '20個より多い設定を移行しようするとエラーになるため20以上は削除
                                        If (index < 19) Then
                                            ' These entries keep the source's own Index text
                                            ' rather than the slot number held in intItemNumber.
                                            .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(index)))
                                            intItemNumber += 1
                                        End If
                                    Next
                                ' Nds and Ntlm add just the one entry built from the main setting,
                                ' and placeholders fill slots 2 to 20.
                                Case "Nds"
                                    .DefaultServer = "1"
                                    .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting)) ' 1番目ははどのタイプでもデフォルトサーバー
                                    intItemNumber = 2
                                Case "Ntlm"
                                    .DefaultServer = "1"
                                    .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting)) ' 1番目ははどのタイプでもデフォルトサーバー
                                    intItemNumber = 2
                            End Select
                        End If

                        ' Placeholders run from intItemNumber to 20 inclusive; after Nds or Ntlm
                        ' that is 2 to 20, 19 blank entries for 20 in all. With 19 or more AD
                        ' domains intItemNumber reaches 21 and nothing is added.
                        If (intItemNumber <= 20) Then
                            For index = intItemNumber To 20
                                Dim objAuthSSInfo As New DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo
                                ' A placeholder carries only its slot number as text, for example
                                ' "7"; all its other fields keep their V53 defaults.
                                objAuthSSInfo.Index = index.ToString
                                .AuthenticationServerInfoList.Add(objAuthSSInfo)
                            Next
                        End If

                    End With
                End With

                ' The track type is copied unchanged.
                .TrackMode.TrackType = source.TrackMode.TrackType

                With .PublicUserSetting
                    ' The public-user identity, password and track fields below are copied value
                    ' for value, with no conversion.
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

                    '2011/11/14 TSとの意味を合わせるための処理
                    With .FunctionLimit
                        ' The public user's function limits are turned from text into Booleans in
                        ' the same way as the server setting's limits.
                        .IsEnablePrint = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrint)
                        .IsEnableScan = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableScan)
                        .IsEnablePrintSend = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrintSend)
                        .IsEnableCopy = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableCopy)
                        .IsEnableFaxSend = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableFaxSend)
                        .IsEnableBox = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableBox)
                        .IsEnableAddressManualInput = source.PublicUserSetting.FunctionLimit.IsEnableAddressManualInput
                        .IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb
                        '2013.04.21 ↓
                        If (source.PublicUserSetting.FunctionLimit.IsEnablePrint = True) Then
                            If (source.PublicUserSetting.ColorPrint.IsPrint = True) Then
                                .EnablePrint2 = "All"
                            ElseIf (source.PublicUserSetting.BwPrint.IsPrint = True) Then
                                .EnablePrint2 = "BlackOnly"
                            End If
                        Else
                            .EnablePrint2 = "Off"
                        End If
                        ' Print-send follows the same colour rule as print. For example,
                        ' IsEnablePrintSend True with only BwPrint.IsPrint True gives "BlackOnly".
                        If (source.PublicUserSetting.FunctionLimit.IsEnablePrintSend = True) Then
                            If (source.PublicUserSetting.ColorPrint.IsPrint = True) Then
                                .EnablePrintSend2 = "All"
                            ElseIf (source.PublicUserSetting.BwPrint.IsPrint = True) Then
                                .EnablePrintSend2 = "BlackOnly"
                            End If
                        Else
                            .EnablePrintSend2 = "Off"
                        End If
                        ' Scan depends on ColorSend.IsSend alone and has no unassigned case:
                        ' anything but True gives "BlackOnly".
                        If (source.PublicUserSetting.FunctionLimit.IsEnableScan = True) Then
                            If (source.PublicUserSetting.ColorSend.IsSend = True) Then
                                .EnableScan2 = "All"
                            Else
                                .EnableScan2 = "BlackOnly"
                            End If
                        Else
                            .EnableScan2 = "Off"
                        End If
                        ' Copy uses the print colour flags, so it can also be left unassigned when
                        ' neither IsPrint is True.
                        If (source.PublicUserSetting.FunctionLimit.IsEnableCopy = True) Then
                            If (source.PublicUserSetting.ColorPrint.IsPrint = True) Then
                                .EnableCopy2 = "All"
                            ElseIf (source.PublicUserSetting.BwPrint.IsPrint = True) Then
                                .EnableCopy2 = "BlackOnly"
                            End If
                        Else
                            .EnableCopy2 = "Off"
                        End If
                        ' Fax send follows ColorSend.IsSend in the same way as scan.
                        If (source.PublicUserSetting.FunctionLimit.IsEnableFaxSend = True) Then
                            If (source.PublicUserSetting.ColorSend.IsSend = True) Then
                                .EnableFaxSend2 = "All"
                            Else
                                .EnableFaxSend2 = "BlackOnly"
                            End If
                        Else
                            .EnableFaxSend2 = "Off"
                        End If
                        '2013.04.21 ↑
                    End With

                    '2011/11/28 TSとの意味を合わせるための処理
                    With .TotalPrint
                        ' Limit is copied as it is, while the LimitOn text becomes the Boolean
                        ' IsLimitOn.
                        .Limit = source.PublicUserSetting.TotalPrint.Limit

                        .IsLimitOn = Common.CCommon.ChengeBoolean(source.PublicUserSetting.TotalPrint.LimitOn)
                    End With
                    '2011/11/28 TSとの意味を合わせるための処理
                    With .BwPrint
                        ' The black-and-white and colour print sections each convert LimitOn and
                        ' Print from text and copy Limit unchanged.
                        .IsLimitOn = Common.CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.LimitOn)

                        .IsPrint = Common.CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.Print)
                        .Limit = source.PublicUserSetting.BwPrint.Limit
                    End With
                    With .ColorPrint
                        .IsLimitOn = Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.LimitOn)

                        .IsPrint = Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.Print)
                        .Limit = source.PublicUserSetting.ColorPrint.Limit
                    End With
                    '2011/11/28 TSとの意味を合わせるための処理
                    .ColorSend.IsSend = Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorSend.Send)
                End With

            End With

            ' The return value is the same object that dest now refers to.
            Return dest
        End Function

        ''' <summary>XXXホルダ</summary>
        ''' <param name="source">変更元アイテム</param>
        ''' <param name="dest">OUT 変更後アイテム</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertList(ByVal source As DataObjectV34.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, ByRef dest As DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

            'データがnull?
            If dest Is Nothing Then
                ' ConvertItem always passes Nothing here, so each domain record it copies is a new
                ' object.
                dest = New DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            End If

            With dest
                ' Index, Entry and the domain name are copied unchanged. Entry stays as text here,
                ' whereas the server-entry overload turns it into a Boolean.
                .Index = source.Index
                .Entry = source.Entry
                .ActiveDirectoryDomain = source.ActiveDirectoryDomain

            End With

            Return dest
        End Function

        ''' <summary>
        ''' Builds the default server entry in slot "1" with IsEntryInfo True. It takes ServerName
        ''' from the field that matches the server type: the AD domain, the NDS tree or the NTLM
        ''' domain. For any other server type it returns an entry with only V53 defaults, but
        ''' ConvertItem calls it only inside the three matching cases.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As DataObjectV34.Device.UserAuth.Parameter.CServerSetting) As DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo

            Dim dest As DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo

            dest = New DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo

            With dest
                Select Case source.ServerType
                    Case "ActiveDirectory"
                        .Index = "1"
                        .IsEntryInfo = True
                        .ServerName = source.ActiveDirectoryDomain
                        .ServerType = "ActiveDirectory"
                        .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
                        ' SetEditFlag changes a Registered flag to Modified; any other flag is
                        ' left alone.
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
        ''' Builds a slot-2-onward entry from one AD domain record. The type is always
        ''' ActiveDirectory, and the domain name serves as both ServerName and
        ''' ActiveDirectoryDomain.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As DataObjectV34.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo

            Dim dest As DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo

            dest = New DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo()

            With dest
                .Index = source.Index
                ' The Entry text becomes IsEntryInfo, so an empty Entry gives False.
                .IsEntryInfo = Common.CCommon.ChengeBoolean(source.Entry)
                .ServerType = "ActiveDirectory"
                .ServerName = source.ActiveDirectoryDomain
                .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
                SetEditFlag(.EditFlag)
            End With

            Return dest
        End Function

        ''' <summary>
        ''' 変換先のEditFlagに空白が設定されている場合はもう一度DB登録されてしまうため、再編集でセットされるUpdateに変換する
        ''' </summary>
        ''' <param name="enmEditFlag"></param>
        ''' <remarks></remarks>
        Private Shared Sub SetEditFlag(ByRef enmEditFlag As DataObjectV53.Device.Common.CEnumDefine.EEditFlag)

            ' Only Registered is rewritten, to Modified. Every other value, including the one a
            ' new V53 entry starts with, passes through unchanged.
            Select Case enmEditFlag
                Case DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Registered
                    enmEditFlag = DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Modified
            End Select

        End Sub

    End Class

End Namespace
