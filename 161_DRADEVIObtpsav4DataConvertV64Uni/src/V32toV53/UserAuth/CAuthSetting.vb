' Converts a V32 authentication setting into its V53 form. ConvertItem walks the edit flag, common
' mode, auth mode with its server settings, track mode and public-user settings in that order.
' String flags become Booleans through ChengeBoolean, and Boolean function limits become the
' strings "All", "BlackOnly" or "Off". The same pass builds the V53 authentication-server list:
' for auth type "Server" a default-server entry with index 1 comes first, then up to 19 Active
' Directory domains, then empty entries indexed up to 20. The ConvertList overloads convert single
' entries, and SetEditFlag changes Registered to Appended on each new server entry.
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine
Imports DRADEVIO.bt.psa.v3.DataObjectV32.Device.Common.CEnumDefine
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.UserAuthEnumDefine
Imports DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.UserAuthEnumDefine
Imports System.Linq

Namespace V32toV53.UserAuth

    ''' <summary>
    ''' 認証 AuthSettingの変換
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CAuthSetting

#Region "Public関数"
        ''' <summary>
        ''' 全てのシステムアプリケーションの変換
        ''' </summary>
        ''' <param name="source">元</param>
        ''' <param name="dest">先、未指定ならNothing</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As v3.DataObjectV32.Device.UserAuth.CAuthSetting, ByRef dest As v4.DataObjectV53.Device.UserAuth.CAuthSetting) As v4.DataObjectV53.Device.UserAuth.CAuthSetting

            ' dest is ByRef, so passing Nothing hands the new object back to the caller's variable
            ' as well. The nested members written below (CommonMode, AuthMode, ServerSetting,
            ' TrackMode, PublicUserSetting and their parts) are not created here, so they must
            ' already exist on dest. Every source part read below must also be non-Nothing.
            If dest Is Nothing Then
                dest = New v4.DataObjectV53.Device.UserAuth.CAuthSetting
            End If

            ' The edit flag goes through CCommon.GetEditFlag, so a value it does not list comes
            ' out as the V53 enum's zero value.
            With dest
                '設定状態フラグ
                .EditFlag = v4.DataConvertV64.UnityToUnity.V32toV53.Common.CCommon.GetEditFlag(source.EditFlag)

                ' LimitAction is copied as-is. The two NoAuth string flags become Booleans, with
                ' an empty string giving False.
                With .CommonMode
                    '制限ｱｸｼｮﾝ                    
                    .LimitAction = source.CommonMode.LimitAction

                    '非認証印刷
                    .IsNoAuthPrintOn = Common.CCommon.ChengeBoolean(source.CommonMode.NoAuthPrintOn)

                    'ScanToME為認証 
                    .IsNoAuthPullScanOn = Common.CCommon.ChengeBoolean(source.CommonMode.NoAuthPullScanOn)
                End With

                ' Holds the auth type so that, inside the nested ServerSetting block further down,
                ' the choice of whether to add a default server can test it against "Server".
                Dim _authType As String = ""
                With .AuthMode
                    '認証方式
                    _authType = source.AuthMode.AuthType
                    ' The auth type string is copied unchanged; only the local copy drives the
                    ' server-list logic.
                    .AuthType = source.AuthMode.AuthType

                    '認証ユーザー一覧
                    .IsListOn = Common.CCommon.ChengeBoolean(source.AuthMode.ListOn)

                    '認証ユーザー
                    .AssignedAuthUser = source.AuthMode.AssignedAuthUser

                    'パブリックユーザー
                    .IsPublicUser = Common.CCommon.ChengeBoolean(source.AuthMode.PublicUser)

                    '管理者認証設定
                    .IsBoxAdmin = Common.CCommon.ChengeBoolean(source.AuthMode.BoxAdmin)

                    'サーバー認証設定
                    With .ServerSetting
                        'サーバー認証機能制限
                        With .FunctionLimit
                            ' These Is* values come from the source's string fields through
                            ' ChengeBoolean. The "2" strings below instead read the source's
                            ' separate Boolean IsEnable* properties.
                            .IsEnablePrint = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrint)                      '印刷
                            .IsEnableScan = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableScan)                        'スキャン
                            .IsEnableFaxSend = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend)                  'ファクス送信
                            .IsEnableCopy = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableCopy)                        'コピー
                            .IsEnablePrintSend = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend)              '印刷（プリントSend利用）
                            .IsEnableBox = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableBox)                          '蓄積文書間操作
                            ' Scan-to-USB is already Boolean on the source, so it is copied
                            ' without conversion.
                            .IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb                                          'スキャンToUSBメモリ
                            ' Server-auth limits have only two levels: True gives "All" and False
                            ' gives "Off". There is no "BlackOnly" here, unlike the public-user
                            ' limits below.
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

                            ' The same rule applies to print-send, fax, and print: an enabled
                            ' source value gives "All" and a disabled one gives "Off".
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

                        ''サーバー種別
                        .ServerType = source.AuthMode.ServerSetting.ServerType

                        ''ActiveDirectoryドメイン
                        .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain

                        ''NTLMドメイン
                        .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain

                        ''NDSツリー
                        .NdsTree = source.AuthMode.ServerSetting.NdsTree

                        ''NDSコンテキスト
                        .NdsContext = source.AuthMode.ServerSetting.NdsContext

                        ''パスワードを使用して認証
                        .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword                      'パスワードを使用して認証

                        ''デフォルトのActiveDirectoryドメイン
                        .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain

                        'ActiveDirectoryドメインリスト(20件)
                        .ActiveDirectoryDomainInfoList = New v4.DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList

                        '503以前
                        For i As Integer = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                            ' Every source domain entry is copied into the V53 domain list with no
                            ' count limit. Nothing is passed as dest so each entry is a new
                            ' object. The source list must not be Nothing.
                            .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(i), Nothing))
                        Next

                        '認証サーバー情報リストの作成
                        Dim nCount As Integer = 1
                        '5.3で追加された項目
                        .AuthenticationServerInfoList = New v4.DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfoList
                        ' A default server is added only when the auth type is "Server" and the
                        ' server type is one of the three cases. Otherwise nCount stays 1 and the
                        ' list becomes 20 empty entries indexed "1" to "20".
                        If _authType = "Server" Then
                            Select Case source.AuthMode.ServerSetting.ServerType
                                Case "ActiveDirectory"
                                    ' For Active Directory, DefaultServer takes the default domain
                                    ' name, while Nds and Ntlm set it to "1". The default-server
                                    ' entry itself always has Index "1".
                                    .DefaultServer = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
                                    'デフォルトサーバー分追加
                                    .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                    ' nCount is the next index to pad from. The default server
                                    ' uses index 1, so padding starts at 2 unless domain entries
                                    ' follow.
                                    nCount = 2
                                    ' Only cnt 0 to 18 are added, so at most 19 domains join the
                                    ' one default server for a total of 20. With 5 domains, nCount
                                    ' ends at 7; with 25 domains it ends at 21. Domain entries
                                    ' keep the Index from their source rather than their position.
                                    For cnt As Integer = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                                        ''20件まで
                                        If cnt < 19 Then
                                            .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(cnt)))
                                            nCount = nCount + 1
                                        End If
                                    Next
                                ' Nds and Ntlm add only the default-server entry and no domain
                                ' entries, so padding then runs from 2 to 20.
                                Case "Nds"
                                    .DefaultServer = "1"
                                    'デフォルトサーバー分追加
                                    .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                    nCount = 2
                                Case "Ntlm"
                                    .DefaultServer = "1"
                                    'デフォルトサーバー分追加
                                    .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                    nCount = 2
                            End Select
                        End If

                        'デフォルトサーバー以外の空情報を追加する
                        If nCount <= 20 Then
                            ' Pads with empty entries from nCount to 20. With 5 domains nCount is
                            ' 7, so 14 blanks indexed "7" to "20" bring the list to 20 entries.
                            ' When nCount is 21 the outer test skips padding.
                            For cnt As Integer = nCount To 20
                                ' A fresh entry is made on each pass; only Index is set, as a
                                ' string, and every other field keeps the constructor's default.
                                Dim authSet As New v4.DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo
                                authSet.Index = cnt.ToString
                                .AuthenticationServerInfoList.Add(authSet)
                            Next
                        End If
                    End With
                End With

                'トラックモード
                With .TrackMode
                    ' The track type is copied unchanged.
                    .TrackType = source.TrackMode.TrackType
                End With

                '公開ユーザー
                With .PublicUserSetting
                    ' Public-user identity fields, including Password and the track fields, are
                    ' copied as-is with no conversion.
                    .AuthNo = source.PublicUserSetting.AuthNo
                    .UserType = source.PublicUserSetting.UserType
                    .Address = source.PublicUserSetting.Address
                    .UserName = source.PublicUserSetting.UserName
                    .OverWritePassword = source.PublicUserSetting.OverWritePassword
                    .Password = source.PublicUserSetting.Password
                    .TargetTrackType = source.PublicUserSetting.TargetTrackType
                    .TrackID = source.PublicUserSetting.TrackID
                    .TrackName = source.PublicUserSetting.TrackName
                    '機能制限
                    With .FunctionLimit
                        ' These flags come from the source's string fields. The "2" levels below
                        ' read the source's Boolean IsEnable* and IsPrint/IsSend properties
                        ' instead.
                        .IsEnablePrint = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrint)                               '印刷
                        .IsEnableScan = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableScan)                                 'スキャン
                        .IsEnablePrintSend = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrintSend)                       '印刷（プリントSend利用）
                        .IsEnableCopy = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableCopy)                                 'コピー
                        .IsEnableFaxSend = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableFaxSend)                           'ファクス送信
                        .IsEnableBox = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableBox)                                   '蓄積文書間操作
                        .IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb                                                   'スキャンToUSBメモリ 
                        ' Print level: disabled gives "Off"; enabled with color printing gives
                        ' "All"; enabled with only black-and-white printing gives "BlackOnly".
                        ' When enabled with neither, EnablePrint2 is not assigned and keeps its
                        ' prior value on dest.
                        If source.PublicUserSetting.FunctionLimit.IsEnablePrint Then
                            If source.PublicUserSetting.ColorPrint.IsPrint Then
                                .EnablePrint2 = "All"
                            ElseIf source.PublicUserSetting.BwPrint.IsPrint Then
                                .EnablePrint2 = "BlackOnly"
                            End If
                        Else
                            .EnablePrint2 = "Off"
                        End If
                        ' Print-send uses the same color and black-and-white test as print,
                        ' including leaving the value unchanged when neither is on.
                        If source.PublicUserSetting.FunctionLimit.IsEnablePrintSend Then
                            If source.PublicUserSetting.ColorPrint.IsPrint Then
                                .EnablePrintSend2 = "All"
                            ElseIf source.PublicUserSetting.BwPrint.IsPrint Then
                                .EnablePrintSend2 = "BlackOnly"
                            End If
                        Else
                            .EnablePrintSend2 = "Off"
                        End If
                        'カラースキャン
                        If source.PublicUserSetting.FunctionLimit.IsEnableScan Then
                            ' Scan looks only at color send, so when enabled it is always "All" or
                            ' "BlackOnly" and never left unassigned.
                            If source.PublicUserSetting.ColorSend.IsSend Then
                                .EnableScan2 = "All"
                            Else
                                .EnableScan2 = "BlackOnly"
                            End If
                        Else
                            .EnableScan2 = "Off"
                        End If
                        ' Copy follows the print rules, based on the color and black-and-white
                        ' print settings rather than on a copy-specific field.
                        If source.PublicUserSetting.FunctionLimit.IsEnableCopy Then
                            If source.PublicUserSetting.ColorPrint.IsPrint Then
                                .EnableCopy2 = "All"
                            ElseIf source.PublicUserSetting.BwPrint.IsPrint Then
                                .EnableCopy2 = "BlackOnly"
                            End If
                        Else
                            .EnableCopy2 = "Off"
                        End If
                        'カラースキャン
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

                    ' The limit value is copied as-is, and only the on/off flag is parsed from its
                    ' string.
                    With .TotalPrint
                        'トータルプリント
                        .Limit = source.PublicUserSetting.TotalPrint.Limit                                                                              '上限設定
                        .IsLimitOn = Common.CCommon.ChengeBoolean(source.PublicUserSetting.TotalPrint.LimitOn)                                          '上限設定ON/OFF
                    End With

                    With .BwPrint
                        'モノクロプリント
                        .IsLimitOn = Common.CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.LimitOn)                                             '上限設定ON/OFF
                        ' Here the source's string Print field is parsed, while the function-limit
                        ' levels above read the source's Boolean IsPrint.
                        .IsPrint = Common.CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.Print)                                                 '印刷するか否か
                        .Limit = source.PublicUserSetting.BwPrint.Limit                                                                                 '上限設定
                    End With

                    With .ColorPrint
                        'カラープリント
                        .IsLimitOn = Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.LimitOn)                                          '上限設定ON/OFF
                        .IsPrint = Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.Print)                                              '印刷するか否か
                        .Limit = source.PublicUserSetting.ColorPrint.Limit                                                                              '上限設定
                    End With

                    ' The color-send flag is parsed from the source's string Send field, in the
                    ' same way as the print flags.
                    With .ColorSend
                        'カラースキャン
                        .IsSend = Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorSend.Send)
                    End With
                End With
            End With

            ' Returns the same object as dest, which the caller's variable also holds.
            Return dest

        End Function

        ''' <summary>
        ''' Copies Index, Entry and domain into a V53 domain-list entry, keeping Entry in its source
        ''' form. dest is ByRef and is created when Nothing.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As v3.DataObjectV32.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, ByRef dest As v4.DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As v4.DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            If dest Is Nothing Then
                dest = New v4.DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            End If
            With dest
                .Index = source.Index
                .Entry = source.Entry
                .ActiveDirectoryDomain = source.ActiveDirectoryDomain
            End With
            Return dest
        End Function

        ''' <summary>
        ''' Builds the default-server entry from the server settings, always with Index "1" and
        ''' IsEntryInfo True. For any other server type it returns a new, unfilled entry. The
        ''' type-specific info objects are written without being created, so the new entry must
        ''' already provide them.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As v3.DataObjectV32.Device.UserAuth.Parameter.CServerSetting) As v4.DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo

            Dim result As New v4.DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo
            With result
                Select Case source.ServerType
                    Case "ActiveDirectory"
                        .Index = "1"
                        .IsEntryInfo = True
                        .ServerName = source.ActiveDirectoryDomain
                        .ServerType = "ActiveDirectory"
                        .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain                                                           'ActiveDirectoryドメイン
                        ' Passes the new entry's edit flag through SetEditFlag, so Registered
                        ' becomes Appended and any other value stays as it is.
                        SetEditFlag(.EditFlag)
                    Case "Nds"
                        .Index = "1"
                        .IsEntryInfo = True
                        .ServerType = "Nds"
                        .ServerName = source.NdsTree
                        .NdsInfo.NdsTree = source.NdsTree                                                                                                   'NDSツリー
                        .NdsInfo.NdsContext = source.NdsContext                                                                                             'NDSコンテキスト
                        SetEditFlag(.EditFlag)
                    Case "Ntlm"
                        .Index = "1"
                        .IsEntryInfo = True
                        .ServerType = "Ntlm"
                        .ServerName = source.NtlmDomain
                        .NtlmInfo.NtlmDomain = source.NtlmDomain                                                                                            'NTLMドメイン
                        SetEditFlag(.EditFlag)
                End Select
            End With

            Return result
        End Function

        ''' <summary>
        ''' Turns one domain entry into a server entry and keeps its Index. Entry goes through
        ''' ChengeBoolean, so an empty Entry gives False.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As v3.DataObjectV32.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As v4.DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo

            Dim result As New v4.DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo
            With result
                ' Index comes from the source entry, so list order and Index can differ when
                ' source indices are not consecutive from 2.
                .Index = source.Index
                .IsEntryInfo = Common.CCommon.ChengeBoolean(source.Entry)
                .ServerType = "ActiveDirectory"
                .ServerName = source.ActiveDirectoryDomain
                .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain                                                           'ActiveDirectoryドメイン
                SetEditFlag(.EditFlag)
            End With

            Return result
        End Function

        ''' <summary>
        ''' Only Registered is changed, to Appended; every other value is left alone. When a
        ''' property is passed ByRef, VB copies the value in and writes the result back to that
        ''' property.
        ''' </summary>
        Private Shared Sub SetEditFlag(ByRef enmEditFlag As DataObjectV53.Device.Common.CEnumDefine.EEditFlag)

            Select Case enmEditFlag
                Case DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Registered
                    enmEditFlag = DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Appended
            End Select
        End Sub
#End Region

    End Class
 
End Namespace
