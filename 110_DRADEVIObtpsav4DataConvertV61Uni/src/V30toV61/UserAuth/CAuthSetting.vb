' Converts V30 user-authentication settings into the V61 structure. ConvertItem walks the edit
' flag, common mode, auth mode with server settings, track mode and public-user settings in turn.
' It calls the ConvertList overloads to turn Active Directory domain entries and server settings
' into V61 list items. SetEditFlag turns a Modified flag on newly built server entries into
' Appended. The authentication server list is always brought up to 20 entries with indexed
' placeholders. The public-user function limits get "All", "BlackOnly" or "Off" strings from the
' enable flags plus the color settings, with rules that depend on IsMonochrome.
Imports DRADEVIO.bt.psa.v4.DataObjectV61.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataConvertV61.UnityToUnity.V30toV61.Common

Namespace V30toV61.UserAuth
    ''' <summary>
    ''' 認証設定情報クラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CAuthSetting
        ''' <summary>
        ''' 認証設定情報を変換する
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function ConvertItem(ByVal source As v3.DataObjectV30.Device.UserAuth.CAuthSetting, _
                                                     ByRef dest As v4.DataObjectV61.Device.UserAuth.CAuthSetting, _
                                                     IsMonochrome As Boolean) As DataObjectV61.Device.UserAuth.CAuthSetting

            ' One counter is reused by the domain-copy loop, the server-list loop and the padding
            ' loop.
            Dim i As Integer = 0

            '移行元がない場合
            If dest Is Nothing Then
                ' dest is ByRef, so the caller's variable gets the new instance. When an existing
                ' dest is passed, any member this method does not assign keeps its earlier value.
                dest = New v4.DataObjectV61.Device.UserAuth.CAuthSetting()
            End If
            ' The auth type is saved here because the server-list step later decides by it whether
            ' a primary server entry is built.
            Dim strAuthType As String
            ' nCount is the next free position in the 20-slot authentication server list. It
            ' starts at 1 and is advanced as entries are added.
            Dim nCount As Integer
            Dim authServerInfo As v4.DataObjectV61.Device.UserAuth.Parameter.CAuthenticationServerInfo

            With dest

                '====================
                '認証設定
                '====================
                .EditFlag = CCommon.GetEditFlag(source.EditFlag)

                '====================
                '共通設定
                '====================
                With .CommonMode
                    .LimitAction = source.CommonMode.LimitAction
                    ' String switches go through ChengeBoolean, so an empty source value becomes
                    ' False instead of raising an error.
                    .IsNoAuthPrintOn = CCommon.ChengeBoolean(source.CommonMode.NoAuthPrintOn)
                    .IsNoAuthPullScanOn = CCommon.ChengeBoolean(source.CommonMode.NoAuthPullScanOn)
                End With

                '====================
                '認証種別
                '====================
                With .AuthMode

                    strAuthType = source.AuthMode.AuthType
                    .AuthType = source.AuthMode.AuthType
                    .IsListOn = CCommon.ChengeBoolean(source.AuthMode.ListOn)
                    .AssignedAuthUser = source.AuthMode.AssignedAuthUser
                    .IsPublicUser = CCommon.ChengeBoolean(source.AuthMode.PublicUser)
                    .IsBoxAdmin = CCommon.ChengeBoolean(source.AuthMode.BoxAdmin)

                    '====================
                    'サーバ設定
                    '====================
                    With .ServerSetting

                        '====================
                        '機能制限設定
                        '====================
                        With .FunctionLimit
                            ' The Is* Booleans are filled from the source's string flags.
                            .IsEnablePrint = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrint)
                            .IsEnableScan = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableScan)
                            .IsEnableFaxSend = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend)
                            .IsEnableCopy = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableCopy)
                            .IsEnablePrintSend = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend)
                            .IsEnableBox = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableBox)
                            ' The "2" settings come from the source's own IsEnable* Boolean
                            ' properties, not from the strings converted just above. Server mode
                            ' gives only "All" or "Off", never "BlackOnly".
                            If (source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = True) Then
                                .EnableCopy2 = "All"
                            Else
                                .EnableCopy2 = "Off"
                            End If

                            If (source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = True) Then
                                .EnableScan2 = "All"
                            Else
                                .EnableScan2 = "Off"
                            End If

                            If (source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = True) Then
                                .EnablePrintSend2 = "All"
                            Else
                                .EnablePrintSend2 = "Off"
                            End If

                            If (source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = True) Then
                                .EnableFaxSend2 = "All"
                            Else
                                .EnableFaxSend2 = "Off"
                            End If

                            If (source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = True) Then
                                .EnablePrint2 = "All"
                            Else
                                .EnablePrint2 = "Off"
                            End If
                        End With
                        '====================
                        'サーバ設定
                        '====================
                        .ServerType = source.AuthMode.ServerSetting.ServerType
                        .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
                        .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
                        .NdsTree = source.AuthMode.ServerSetting.NdsTree
                        .NdsContext = source.AuthMode.ServerSetting.NdsContext
                        .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword
                        .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
                        ' The domain list is replaced, not merged. Each entry is converted with
                        ' dest Nothing, so every V61 item is a new object.
                        .ActiveDirectoryDomainInfoList = New CActiveDirectoryDomainInfoList
                        For i = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                            ' The two-argument call resolves to the overload that returns
                            ' CActiveDirectoryDomainInfo, not to the server-list overload.
                            .ActiveDirectoryDomainInfoList.Add(CAuthSetting.ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(i), Nothing))
                        Next
                        '====================
                        '認証サーバリスト
                        '====================
                        nCount = 1
                        ' The server list is rebuilt from scratch. When the auth type is not
                        ' "Server", nCount stays 1, so all 20 slots become placeholders.
                        .AuthenticationServerInfoList = New CAuthenticationServerInfoList
                        ' Only the "Server" auth type produces real server entries, and an unknown
                        ' ServerType adds none.
                        If (strAuthType = "Server") Then

                            'ServerSettingを優先
                            Select Case source.AuthMode.ServerSetting.ServerType
                                Case "ActiveDirectory"
                                    ' For Active Directory, the default server is the default
                                    ' domain name, and the primary entry built from ServerSetting
                                    ' takes slot 1.
                                    .DefaultServer = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain

                                    ' The one-argument overload on CServerSetting builds the
                                    ' primary entry with index "1" and the entry flag set.
                                    .AuthenticationServerInfoList.Add(CAuthSetting.ConvertList(source.AuthMode.ServerSetting))

                                    'Addが成功
                                    nCount = 2

                                    '既存情報
                                    For i = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1

                                        '上限(20)未満
                                        If (i < 19) Then

                                            ' Domain entries keep their own source Index, not
                                            ' their position. At most 19 are added after the
                                            ' primary entry, so the list holds at most 20 entries.
                                            ' For example, with 25 domains, i = 0..18 are added
                                            ' and nCount ends at 21, so no padding follows.
                                            .AuthenticationServerInfoList.Add _
                                            (CAuthSetting.ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(i)))

                                            ' nCount counts added entries, so padding starts right
                                            ' after the last real one.
                                            nCount = nCount + 1
                                        End If

                                    Next i

                                ' NDS and NTLM add only the primary entry with DefaultServer "1".
                                ' With nCount at 2, the padding loop then fills slots 2 through
                                ' 20.
                                Case "Nds"

                                    '暫定
                                    .DefaultServer = "1"

                                    .AuthenticationServerInfoList.Add(CAuthSetting.ConvertList(source.AuthMode.ServerSetting))

                                    'Addが成功
                                    nCount = 2

                                Case "Ntlm"

                                    '暫定
                                    .DefaultServer = "1"

                                    .AuthenticationServerInfoList.Add(CAuthSetting.ConvertList(source.AuthMode.ServerSetting))

                                    'Addが成功
                                    nCount = 2

                            End Select
                        End If
                        '既存情報の補完
                        If (nCount <= 20) Then
                            ' Placeholders fill the list up to index 20. For example, Active
                            ' Directory with 3 domains leaves nCount at 5, so placeholders "5"
                            ' through "20" are added, giving 20 entries in all.
                            For i = nCount To 20
                                authServerInfo = New CAuthenticationServerInfo()

                                ' A placeholder's Index is the slot number as a string. Its other
                                ' members keep the values from the CAuthenticationServerInfo
                                ' constructor.
                                authServerInfo.Index = i.ToString
                                .AuthenticationServerInfoList.Add(authServerInfo)

                            Next
                        End If

                    End With
                End With

                '====================
                'トラック設定
                '====================
                With .TrackMode

                    .TrackType = source.TrackMode.TrackType

                End With
                '====================
                '認証使用者設定(公用) 
                '====================
                With .PublicUserSetting
                    ' The public-user identity and track fields are copied across without
                    ' conversion.
                    .AuthNo = source.PublicUserSetting.AuthNo
                    .UserType = source.PublicUserSetting.UserType

                    .Address = source.PublicUserSetting.Address
                    .UserName = source.PublicUserSetting.UserName
                    .OverWritePassword = source.PublicUserSetting.OverWritePassword
                    .Password = source.PublicUserSetting.Password
                    .TargetTrackType = source.PublicUserSetting.TargetTrackType
                    .TrackID = source.PublicUserSetting.TrackID
                    .TrackName = source.PublicUserSetting.TrackName
                    '機能制限設定
                    With .FunctionLimit
                        ' As in server mode, the Is* Booleans come from the string flags, while
                        ' the "2" strings below are worked out from the source's Boolean
                        ' properties.
                        .IsEnablePrint = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrint)
                        .IsEnableScan = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableScan)
                        .IsEnablePrintSend = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrintSend)
                        .IsEnableCopy = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableCopy)
                        .IsEnableFaxSend = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableFaxSend)
                        .IsEnableBox = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableBox)


                        '--V35Colorでは、FAX、Scanについては、Sendだけで設定される-------------------
                        If (source.PublicUserSetting.FunctionLimit.IsEnableFaxSend = True) Then
                            ' For fax send and scan, the color choice depends only on the source's
                            ' ColorSend.IsSend, whether or not IsMonochrome is set. An enabled
                            ' function gives "All" with color send and "BlackOnly" without it.
                            If (source.PublicUserSetting.ColorSend.IsSend = True) Then
                                .EnableFaxSend2 = "All"
                            Else
                                .EnableFaxSend2 = "BlackOnly"
                            End If
                        Else
                            .EnableFaxSend2 = "Off"
                        End If

                        If (source.PublicUserSetting.FunctionLimit.IsEnableScan = True) Then
                            If (source.PublicUserSetting.ColorSend.IsSend = True) Then
                                .EnableScan2 = "All"
                            Else
                                .EnableScan2 = "BlackOnly"
                            End If
                        Else
                            .EnableScan2 = "Off"
                        End If

                        'V35Colorの場合は、カラー・白黒の設定を参照する
                        If (IsMonochrome = False) Then


                            ' On a color device, color print permission gives "All" and
                            ' black-and-white only gives "BlackOnly". If the function is enabled
                            ' but neither print flag is set, EnablePrint2 is not assigned and
                            ' keeps dest's existing value. The same rule applies to print-send and
                            ' copy below.
                            If (source.PublicUserSetting.FunctionLimit.IsEnablePrint = True) Then
                                If (source.PublicUserSetting.ColorPrint.IsPrint = True) Then
                                    .EnablePrint2 = "All"
                                ElseIf (source.PublicUserSetting.BwPrint.IsPrint = True) Then
                                    .EnablePrint2 = "BlackOnly"
                                End If
                            Else
                                .EnablePrint2 = "Off"
                            End If

                            If (source.PublicUserSetting.FunctionLimit.IsEnablePrintSend = True) Then
                                If (source.PublicUserSetting.ColorPrint.IsPrint = True) Then
                                    .EnablePrintSend2 = "All"
                                ElseIf (source.PublicUserSetting.BwPrint.IsPrint = True) Then
                                    .EnablePrintSend2 = "BlackOnly"
                                End If
                            Else
                                .EnablePrintSend2 = "Off"
                            End If

                            If (source.PublicUserSetting.FunctionLimit.IsEnableCopy = True) Then
                                If (source.PublicUserSetting.ColorPrint.IsPrint = True) Then
                                    .EnableCopy2 = "All"
                                ElseIf (source.PublicUserSetting.BwPrint.IsPrint = True) Then
                                    .EnableCopy2 = "BlackOnly"
                                End If
                            Else
                                .EnableCopy2 = "Off"
                            End If
                        Else 'V30Mono
                            ' On a monochrome device, only the enable flag counts, so the value is
                            ' "All" or "Off" and never "BlackOnly".
                            If (source.PublicUserSetting.FunctionLimit.IsEnableCopy = True) Then
                                .EnableCopy2 = "All"
                            Else
                                .EnableCopy2 = "Off"
                            End If

                            If (source.PublicUserSetting.FunctionLimit.IsEnablePrint = True) Then
                                .EnablePrint2 = "All"
                            Else
                                .EnablePrint2 = "Off"
                            End If

                            If (source.PublicUserSetting.FunctionLimit.IsEnablePrintSend = True) Then
                                .EnablePrintSend2 = "All"
                            Else
                                .EnablePrintSend2 = "Off"
                            End If
                        End If

                        '----------------------------------------------------------------------------------------------
                    End With
                    '合計枚数
                    With .TotalPrint
                        ' Page limits are copied as they are; only the LimitOn and Print switches
                        ' are converted to Booleans.
                        .Limit = source.PublicUserSetting.TotalPrint.Limit
                        .IsLimitOn = CCommon.ChengeBoolean(source.PublicUserSetting.TotalPrint.LimitOn)
                    End With
                    '白黒出力
                    With .BwPrint
                        .IsLimitOn = CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.LimitOn)
                        .IsPrint = CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.Print)
                        .Limit = source.PublicUserSetting.BwPrint.Limit
                    End With
                    'カラー
                    With .ColorPrint
                        .IsLimitOn = CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.LimitOn)
                        .IsPrint = CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.Print)
                        .Limit = source.PublicUserSetting.ColorPrint.Limit
                    End With
                    'カラー転送


                    With .ColorSend
                        ' This fills the V61 color-send switch from the string flag. The earlier
                        ' "2" decisions read the source's IsSend property instead.
                        .IsSend = CCommon.ChengeBoolean(source.PublicUserSetting.ColorSend.Send)
                    End With

                End With

            End With
            Return dest
        End Function
#Region "ActiveDirectoryDomainリスト"
        ''' <summary>
        ''' ActiveDirectoryDomainリストを変換する
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function ConvertList( _
                                ByVal source As v3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, _
                                ByRef dest As DataObjectV61.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo _
                                ) As DataObjectV61.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

            ' When dest is Nothing, a new domain entry is created, and ByRef passes it back to the
            ' caller as well. Index and Entry are copied as they are.
            If dest Is Nothing Then
                dest = New DataObjectV61.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo()
            End If
            With dest
                .Index = source.Index
                .Entry = source.Entry
                .ActiveDirectoryDomain = source.ActiveDirectoryDomain

            End With

            Return dest
        End Function
#End Region
#Region "認証サーバリスト"
        ''' <summary>
        ''' Builds the primary authentication-server entry from the server settings. It always uses
        ''' index "1" with the entry flag on, and takes the server name from the domain, tree or
        ''' NTLM domain that fits the type. An unrecognised ServerType returns a new object with
        ''' only constructor defaults.
        ''' </summary>
        Public Overloads Shared Function ConvertList(ByVal source As v3.DataObjectV30.Device.UserAuth.Parameter.CServerSetting _
                                                    ) As DataObjectV61.Device.UserAuth.Parameter.CAuthenticationServerInfo
            Dim dest As New DataObjectV61.Device.UserAuth.Parameter.CAuthenticationServerInfo()

            With dest
                Select Case source.ServerType
                    Case "ActiveDirectory"
                        .Index = "1"
                        .IsEntryInfo = True
                        .ServerName = source.ActiveDirectoryDomain
                        .ServerType = "ActiveDirectory"
                        .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
                        ' SetEditFlag changes a Modified flag on the new entry to Appended and
                        ' leaves any other value alone.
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
        ''' Converts one Active Directory domain entry into a server-list entry. Its Index is kept,
        ''' and its Entry string goes through ChengeBoolean, so an empty Entry gives False.
        ''' </summary>
        Public Overloads Shared Function ConvertList(ByVal source As v3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo _
                                                    ) As DataObjectV61.Device.UserAuth.Parameter.CAuthenticationServerInfo
            Dim dest As New DataObjectV61.Device.UserAuth.Parameter.CAuthenticationServerInfo()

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
        ''' The flag is ByRef, so the caller's EditFlag field is updated in place. Only Modified
        ''' changes, to Appended.
        ''' </summary>
        Private Shared Sub SetEditFlag(ByRef enmEditFlag As DataObjectV61.Device.Common.CEnumDefine.EEditFlag)
            '更新→追加
            Select Case enmEditFlag
                Case DataObjectV61.Device.Common.CEnumDefine.EEditFlag.Modified
                    enmEditFlag = DataObjectV61.Device.Common.CEnumDefine.EEditFlag.Appended
            End Select
        End Sub
#End Region

    End Class

End Namespace
