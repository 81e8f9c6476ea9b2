' Converts the V322 user-authentication settings into the V53 model. ConvertItem walks the setting
' tree in one pass and turns V322 string flags into Booleans through CCommon.ChengeBoolean. It
' also derives the V53 "All", "BlackOnly" and "Off" function modes and rebuilds the server lists.
' The ConvertList overloads build the list entries: one copies an Active Directory domain entry,
' one turns the primary server setting into authentication-server entry 1, and one turns an extra
' domain into a later authentication-server entry.
Imports backupData = DRADEVIO.bt.psa.v4.BackupV322
Imports backupv4 = DRADEVIO.bt.psa.v4.BackupV53

Namespace V322toV53.UserAuth
    Public Class CAuthSetting

        ''' <summary>
        ''' CAuthSettingを変換する
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DataObjectV322.Device.UserAuth.CAuthSetting _
                                         , ByRef dest As DataObjectV53.Device.UserAuth.CAuthSetting _
                                         ) As DataObjectV53.Device.UserAuth.CAuthSetting

            ' index is reused by the domain copy loop, the domain-to-server loop and the padding
            ' loop; each For resets it, so no value carries from one loop to the next.
            Dim index As Integer = 0

            ' A caller may pass an existing object to fill; since dest is ByRef, a new object made
            ' here also replaces the caller's Nothing. Nested parts such as CommonMode, AuthMode,
            ' ServerSetting and PublicUserSetting are not created here, so they must already exist
            ' on dest. Every source part read below must be non-Nothing.
            If dest Is Nothing Then
                dest = New DataObjectV53.Device.UserAuth.CAuthSetting
            End If

            With dest

                ' Edit flags are mapped by name; a value GetEditFlag does not handle becomes the
                ' zero member of the V53 enum.
                .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

                'CAuthSetting.CommonMode
                With .CommonMode
                    .LimitAction = source.CommonMode.LimitAction
                    ' The V322 side stores these switches as strings, so an empty or Nothing value
                    ' becomes False.
                    .IsNoAuthPrintOn = Common.CCommon.ChengeBoolean(source.CommonMode.NoAuthPrintOn)
                    .IsNoAuthPullScanOn = Common.CCommon.ChengeBoolean(source.CommonMode.NoAuthPullScanOn)
                End With


                'CAuthSetting.AuthMode
                Dim strName As String
                With .AuthMode

                    ' The auth type is kept in strName so the server-list section, nested inside
                    ' later With blocks, can test whether server authentication is in use.
                    strName = source.AuthMode.AuthType
                    .AuthType = source.AuthMode.AuthType
                    .IsListOn = Common.CCommon.ChengeBoolean(source.AuthMode.ListOn)
                    .AssignedAuthUser = source.AuthMode.AssignedAuthUser
                    .IsPublicUser = Common.CCommon.ChengeBoolean(source.AuthMode.PublicUser)
                    .IsBoxAdmin = Common.CCommon.ChengeBoolean(source.AuthMode.BoxAdmin)

                    'CAuthSetting.AuthMode.ServerSetting
                    With .ServerSetting

                        'CAuthSetting.AuthMode.ServerSetting.FunctionLimit
                        With .FunctionLimit
                            ' These Is* flags come from the V322 string fields, while the *2 modes
                            ' below read the V322 Boolean IsEnable* properties, so both source
                            ' forms must be populated.
                            .IsEnablePrint = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrint)
                            .IsEnableScan = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableScan)
                            .IsEnableFaxSend = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend)
                            .IsEnableCopy = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableCopy)
                            .IsEnablePrintSend = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend)
                            .IsEnableBox = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableBox)
                            ' Scan-to-USB and manual address input are already Boolean in V322 and
                            ' are copied directly.
                            .IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb               '#0024967
                            .IsEnableAddressManualInput = source.AuthMode.ServerSetting.FunctionLimit.IsEnableAddressManualInput    '#0024967

                            'プリント/プレビュー/Web印刷、コピーとPCブログラムを連動するための追加処理 Start ---------->
                            If source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy Then
                                ' Server-mode function modes are only ever "All" or "Off"; colour
                                ' permissions are not consulted here, unlike the public-user modes
                                ' further down.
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
                            'プリント/プレビュー/Web印刷、コピーとPCブログラムを連動するための追加処理 End   <----------
                        End With   'CAuthSetting.AuthMode.ServerSetting.FunctionLimit

                        'CAuthSetting.AuthMode.ServerSetting
                        .ServerType = source.AuthMode.ServerSetting.ServerType
                        .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
                        .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
                        .NdsTree = source.AuthMode.ServerSetting.NdsTree
                        .NdsContext = source.AuthMode.ServerSetting.NdsContext
                        .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword
                        .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain

                        ' A new list always replaces any list on a reused dest, so entries never
                        ' pile up across calls. Every source domain entry is copied with no upper
                        ' limit, whereas the authentication-server list built next takes at most
                        ' 19 of them. The source list must not be Nothing.
                        .ActiveDirectoryDomainInfoList = New DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList

                        '0028379: TARGET: CA: 「Active Directoryドメイン」項目を5つ以上登録してDBへ書き込みを行うと、エラーが発生する 
                        'CAuthSetting.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList
                        For index = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                            .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(index), Nothing))
                        Next

                        '0026290: 認証情報保存: トラッキング情報のIDの先頭が"0"で無い場合、CAのDBにそのカウンタIDが存在していても存在していないと判断される[02-03-02][03-00-01]
                        'CAuthSetting.AuthMode.ServerSetting.AuthenticationServerInfoList
                        Dim num As Integer = 1

                        .AuthenticationServerInfoList = New DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfoList

                        ' Entry 1 and the extra entries are filled only for server authentication.
                        ' For any other AuthType, or a ServerType other than the three handled,
                        ' num stays 1, and the list ends with 20 empty placeholder entries indexed
                        ' "1" to "20".
                        If strName = "Server" Then
                            'CAuthSetting.AuthMode.ServerSetting.AuthenticationServerInfoList(1)
                            Dim serverType As String = source.AuthMode.ServerSetting.ServerType

                            If serverType = "ActiveDirectory" Then
                                ' For Active Directory the default server is the source's default
                                ' domain; for Nds and Ntlm it is fixed to "1", the index of the
                                ' primary entry.
                                .DefaultServer = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain

                                'CAuthSetting.AuthMode.ServerSetting.AuthenticationServerInfoList(1)
                                .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                ' num always holds the next free 1-based slot, so after the
                                ' primary entry it is 2.
                                num = 2

                                'CAuthSetting.AuthMode.ServerSetting.AuthenticationServerInfoList(2 - 20)
                                For index = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                                    ' Only the first 19 domains are added, which keeps the list at
                                    ' 20 entries or fewer. For example, 3 domains fill slots 2 to
                                    ' 4 and leave num at 5, while 25 domains add 19 and leave num
                                    ' at 21. These entries keep the source Index rather than the
                                    ' slot number.
                                    If index < 19 Then
                                        .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(index)))
                                        num += 1
                                    End If
                                Next
                            ElseIf serverType = "Nds" Then

                                'CAuthSetting.AuthMode.ServerSetting.AuthenticationServerInfoList(1)
                                .DefaultServer = "1"
                                .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                num = 2
                            ElseIf serverType = "Ntlm" Then
                                .DefaultServer = "1"

                                'CAuthSetting.AuthMode.ServerSetting.AuthenticationServerInfoList(1)

                                .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                num = 2
                            End If
                        End If

                        'CAuthSetting.AuthMode.ServerSetting.AuthenticationServerInfoList(x)
                        '残りを空情報で埋める
                        If num <= 20 Then
                            ' Padding runs from num to 20, and each placeholder gets its slot
                            ' number as Index, so the list always ends with exactly 20 entries.
                            ' With num at 5, slots 5 to 20 are added (16 placeholders); with num
                            ' at 21 the loop body never runs.
                            Dim autinfo As DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo
                            For index = num To 20
                                autinfo = New DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo
                                autinfo.Index = index.ToString
                                .AuthenticationServerInfoList.Add(autinfo)
                            Next
                        End If

                    End With   'CAuthSetting.AuthMode.ServerSetting

                End With

                'CAuthSetting.TrackMode
                With .TrackMode
                    .TrackType = source.TrackMode.TrackType
                End With

                'CAuthSetting.PublicUserSetting
                With .PublicUserSetting
                    ' Public-user fields, including the password, are copied as-is; only the
                    ' string flags below are converted.
                    .AuthNo = source.PublicUserSetting.AuthNo
                    .UserType = source.PublicUserSetting.UserType
                    .Address = source.PublicUserSetting.Address
                    .UserName = source.PublicUserSetting.UserName
                    .OverWritePassword = source.PublicUserSetting.OverWritePassword
                    .Password = source.PublicUserSetting.Password
                    .TargetTrackType = source.PublicUserSetting.TargetTrackType
                    .TrackID = source.PublicUserSetting.TrackID
                    .TrackName = source.PublicUserSetting.TrackName

                    'CAuthSetting.PublicUserSetting.TotalPrint
                    With .TotalPrint
                        .Limit = source.PublicUserSetting.TotalPrint.Limit
                        .IsLimitOn = Common.CCommon.ChengeBoolean(source.PublicUserSetting.TotalPrint.LimitOn)
                    End With

                    'CAuthSetting.PublicUserSetting.BWPrint
                    With .BwPrint
                        .IsLimitOn = Common.CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.LimitOn)
                        .IsPrint = Common.CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.Print)
                        .Limit = source.PublicUserSetting.BwPrint.Limit
                    End With

                    'CAuthSetting.PublicUserSetting.ColorPrint
                    With .ColorPrint
                        .IsLimitOn = Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.LimitOn)
                        .IsPrint = Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.Print)
                        .Limit = source.PublicUserSetting.ColorPrint.Limit
                    End With

                    'CAuthSetting.PublicUserSetting.ColorSend
                    With .ColorSend
                        .IsSend = Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorSend.Send)
                    End With

                    'CAuthSetting.PublicUserSetting.FunctionLimit
                    'プリント/プレビュー/Web印刷、コピーとPCブログラムを連動させるための追加 Start ------------------------------------------->
                    With .FunctionLimit
                        ' As in server mode, the Is* flags come from string fields, while the *2
                        ' modes below read the source's Boolean IsEnable*, IsPrint and IsSend
                        ' properties.
                        .IsEnablePrint = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrint)
                        .IsEnableScan = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableScan)
                        .IsEnablePrintSend = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrintSend)
                        .IsEnableCopy = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableCopy)
                        .IsEnableFaxSend = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableFaxSend)
                        .IsEnableBox = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableBox)
                        .IsEnableAddressManualInput = source.PublicUserSetting.FunctionLimit.IsEnableAddressManualInput

                        '0024986: TARGET: 認証管理: Public Userの「全てを使用可能」にした状態で起動する機能の設定が「全てのカラーモード」以外の場合「基本画面に戻る」と起動する機能が「全てのカラーモード」に変わる
                        .IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb

                        '#0021886:
                        If source.PublicUserSetting.FunctionLimit.IsEnablePrint Then
                            ' For print, print-send and copy, colour permission wins:
                            ' ColorPrint.IsPrint gives "All", otherwise BwPrint.IsPrint gives
                            ' "BlackOnly". If the function is enabled but neither is set, the mode
                            ' is not assigned and keeps whatever dest already held. For example,
                            ' enabled with colour False and black-and-white True gives
                            ' "BlackOnly".
                            If source.PublicUserSetting.ColorPrint.IsPrint Then
                                .EnablePrint2 = "All"
                            ElseIf source.PublicUserSetting.BwPrint.IsPrint Then
                                .EnablePrint2 = "BlackOnly"
                            End If
                        Else
                            .EnablePrint2 = "Off"
                        End If

                        If source.PublicUserSetting.FunctionLimit.IsEnablePrintSend Then
                            If source.PublicUserSetting.ColorPrint.IsPrint Then
                                .EnablePrintSend2 = "All"
                            ElseIf source.PublicUserSetting.BwPrint.IsPrint Then
                                .EnablePrintSend2 = "BlackOnly"
                            End If
                        Else
                            .EnablePrintSend2 = "Off"
                        End If

                        If source.PublicUserSetting.FunctionLimit.IsEnableScan Then
                            ' Scan and fax-send depend on ColorSend.IsSend instead and always get
                            ' a mode: enabled with colour send gives "All", enabled without it
                            ' gives "BlackOnly", and disabled gives "Off".
                            If source.PublicUserSetting.ColorSend.IsSend Then
                                .EnableScan2 = "All"
                            Else
                                .EnableScan2 = "BlackOnly"
                            End If
                        Else
                            .EnableScan2 = "Off"
                        End If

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
                        'プリント/プレビュー/Web印刷、コピーとPCブログラムを連動させるための追加 End --------------------------------------------->
                    End With
                End With

            End With

            Return dest

        End Function

        ''' <summary>
        ''' CActiveDirectoryDomainInfoを変換する
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertList(ByVal source As DataObjectV322.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo _
                                         , ByRef dest As DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo _
                                         ) As DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

            ' Fills the caller's object or a new one; called with Nothing, as ConvertItem does,
            ' each call yields a distinct object. Index, Entry and the domain are copied
            ' unchanged, and Entry stays a string.
            If dest Is Nothing Then
                dest = New DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            End If

            With dest
                .Index = source.Index
                .Entry = source.Entry
                .ActiveDirectoryDomain = source.ActiveDirectoryDomain
            End With

            Return dest

        End Function

        ''' <summary>
        ''' V322ServerSttingからV53AuthenticationServerInfoを作成する
        ''' </summary>
        ''' <param name="source"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertList(ByVal source As DataObjectV322.Device.UserAuth.Parameter.CServerSetting) As DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo
            Dim Listdata As New DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo

            With Listdata

                ' Builds authentication-server entry 1 from the single primary server fields. The
                ' server name is the domain for ActiveDirectory and Ntlm and the tree for Nds. For
                ' any other ServerType no case matches and an entry with none of these fields set
                ' is returned. The nested ActiveDirectoryInfo, NdsInfo and NtlmInfo objects must
                ' already exist on the new entry.
                Select Case source.ServerType
                    'V53のAuthenticationServerInfoListへ.
                    Case "ActiveDirectory"
                        .Index = "1"
                        .IsEntryInfo = True
                        .ServerName = source.ActiveDirectoryDomain
                        .ServerType = "ActiveDirectory"
                        .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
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

            Return Listdata

        End Function

        ''' <summary>
        ''' V322ActiveDirectoryDomainInfoからV53AuthenticationServerInfoを作成する
        ''' </summary>
        ''' <param name="source"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertList(ByVal source As DataObjectV322.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo
            Dim Listdata As New DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo

            With Listdata
                ' Unlike the primary entry, Index and IsEntryInfo come from the source domain
                ' entry, with the Entry string converted to Boolean; the server type is always
                ' ActiveDirectory.
                .Index = source.Index
                .IsEntryInfo = Common.CCommon.ChengeBoolean(source.Entry)
                .ServerType = "ActiveDirectory"
                .ServerName = source.ActiveDirectoryDomain
                .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
                SetEditFlag(.EditFlag)
            End With

            Return Listdata

        End Function

        Private Shared Sub SetEditFlag(ByRef enmEditFlag As DataObjectV53.Device.Common.CEnumDefine.EEditFlag)

            Select Case enmEditFlag
                Case DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Appended
                    enmEditFlag = DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Appended
            End Select

        End Sub

    End Class
End Namespace
