' Converts V3.22 user-authentication settings into their V5.5 form. ConvertItem copies common,
' authentication, track and public-user settings, and ChengeBoolean turns the string flags into
' Booleans. It also derives the newer "All", "BlackOnly" and "Off" function-limit values from the
' source's Boolean flags. It then builds the V5.5 authentication server list from the single
' server setting and any Active Directory domains, padding it to exactly 20 entries. The
' ConvertList overloads build each list entry, and SetEditFlag changes an Appended edit flag on
' those entries to Registered.
Imports DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV55.Device.UserAuth

Namespace V322toV55.UserAuth
    Public Class CAuthSetting

        ''' <summary>V3.22の認証設定データをV5.5にコンバート</summary>
        ''' <param name="source">V3.22の認証設定データ</param>
        ''' <param name="dest">コンバート後のV5.5の認証設定データ</param>
        ''' <returns>コンバート後のV5.5の認証設定データ</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DataObjectV322.Device.UserAuth.CAuthSetting, _
                                           ByRef dest As DataObjectV55.Device.UserAuth.CAuthSetting) As DataObjectV55.Device.UserAuth.CAuthSetting
            ' This is the index of the next server entry to add, counted from 1. It decides where
            ' the blank padding entries of the server list start.
            Dim iServerCount As Integer = 0
            ' When no destination is given, a new one is created. It is written back to the caller
            ' through the ByRef argument and also returned.
            If dest Is Nothing Then
                dest = New DataObjectV55.Device.UserAuth.CAuthSetting
            End If
            With dest
                .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

                With .CommonMode
                    .LimitAction = source.CommonMode.LimitAction
                    ' The V3.22 source keeps these flags as strings. ChengeBoolean maps an empty
                    ' string to False and converts any other string with CType.
                    .IsNoAuthPrintOn = Common.CCommon.ChengeBoolean(source.CommonMode.NoAuthPrintOn)
                    .IsNoAuthPullScanOn = Common.CCommon.ChengeBoolean(source.CommonMode.NoAuthPullScanOn)
                End With
                Dim BeforeAuthType As String

                With .AuthMode
                    ' The source AuthType is kept in a local variable so that the server-list
                    ' branch below can test it.
                    BeforeAuthType = source.AuthMode.AuthType
                    .AuthType = source.AuthMode.AuthType
                    .IsListOn = Common.CCommon.ChengeBoolean(source.AuthMode.ListOn)
                    .AssignedAuthUser = source.AuthMode.AssignedAuthUser
                    .IsPublicUser = Common.CCommon.ChengeBoolean(source.AuthMode.PublicUser)
                    .IsBoxAdmin = Common.CCommon.ChengeBoolean(source.AuthMode.BoxAdmin)
                    With .ServerSetting
                        With .FunctionLimit
                            ' These six function limits come from the string flags. The two USB
                            ' and manual-address flags below are already Booleans and are copied
                            ' directly.
                            .IsEnablePrint = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrint)
                            .IsEnableScan = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableScan)
                            .IsEnableFaxSend = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend)
                            .IsEnableCopy = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableCopy)
                            .IsEnablePrintSend = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend)
                            .IsEnableBox = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableBox)
                            .IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb
                            .IsEnableAddressManualInput = source.AuthMode.ServerSetting.FunctionLimit.IsEnableAddressManualInput
                            '*01
                            If source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = True Then
                                .EnableCopy2 = "All"
                            Else
                                .EnableCopy2 = "Off"
                            End If
                            '*01
                            If source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = True Then
                                .EnableScan2 = "All"
                            Else
                                .EnableScan2 = "Off"
                            End If
                            '*01
                            If source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = True Then
                                .EnablePrintSend2 = "All"
                            Else
                                .EnablePrintSend2 = "Off"
                            End If
                            '*01
                            If source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = True Then
                                .EnableFaxSend2 = "All"
                            Else
                                .EnableFaxSend2 = "Off"
                            End If
                            '*01
                            If source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = True Then
                                .EnablePrint2 = "All"
                            Else
                                .EnablePrint2 = "Off"
                            End If

                        End With

                        .ServerType = source.AuthMode.ServerSetting.ServerType
                        .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain '*01
                        .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
                        .NdsTree = source.AuthMode.ServerSetting.NdsTree
                        .NdsContext = source.AuthMode.ServerSetting.NdsContext
                        .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword
                        .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
                        ' A new list is always assigned, so any entries already in dest are
                        ' replaced. Each source domain is copied in order, and an empty source
                        ' list leaves this list empty.
                        .ActiveDirectoryDomainInfoList = New DataObjectV55.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList
                        For i As Integer = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                            ' インデックスが昇順であれば良い
                            .ActiveDirectoryDomainInfoList.Add( _
                            ConvertList( _
                            source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(i), _
                            Nothing))
                        Next

                        ' Starts at 1, so when no server branch adds anything, the padding loop
                        ' fills indices 1 through 20.
                        iServerCount = 1
                        ' The server list is also rebuilt from scratch on every call.
                        .AuthenticationServerInfoList = New DataObjectV55.Device.UserAuth.Parameter.CAuthenticationServerInfoList
                        ' アクティブディレクトリ
                        If BeforeAuthType = "Server" Then
                            Select Case source.AuthMode.ServerSetting.ServerType
                                Case "ActiveDirectory"
                                    ' Active Directory is the only branch that takes its default
                                    ' server from the source, here the default domain.
                                    .DefaultServer = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
                                    '1個目のサーバー
                                    .AuthenticationServerInfoList.Add( _
                                    ConvertList( _
                                    source.AuthMode.ServerSetting))
                                    ' The entry built from the server setting itself has index 1,
                                    ' so the next free index is 2.
                                    iServerCount = 2
                                    ' サーバーリスト
                                    For iLoop As Integer = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                                        ' This caps the domains at 19, so with the first server
                                        ' the list holds at most 20 entries. For example, with 25
                                        ' domains only the first 19 are added, iServerCount ends
                                        ' at 21 and no padding follows.
                                        If iLoop < 19 Then
                                            .AuthenticationServerInfoList.Add( _
                                            ConvertList( _
                                            source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(iLoop)))
                                            ' Each domain entry added moves the padding start one
                                            ' place. For example, with 3 domains iServerCount goes
                                            ' from 2 to 5.
                                            iServerCount = iServerCount + 1
                                        End If
                                    Next
                                    'NDS
                                Case "Nds"
                                    .DefaultServer = "1" 'パラメーターを持っていないため、固定値を設定
                                    '1個目のサーバー
                                    .AuthenticationServerInfoList.Add( _
                                    ConvertList( _
                                    source.AuthMode.ServerSetting))
                                    ' NDS and NTLM add only the single entry built from the server
                                    ' setting, so padding starts at index 2.
                                    iServerCount = 2
                                    'NTLM
                                Case "Ntlm"
                                    .DefaultServer = "1" 'パラメーターを持っていないため、固定値を設定
                                    '1個目のサーバー
                                    .AuthenticationServerInfoList.Add( _
                                    ConvertList( _
                                    source.AuthMode.ServerSetting))
                                    iServerCount = 2
                            End Select
                        End If

                        'Server情報のリストが20件未満の場合（ここで更に予備のエントリーをサーバー設定に追記）
                        If iServerCount <= 20 Then
                            For i As Integer = iServerCount To 20
                                .AuthenticationServerInfoList.Add( _
                                    New DataObjectV55.Device.UserAuth.Parameter.CAuthenticationServerInfo With {.Index = i.ToString})
                            Next
                        End If

                    End With
                End With
                ' Only the track type is carried over from the track mode.
                With .TrackMode
                    .TrackType = source.TrackMode.TrackType
                End With

                ' The public-user identity, password and track fields are copied as they are. The
                ' limit and permission flags below go through ChengeBoolean, because the source
                ' keeps them as strings.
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
                        .IsEnableAddressManualInput = source.PublicUserSetting.FunctionLimit.IsEnableAddressManualInput
                        .IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb

                        ' The public user's print level comes from the colour and black-and-white
                        ' print flags. For example, print enabled with colour print on gives
                        ' "All", colour off but black-and-white on gives "BlackOnly", and print
                        ' disabled gives "Off".
                        If source.PublicUserSetting.FunctionLimit.IsEnablePrint = True Then
                            If source.PublicUserSetting.ColorPrint.IsPrint = True Then
                                .EnablePrint2 = "All"
                            ElseIf source.PublicUserSetting.BwPrint.IsPrint = True Then
                                .EnablePrint2 = "BlackOnly"
                            End If
                        Else
                            .EnablePrint2 = "Off"
                        End If

                        ' Print-send follows the same rule as print, using the print colour flags.
                        If source.PublicUserSetting.FunctionLimit.IsEnablePrintSend = True Then
                            If source.PublicUserSetting.ColorPrint.IsPrint = True Then
                                .EnablePrintSend2 = "All"
                            ElseIf source.PublicUserSetting.BwPrint.IsPrint = True Then
                                .EnablePrintSend2 = "BlackOnly"
                            End If
                        Else
                            .EnablePrintSend2 = "Off"
                        End If

                        ' Scan uses the colour-send flag instead. When scan is enabled it is "All"
                        ' if colour sending is on, and "BlackOnly" otherwise.
                        If source.PublicUserSetting.FunctionLimit.IsEnableScan = True Then
                            If source.PublicUserSetting.ColorSend.IsSend = True Then
                                .EnableScan2 = "All"
                            Else
                                .EnableScan2 = "BlackOnly"
                            End If
                        Else
                            .EnableScan2 = "Off"
                        End If

                        ' Copy follows the print rule, using the colour and black-and-white print
                        ' flags.
                        If source.PublicUserSetting.FunctionLimit.IsEnableCopy = True Then
                            If source.PublicUserSetting.ColorPrint.IsPrint = True Then
                                .EnableCopy2 = "All"
                            ElseIf source.PublicUserSetting.BwPrint.IsPrint = True Then
                                .EnableCopy2 = "BlackOnly"
                            End If
                        Else
                            .EnableCopy2 = "Off"
                        End If

                        ' Fax send follows the scan rule, using the colour-send flag.
                        If source.PublicUserSetting.FunctionLimit.IsEnableFaxSend = True Then
                            If source.PublicUserSetting.ColorSend.IsSend = True Then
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
            ' Every part of dest is filled from source.
            Return dest
        End Function

        ''' <summary>アクティブディレクトリ情報をコピー</summary>
        ''' <param name="source">コンバート元</param>
        ''' <param name="dest">コンバート後</param>
        ''' <returns>コンバートしたデータ</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertList(ByVal source As v4.DataObjectV322.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, _
                                           ByRef dest As DataObjectV55.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo _
                                           ) As DataObjectV55.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            ' Callers in this class pass Nothing, so a new Active Directory domain entry is
            ' created each time. The ByRef argument also lets a caller receive it through its own
            ' variable.
            If dest Is Nothing Then
                dest = New DataObjectV55.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            End If
            With dest
                ' The index, entry flag and domain are copied as they are, so the V5.5 list keeps
                ' the source order and numbering.
                .Index = source.Index
                .Entry = source.Entry
                .ActiveDirectoryDomain = source.ActiveDirectoryDomain
            End With
            Return dest
        End Function

        ''' <summary>サーバ情報を認証情報リストにコピー</summary>
        ''' <param name="source">コンバート元</param>
        ''' <returns>コンバートしたデータ</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertList(ByVal source As v4.DataObjectV322.Device.UserAuth.Parameter.CServerSetting _
                                           ) As DataObjectV55.Device.UserAuth.Parameter.CAuthenticationServerInfo
            ' Builds the first server entry, index "1", from whichever server type the source
            ' names. For any other type the entry keeps its constructor defaults, and its edit
            ' flag is not touched.
            Dim dest As DataObjectV55.Device.UserAuth.Parameter.CAuthenticationServerInfo
            dest = New DataObjectV55.Device.UserAuth.Parameter.CAuthenticationServerInfo
            With dest
                Select Case source.ServerType
                    Case "ActiveDirectory"
                        ' The entry always gets index 1 and is marked as entered. The server name
                        ' is the Active Directory domain, which is also stored in the
                        ' type-specific info.
                        .Index = CStr(1)
                        .IsEntryInfo = True
                        .ServerName = source.ActiveDirectoryDomain
                        .ServerType = "ActiveDirectory"
                        .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
                        SetEditFlag(.EditFlag)
                    Case "Nds"
                        .Index = CStr(1)
                        .IsEntryInfo = True
                        .ServerType = "Nds"
                        ' For NDS the tree becomes the server name, and both the tree and the
                        ' context are kept in the NDS info.
                        .ServerName = source.NdsTree
                        .NdsInfo.NdsTree = source.NdsTree
                        .NdsInfo.NdsContext = source.NdsContext
                        SetEditFlag(.EditFlag)
                    Case "Ntlm"
                        .Index = CStr(1)
                        .IsEntryInfo = True
                        .ServerType = "Ntlm"
                        ' For NTLM the domain becomes the server name and is also kept in the NTLM
                        ' info.
                        .ServerName = source.NtlmDomain
                        .NtlmInfo.NtlmDomain = source.NtlmDomain
                        SetEditFlag(.EditFlag)
                End Select
            End With
            Return dest
        End Function

        ''' <summary>サーバ情報を認証情報リストにコピー</summary>
        ''' <param name="source">コンバート元</param>
        ''' <returns>コンバートしたデータ</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertList(ByVal source As v4.DataObjectV322.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo _
                                           ) As DataObjectV55.Device.UserAuth.Parameter.CAuthenticationServerInfo
            ' Builds one Active Directory entry of the server list from a domain entry, keeping
            ' its source index.
            Dim dest As DataObjectV55.Device.UserAuth.Parameter.CAuthenticationServerInfo
            dest = New DataObjectV55.Device.UserAuth.Parameter.CAuthenticationServerInfo
            With dest
                .Index = source.Index
                ' The string entry flag becomes a Boolean, and an empty value means the entry is
                ' not used.
                .IsEntryInfo = Common.CCommon.ChengeBoolean(source.Entry)
                .ServerType = "ActiveDirectory"
                .ServerName = source.ActiveDirectoryDomain
                .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
                ' This is applied to every server entry built from source data. Blank padding
                ' entries are not passed through it.
                SetEditFlag(.EditFlag)
            End With
            Return dest
        End Function

        '------------------------------------------------------------------------------------
        ' Summary:
        '     V5.0では編集フラグを変更できないため編集状態を確認する
        Private Shared Sub SetEditFlag(ByRef enmEditFlag As DRADEVIO.bt.psa.v4.DataObjectV55.Device.Common.CEnumDefine.EEditFlag)
            ' Only the Appended value changes. Every other edit flag is written back as it was.
            Select Case enmEditFlag
                Case DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Appended
                    enmEditFlag = DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Registered
                Case Else
                    '変更なし
            End Select
        End Sub

    End Class
End Namespace
