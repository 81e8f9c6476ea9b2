' Converts a V40 user-authentication settings object into its V421 counterpart. ConvertItem copies
' each section field by field, turning V40 on/off values into booleans through
' CCommon.ChengeBoolean, and calls the ConvertList overloads to build entries for the two server
' lists. The V421 authentication server list is built in two steps. First come the entries taken
' from the source's server setting when the auth type is "Server". Then blank placeholder entries
' are added, so the list ends with exactly twenty entries. SetEditFlag is applied to each
' converted server entry, so a Deleted flag becomes Modified.
Imports V421 = DRADEVIO.bt.psa.v4.DataObjectV421
Imports V40 = DRADEVIO.bt.psa.v4.DataObjectV40
Imports DRADEVIO.bt.psa.v4.DataConvertV422.UnityToUnity.V40toV421.Common

Namespace V40toV421.UserAuth
    Public Class CAuthSetting

        ''' <summary>
        ''' Fills dest, creating it when the caller passes Nothing, and returns that same object.
        ''' Because dest is ByRef, the caller's variable also points to the new instance.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As V40.Device.UserAuth.CAuthSetting, ByRef dest As V421.Device.UserAuth.CAuthSetting) As V421.Device.UserAuth.CAuthSetting
            Dim returnItem As V421.Device.UserAuth.CAuthSetting
            Dim i As Integer = 0

            If dest Is Nothing Then
                dest = New V421.Device.UserAuth.CAuthSetting
            End If

            Dim strAuthType As String
            Dim loopServerInfo As Integer
            Dim item As V421.Device.UserAuth.Parameter.CAuthenticationServerInfo

            With dest
                ' The edit flag is mapped through CCommon.GetEditFlag rather than copied, because
                ' the V40 and V421 flag types differ.
                .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
                With .CommonMode
                    .LimitAction = source.CommonMode.LimitAction
                    .IsNoAuthPrintOn = Common.CCommon.ChengeBoolean(source.CommonMode.NoAuthPrintOn)
                    .IsNoAuthPullScanOn = Common.CCommon.ChengeBoolean(source.CommonMode.NoAuthPullScanOn)
                End With
                With .AuthMode
                    ' The auth type is kept in a local so the server-list block further down can
                    ' choose its case from it.
                    strAuthType = source.AuthMode.AuthType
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
                            ' These two flags are assigned directly, without ChengeBoolean, unlike
                            ' the neighbouring flags.
                            .IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb
                            .IsEnableAddressManualInput = source.AuthMode.ServerSetting.FunctionLimit.IsEnableAddressManualInput
                        End With
                        .ServerType = source.AuthMode.ServerSetting.ServerType
                        .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
                        .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
                        .NdsTree = source.AuthMode.ServerSetting.NdsTree
                        .NdsContext = source.AuthMode.ServerSetting.NdsContext
                        .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword
                        .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
                        ' A fresh list replaces whatever dest held, so converting into an existing
                        ' dest does not stack duplicates. An empty source list leaves it empty.
                        .ActiveDirectoryDomainInfoList = New V421.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList()
                        For i = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                            .ActiveDirectoryDomainInfoList.Add( _
                                                        ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(i), Nothing))
                        Next
                        ' Holds the first index still to be filled with a placeholder; 1 means no
                        ' real entries have been added yet.
                        loopServerInfo = 1
                        ' ver4.0.2の認証サーバー情報を変換する。
                        .AuthenticationServerInfoList = New V421.Device.UserAuth.Parameter.CAuthenticationServerInfoList()
                        ' Any other auth type adds no real entries, so the padding below produces
                        ' placeholders with indices 1 to 20.
                        If strAuthType = "Server" Then
                            Select Case (source.AuthMode.ServerSetting.ServerType)
                                Case "ActiveDirectory"
                                    ' For Active Directory the default server is the default
                                    ' domain string. The Nds and Ntlm cases instead set it to "1",
                                    ' the index given to the single converted entry.
                                    .DefaultServer = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
                                    .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                    'インデックスをカウントする。
                                    loopServerInfo = 2
                                    'ループ19回(認証サーバー数)
                                    For i = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                                        ' At most 19 domain entries follow the primary one, for 20
                                        ' in total. With 25 domains, only the first 19 are added
                                        ' and loopServerInfo reaches 21, which skips the padding.
                                        If i < 19 Then
                                            .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(i)))
                                            'インデックスをカウントする。
                                            loopServerInfo = loopServerInfo + 1
                                        End If
                                    Next
                                Case "Nds"
                                    ' Nds and Ntlm each contribute exactly one real entry, with
                                    ' index "1", so padding starts at 2.
                                    .DefaultServer = "1"
                                    .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                    'インデックスをカウントする。
                                    loopServerInfo = 2
                                Case "Ntlm"
                                    .DefaultServer = "1"
                                    .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                    'インデックスをカウントする。
                                    loopServerInfo = 2
                                Case Else ' nop
                            End Select
                        End If

                        ' Pads the list to 20 entries. Example: Active Directory with 3 domains
                        ' gives loopServerInfo = 5, so indices 5 to 20 add 16 placeholders, for 1
                        ' + 3 + 16 = 20.
                        If loopServerInfo <= 20 Then
                            For i = loopServerInfo To 20
                                ' Each placeholder is a new object with only its Index set; every
                                ' other field keeps its constructor default.
                                item = New V421.Device.UserAuth.Parameter.CAuthenticationServerInfo
                                ' Index is stored as a string, matching the "1" used for real
                                ' entries.
                                item.Index = i.ToString
                                .AuthenticationServerInfoList.Add(item)
                            Next

                        End If


                    End With
                End With
                ' The tracking type is copied unchanged.
                With .TrackMode
                    .TrackType = source.TrackMode.TrackType
                End With
                ' Public-user identity fields are copied verbatim, with the password and its
                ' overwrite setting carried over as is.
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
                    .IconID = source.PublicUserSetting.IconID
                    ' Same flag mapping as the server function limits, including the two flags
                    ' copied directly.
                    With .FunctionLimit
                        .IsEnablePrint = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrint)
                        .IsEnableScan = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableScan)
                        .IsEnablePrintSend = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrintSend)
                        .IsEnableCopy = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableCopy)
                        .IsEnableFaxSend = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableFaxSend)
                        .IsEnableBox = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableBox)
                        .IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb
                        .IsEnableAddressManualInput = source.PublicUserSetting.FunctionLimit.IsEnableAddressManualInput
                    End With
                    ' Each limit value is copied as is, and only the on/off values go through
                    ' ChengeBoolean.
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
                End With
            End With
            ' The returned object is the same instance as dest.
            returnItem = dest
            Return returnItem
        End Function

        ''' <summary>
        ''' Copies one V40 Active Directory domain entry into a V421 domain entry, creating dest
        ''' when Nothing. Entry is copied without boolean conversion here, unlike the overload that
        ''' builds server info.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As V40.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, _
                                            ByRef dest As V421.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) _
                                            As V421.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            Dim returnItem As V421.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

            If dest Is Nothing Then
                dest = New V421.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            End If

            With dest
                .Index = source.Index
                .Entry = source.Entry
                .ActiveDirectoryDomain = source.ActiveDirectoryDomain
            End With
            returnItem = dest
            Return returnItem
        End Function

        ''' <summary>
        ''' Builds the primary authentication server entry from the V40 server setting. Every
        ''' recognised type gets index "1" and is marked as entered. An unrecognised type falls to
        ''' Case Else and returns a new entry with default values.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As V40.Device.UserAuth.Parameter.CServerSetting) _
                                             As V421.Device.UserAuth.Parameter.CAuthenticationServerInfo
            Dim returnItem As New V421.Device.UserAuth.Parameter.CAuthenticationServerInfo
            With returnItem
                Select Case source.ServerType
                    Case "ActiveDirectory"
                        .Index = "1"
                        .IsEntryInfo = True
                        ' For Active Directory the server name is the domain. The Nds case uses
                        ' the tree and Ntlm uses the domain, each also stored in its type-specific
                        ' info block.
                        .ServerName = source.ActiveDirectoryDomain
                        .ServerType = "ActiveDirectory"
                        .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
                        ' SetEditFlag only changes the flag if it is Deleted, so whatever value
                        ' the new object holds is otherwise kept.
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
                    Case Else
                        ' nop
                End Select
            End With
            Return returnItem
        End Function

        ''' <summary>
        ''' Turns one V40 Active Directory domain entry into a V421 authentication server entry. The
        ''' index is taken from the source rather than counted, and Entry is converted to a boolean
        ''' for IsEntryInfo.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As V40.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) _
                                             As V421.Device.UserAuth.Parameter.CAuthenticationServerInfo
            Dim returnItem As New V421.Device.UserAuth.Parameter.CAuthenticationServerInfo
            With returnItem
                .Index = source.Index
                .IsEntryInfo = Common.CCommon.ChengeBoolean(source.Entry)
                ' Every entry from this overload is typed as Active Directory, with the domain
                ' used as both server name and domain.
                .ServerType = "ActiveDirectory"
                .ServerName = source.ActiveDirectoryDomain
                .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
                SetEditFlag(.EditFlag)
            End With
            Return returnItem
        End Function

        '**************************************************************************************
        ' <メソッド名>
        '   SetEditFlag
        ' <機能>
        '   編集フラグを設定する
        ' <戻り値>
        '   なし
        ' <機能説明>
        '   V42：DeleteをV41：Update（1）に変換します.
        ' <備考>
        ' <入力値>
        '   enmEditFlag  ：編集フラグ
        ' <出力値>
        '   enmEditFlag  ：編集フラグ
        '**************************************************************************************
        Private Shared Sub SetEditFlag(ByRef enmEditFlag As V421.Device.Common.CEnumDefine.EEditFlag)
            ' Only Deleted is rewritten, to Modified; every other flag value passes through
            ' unchanged.
            Select Case enmEditFlag
                Case V421.Device.Common.CEnumDefine.EEditFlag.Deleted
                    enmEditFlag = V421.Device.Common.CEnumDefine.EEditFlag.Modified
            End Select
        End Sub

    End Class
End Namespace
