' Converts V32 user-authentication settings into V53 form. ConvertItem works through the source
' section by section: edit flag, common mode, auth mode with its server settings, track mode, and
' public-user settings. It turns setting strings into Booleans through CCommon.ChengeBoolean and
' derives the V53 string fields ending in 2 ("All", "BlackOnly", "Off") from V32 Boolean flags.
' The ConvertList overloads build list entries: a copied domain-info item, the primary server
' entry from the server setting, and further ActiveDirectory entries from domains. Each server
' entry passes through SetEditFlag. In every branch the authentication server list ends up with
' exactly twenty entries.
Option Strict Off
Option Explicit On

Imports v4_DataObjectV53 = DRADEVIO.bt.psa.v4.DataObjectV53
Imports v3_DataObjectV32 = DRADEVIO.bt.psa.v3.DataObjectV32
Imports v3_BackupV32 = DRADEVIO.bt.psa.v3.BackupV32
Imports v4_BackupV53 = DRADEVIO.bt.psa.v4.BackupV53
Imports v4_DataConvertV60 = DRADEVIO.bt.psa.v4.DataConvertV60


Namespace V32toV53.UserAuth

    Public Class CAuthSetting

        ''' <summary>
        ''' dest is ByRef: when it is Nothing a new setting is created and written back to the
        ''' caller's variable, and that same object is returned. The nested With blocks assign into
        ''' CommonMode, AuthMode, TrackMode, PublicUserSetting and their children without creating
        ''' them, so those objects must already exist on dest.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As v3_DataObjectV32.Device.UserAuth.CAuthSetting, ByRef dest As v4_DataObjectV53.Device.UserAuth.CAuthSetting) As v4_DataObjectV53.Device.UserAuth.CAuthSetting

            ' Assigning Nothing to an Integer gives 0. This counter is reused by the domain loops
            ' and by the padding loop.
            Dim i As Integer = Nothing
            ' The auth type is kept in a local because the test at the server-list step sits
            ' inside With .ServerSetting, where .AuthType would refer to the server setting
            ' instead of the auth mode.
            Dim strAuthType As String = Nothing
            ' intIndex holds the first Index still free for blank server entries. It is set to 1
            ' before any server entry is added and is moved on as entries are added.
            Dim intIndex As Integer = 0

            If dest Is Nothing Then
                dest = New v4_DataObjectV53.Device.UserAuth.CAuthSetting
            End If

            With dest

                'EditFlag 
                .EditFlag = v4_DataConvertV60.UnityToUnity.V32toV53.Common.CCommon.GetEditFlag(source.EditFlag)

                '-----------------------------------------------------------------------------
                'CommonMode
                '-----------------------------------------------------------------------------
                With .CommonMode

                    ' LimitAction is copied as is; the flags beside it are strings converted to
                    ' Booleans, with an empty string becoming False.
                    .LimitAction = source.CommonMode.LimitAction
                    .IsNoAuthPrintOn = v4_DataConvertV60.UnityToUnity.V32toV53.Common.CCommon.ChengeBoolean(source.CommonMode.NoAuthPrintOn)
                    .IsNoAuthPullScanOn = v4_DataConvertV60.UnityToUnity.V32toV53.Common.CCommon.ChengeBoolean(source.CommonMode.NoAuthPullScanOn)

                End With


                '-----------------------------------------------------------------------------
                'AuthMode
                '-----------------------------------------------------------------------------
                With .AuthMode

                    strAuthType = source.AuthMode.AuthType

                    .AuthType = source.AuthMode.AuthType
                    .IsListOn = v4_DataConvertV60.UnityToUnity.V32toV53.Common.CCommon.ChengeBoolean(source.AuthMode.ListOn)
                    .AssignedAuthUser = source.AuthMode.AssignedAuthUser
                    .IsPublicUser = v4_DataConvertV60.UnityToUnity.V32toV53.Common.CCommon.ChengeBoolean(source.AuthMode.PublicUser)
                    .IsBoxAdmin = v4_DataConvertV60.UnityToUnity.V32toV53.Common.CCommon.ChengeBoolean(source.AuthMode.BoxAdmin)
                    'ServerSetting
                    With .ServerSetting

                        'FunctionLimit
                        With .FunctionLimit

                            .IsEnablePrint = v4_DataConvertV60.UnityToUnity.V32toV53.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrint)
                            .IsEnableScan = v4_DataConvertV60.UnityToUnity.V32toV53.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableScan)
                            .IsEnableFaxSend = v4_DataConvertV60.UnityToUnity.V32toV53.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend)
                            .IsEnableCopy = v4_DataConvertV60.UnityToUnity.V32toV53.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableCopy)
                            .IsEnablePrintSend = v4_DataConvertV60.UnityToUnity.V32toV53.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend)
                            .IsEnableBox = v4_DataConvertV60.UnityToUnity.V32toV53.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableBox)
                            ' IsEnableScanToUsb is already a Boolean on the V32 side, so it is
                            ' copied without ChengeBoolean.
                            .IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb
                            ' The fields ending in 2 come from the V32 Boolean properties
                            ' (IsEnableCopy and so on), not from the string fields converted
                            ' above. For the server setting they only ever become "All" or "Off",
                            ' never "BlackOnly".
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

                        ' These server fields are plain copies. The server list built below uses
                        ' the same values again to fill its primary entry.
                        .ServerType = source.AuthMode.ServerSetting.ServerType
                        .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
                        .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
                        .NdsTree = source.AuthMode.ServerSetting.NdsTree
                        .NdsContext = source.AuthMode.ServerSetting.NdsContext
                        .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword
                        .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain

                        ' A new list replaces whatever dest held, so converting into the same dest
                        ' twice does not add the domains twice.
                        .ActiveDirectoryDomainInfoList = New v4_DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList

                        'XMLのデータをそのままセット
                        For i = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                            ' Passing Nothing as the second argument selects the two-argument
                            ' overload, which creates a new domain item and copies Index and Entry
                            ' as strings.
                            .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(i), Nothing))
                        Next

                        'ここでintIndexを初期化しておく。
                        intIndex = 1

                        ' This list is also rebuilt from scratch on every call, so its final count
                        ' of twenty does not depend on dest's earlier contents.
                        .AuthenticationServerInfoList = New v4_DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfoList

                        ' The comparison is exact and case-sensitive. For any other auth type, or
                        ' for an unmatched server type, no server entry is added and intIndex
                        ' stays 1, so the list becomes twenty blank entries indexed "1" to "20".
                        If strAuthType = "Server" Then

                            Select Case source.AuthMode.ServerSetting.ServerType
                                Case "ActiveDirectory"

                                    ' For ActiveDirectory the default server is the domain name,
                                    ' while Nds and Ntlm use "1", the Index of their single
                                    ' primary entry.
                                    .DefaultServer = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain

                                    ' The one-argument ServerSetting overload gives this primary
                                    ' entry Index "1" and marks it as an entry.
                                    .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))

                                    ' After the primary entry, blank entries would start at Index
                                    ' 2; each domain added below moves the start on by one.
                                    intIndex = 2

                                    ' Domain entries keep the Index strings from the V32 data, not
                                    ' intIndex. For example, with 25 domains only i = 0 to 18 are
                                    ' added, so intIndex becomes 21 and no blank entry follows: 1
                                    ' + 19 = 20 entries.
                                    For i = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1

                                        'V53が上限20個以上格納すると異常終了するので19個で停止
                                        If i < 19 Then

                                            ' Arguments of this single-argument call select the
                                            ' domain overload, which converts Entry to a Boolean
                                            ' and sets the server type to ActiveDirectory.
                                            .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(i)))
                                            intIndex = intIndex + 1

                                        End If
                                    Next

                                Case "Nds"

                                    .DefaultServer = "1"

                                    ' Only the primary entry is added for Nds; its server name
                                    ' comes from NdsTree.
                                    .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))

                                    intIndex = 2

                                Case "Ntlm"

                                    .DefaultServer = "1"

                                    ' Ntlm likewise gets only the primary entry, named after
                                    ' NtlmDomain.
                                    .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))

                                    intIndex = 2

                            End Select

                        End If


                        ' A new object is created for each blank slot, so the list never holds the
                        ' same instance twice.
                        Dim sa As v4_DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo

                        ' Blank slots take Index intIndex through 20 inclusive. Nds or Ntlm gives
                        ' intIndex 2 and 19 blanks, making 20 entries. No server gives 20 blanks,
                        ' "1" to "20". ActiveDirectory with 3 domains gives intIndex 5 and 16
                        ' blanks. From intIndex 21 upward nothing is added.
                        If intIndex <= 20 Then

                            For i = intIndex To 20

                                sa = New v4_DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo
                                ' Each blank entry carries only its Index as a string ("5", "6", …
                                ' "20"); all other fields keep their defaults.
                                sa.Index = i.ToString
                                .AuthenticationServerInfoList.Add(sa)

                            Next

                        End If

                    End With

                End With

                '--------------------------------------------------
                'TrackMode
                '--------------------------------------------------
                With .TrackMode
                    ' Only the track type is carried over for track mode.
                    .TrackType = source.TrackMode.TrackType
                End With

                '--------------------------------------------------
                'PublicUserSetting
                '--------------------------------------------------
                With .PublicUserSetting
                    ' The public-user identity fields, including Password and OverWritePassword,
                    ' are copied unchanged.
                    .AuthNo = source.PublicUserSetting.AuthNo
                    .UserType = source.PublicUserSetting.UserType
                    .Address = source.PublicUserSetting.Address
                    .UserName = source.PublicUserSetting.UserName
                    .OverWritePassword = source.PublicUserSetting.OverWritePassword
                    .Password = source.PublicUserSetting.Password
                    .TargetTrackType = source.PublicUserSetting.TargetTrackType
                    .TrackID = source.PublicUserSetting.TrackID
                    .TrackName = source.PublicUserSetting.TrackName

                    '----------------------------------------------
                    'FunctionLimit
                    '----------------------------------------------
                    With .FunctionLimit

                        .IsEnablePrint = v4_DataConvertV60.UnityToUnity.V32toV53.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrint)
                        .IsEnableScan = v4_DataConvertV60.UnityToUnity.V32toV53.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableScan)
                        .IsEnablePrintSend = v4_DataConvertV60.UnityToUnity.V32toV53.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrintSend)
                        .IsEnableCopy = v4_DataConvertV60.UnityToUnity.V32toV53.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableCopy)
                        .IsEnableFaxSend = v4_DataConvertV60.UnityToUnity.V32toV53.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableFaxSend)
                        .IsEnableBox = v4_DataConvertV60.UnityToUnity.V32toV53.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableBox)
                        ' Copied directly, since the V32 field is already a Boolean.
                        .IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb

                        ' Print checks the V32 ColorPrint flag first, then BwPrint. If print is
                        ' enabled but neither flag is set, EnablePrint2 is not assigned and keeps
                        ' whatever dest held. The flags are read from source, so the conversion of
                        ' ColorPrint further down has no effect on this choice.
                        If source.PublicUserSetting.FunctionLimit.IsEnablePrint Then
                            If source.PublicUserSetting.ColorPrint.IsPrint Then
                                .EnablePrint2 = "All"
                            ElseIf source.PublicUserSetting.BwPrint.IsPrint Then
                                .EnablePrint2 = "BlackOnly"
                            End If
                        Else
                            .EnablePrint2 = "Off"
                        End If

                        ' Print-send follows the same rule as print: color gives "All",
                        ' black-and-white only gives "BlackOnly", and neither leaves the field
                        ' unassigned.
                        If source.PublicUserSetting.FunctionLimit.IsEnablePrintSend Then
                            If source.PublicUserSetting.ColorPrint.IsPrint Then
                                .EnablePrintSend2 = "All"
                            ElseIf source.PublicUserSetting.BwPrint.IsPrint Then
                                .EnablePrintSend2 = "BlackOnly"
                            End If
                        Else
                            .EnablePrintSend2 = "Off"
                        End If

                        ' Scan depends only on ColorSend. For example, scan enabled with
                        ' ColorSend.IsSend False gives "BlackOnly" with no further check.
                        If source.PublicUserSetting.FunctionLimit.IsEnableScan Then
                            If source.PublicUserSetting.ColorSend.IsSend Then
                                .EnableScan2 = "All"
                            Else
                                .EnableScan2 = "BlackOnly"
                            End If
                        Else
                            .EnableScan2 = "Off"
                        End If

                        ' Copy uses the print flags, not the send flags, with the same three
                        ' outcomes as print.
                        If source.PublicUserSetting.FunctionLimit.IsEnableCopy Then
                            If source.PublicUserSetting.ColorPrint.IsPrint Then
                                .EnableCopy2 = "All"
                            ElseIf source.PublicUserSetting.BwPrint.IsPrint Then
                                .EnableCopy2 = "BlackOnly"
                            End If
                        Else
                            .EnableCopy2 = "Off"
                        End If

                        ' Fax send uses ColorSend like scan, so an enabled fax is always either
                        ' "All" or "BlackOnly".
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

                    '----------------------------------------------
                    'TotalPrint
                    '----------------------------------------------
                    With .TotalPrint

                        ' The limit value is copied as is; only its on/off switch goes through the
                        ' string conversion.
                        .Limit = source.PublicUserSetting.TotalPrint.Limit
                        .IsLimitOn = v4_DataConvertV60.UnityToUnity.V32toV53.Common.CCommon.ChengeBoolean(source.PublicUserSetting.TotalPrint.LimitOn)

                    End With

                    '----------------------------------------------
                    'BwPrint
                    '----------------------------------------------
                    With .BwPrint

                        ' For both print kinds, the on/off strings become Booleans and the limit
                        ' is copied unchanged.
                        .IsLimitOn = v4_DataConvertV60.UnityToUnity.V32toV53.Common.CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.LimitOn)
                        .IsPrint = v4_DataConvertV60.UnityToUnity.V32toV53.Common.CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.Print)
                        .Limit = source.PublicUserSetting.BwPrint.Limit

                    End With

                    '----------------------------------------------
                    'ColorPrint
                    '----------------------------------------------
                    With .ColorPrint

                        .IsLimitOn = v4_DataConvertV60.UnityToUnity.V32toV53.Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.LimitOn)
                        .IsPrint = v4_DataConvertV60.UnityToUnity.V32toV53.Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.Print)
                        .Limit = source.PublicUserSetting.ColorPrint.Limit

                    End With


                    '----------------------------------------------
                    'ColorSend
                    '----------------------------------------------
                    With .ColorSend

                        ' ColorSend keeps only its send flag in V53.
                        .IsSend = v4_DataConvertV60.UnityToUnity.V32toV53.Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorSend.Send)

                    End With


                End With

            End With

            Return dest

        End Function


        ''' <summary>
        ''' アクティブディレクトリドメイン情報(V32⇒V53)
        ''' </summary>
        ''' <param name="source">アクティブディレクトリドメイン情報(V32)</param>
        ''' <param name="dest">アクティブディレクトリドメイン情報(V53)</param>
        ''' <returns>アクティブディレクトリドメイン情報(V53)</returns>
        Public Shared Function ConvertList(ByVal source As v3_DataObjectV32.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, ByRef dest As v4_DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As v4_DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

            ' dest is ByRef: a Nothing target is replaced by a new item, which the caller's
            ' variable also receives.
            If dest Is Nothing Then
                dest = New v4_DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            End If

            With dest

                ' Index and Entry stay strings here, whereas the server-entry overload converts
                ' Entry to a Boolean.
                .Index = source.Index
                .Entry = source.Entry
                .ActiveDirectoryDomain = source.ActiveDirectoryDomain

            End With

            Return dest

        End Function

        ''' <summary>
        ''' 認証サーバー(V32⇒V53)
        ''' </summary>
        ''' <param name="source">サーバー設定(V32)</param>
        ''' <returns>認証サーバー情報(V53)</returns>
        Public Shared Function ConvertList(ByVal source As v3_DataObjectV32.Device.UserAuth.Parameter.CServerSetting) As v4_DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo

            ' All three server types get Index "1" and IsEntryInfo True, and their server name
            ' comes from the field that identifies that type. Any other server type returns an
            ' entry with only default values.
            Dim oData As New v4_DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo()

            With oData

                Select Case source.ServerType
                    Case "ActiveDirectory"
                        .Index = "1"
                        .IsEntryInfo = True
                        .ServerName = source.ActiveDirectoryDomain
                        .ServerType = "ActiveDirectory"
                        ' ActiveDirectoryInfo is assigned into without being created, so the new
                        ' entry must already hold one; the same applies to NdsInfo and NtlmInfo
                        ' below.
                        .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain

                        ' VB passes the EditFlag property ByRef by copying it into a temporary and
                        ' writing it back after the call, so a change made by SetEditFlag reaches
                        ' the entry.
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

            Return oData

        End Function

        ''' <summary>
        ''' 認証サーバー(V32⇒V53)
        ''' </summary>
        ''' <param name="source">アクティブディレクトリドメイン情報(V32)</param>
        ''' <returns>認証サーバー情報(V53)</returns>
        Public Shared Function ConvertList(ByVal source As v3_DataObjectV32.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As v4_DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo

            Dim oData As New v4_DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo()

            With oData

                ' The entry's position comes from the V32 Index string. Blank entries added later
                ' start at intIndex, which counts entries added and does not read these strings.
                .Index = source.Index
                ' An empty or missing Entry string gives an entry with IsEntryInfo False.
                .IsEntryInfo = v4_DataConvertV60.UnityToUnity.V32toV53.Common.CCommon.ChengeBoolean(source.Entry)
                .ServerType = "ActiveDirectory"
                .ServerName = source.ActiveDirectoryDomain
                .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain

                SetEditFlag(.EditFlag)

            End With

            Return oData

        End Function

        ''' <summary>
        ''' Only Deleted is changed, and it becomes Appended; every other value is left as it was.
        ''' The parameter is ByRef so that the change reaches the caller's field.
        ''' </summary>
        Private Shared Sub SetEditFlag(ByRef enmEditFlag As v4_DataObjectV53.Device.Common.CEnumDefine.EEditFlag)

            Select Case enmEditFlag
                Case v4_DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Deleted
                    enmEditFlag = v4_DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Appended
            End Select

        End Sub


    End Class

End Namespace
