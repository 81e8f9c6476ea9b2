' Converts V30 user-authentication settings into the V62 model for the device data converter.
' ConvertItem walks the source section by section: common mode, device auth mode with its server
' settings, track mode and public user. Along the way it turns V30 string switches into Booleans
' through CCommon. It also derives the new V62 "2" function limits from the old flags and, for the
' public user, from the colour print, black-and-white print and colour-send permissions. The
' ConvertList overloads build the domain-list and server-list entries, and SetEditFlag rewrites a
' Modified flag on each new server entry to Registered. The authentication server list always ends
' with twenty entries.
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth.Parameter

''' <summary>
''' 認証設定情報データクラス
''' </summary>
Namespace V30toV62.UserAuth

Public Class CAuthSetting


#Disable Warning BC42105 ' 関数はすべてのコード パスで値を返すわけではありません。
#Disable Warning BC42105 ' 関数はすべてのコード パスで値を返すわけではありません。
#Disable Warning BC42105 ' 関数はすべてのコード パスで値を返すわけではありません。
    ''' <summary>
    ''' アイテム設定
    ''' </summary>
    ''' <param name="source">読込元</param>
    ''' <param name="dest">書込み先(空の場合新規作成）</param>
    ''' <param name="IsMonochrome">モノクロ機判定</param>
    ''' <remarks></remarks>
    Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CAuthSetting, _
                                       ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth.CAuthSetting, ByVal IsMonochrome As Boolean) As DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth.CAuthSetting
        ' dest is ByRef: when it is Nothing, a new V62 setting is created and handed back through
        ' both the parameter and the return value. The code writes into dest's nested objects
        ' (CommonMode, AuthMode, ServerSetting, FunctionLimit, TrackMode, PublicUserSetting and
        ' its children) without creating them, and it reads the matching source objects without
        ' null checks, so all of them must already exist.
        Dim iloop As Integer = 0    'ループ用
        Dim strAuthType As String  '認証区分
        ' lngStartIndex holds the next free server-list index; the padding loop numbers the blank
        ' entries from it so that the list ends at index 20.
        Dim lngStartIndex As Integer  '設定開始位置
        Dim auth As DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth.Parameter.CAuthenticationServerInfo

        If (dest Is Nothing) = True Then
            dest = New DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth.CAuthSetting
        End If
        With dest
            '更新区分
            .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)


            'カラー利用制限
            With .CommonMode
                ' LimitAction is copied as is, while the two no-auth switches are V30 strings
                ' converted to Booleans, with an empty string becoming False.
                .LimitAction = source.CommonMode.LimitAction
                .IsNoAuthPrintOn = Common.CCommon.ChengeBoolean(source.CommonMode.NoAuthPrintOn)
                .IsNoAuthPullScanOn = Common.CCommon.ChengeBoolean(source.CommonMode.NoAuthPullScanOn)
            End With


            '本体認証設定
            With .AuthMode
                ' The auth type is also kept in strAuthType, because the server list below gets
                ' real server entries only when it equals "Server".
                strAuthType = source.AuthMode.AuthType
                .AuthType = source.AuthMode.AuthType
                .IsListOn = Common.CCommon.ChengeBoolean(source.AuthMode.ListOn)
                .AssignedAuthUser = source.AuthMode.AssignedAuthUser
                .IsPublicUser = Common.CCommon.ChengeBoolean(source.AuthMode.PublicUser)
                .IsBoxAdmin = Common.CCommon.ChengeBoolean(source.AuthMode.BoxAdmin)

                'サーバー設定
                With .ServerSetting
                    With .FunctionLimit
                        ' The V30 string switches become V62 Booleans; EnableBox has no "2"
                        ' counterpart below.
                        .IsEnablePrint = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrint)
                        .IsEnableScan = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableScan)
                        .IsEnableFaxSend = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend)
                        .IsEnableCopy = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableCopy)
                        .IsEnablePrintSend = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend)
                        .IsEnableBox = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableBox)
                        'V62追加設定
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

                    End With
                    ' The server type and the domain, NDS and NTLM fields are copied unchanged;
                    ' the type string decides below which server entry is built.
                    .ServerType = source.AuthMode.ServerSetting.ServerType
                    .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
                    .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
                    .NdsTree = source.AuthMode.ServerSetting.NdsTree
                    .NdsContext = source.AuthMode.ServerSetting.NdsContext
                    .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword
                    .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain

                    ' A new list is created on every call, so any earlier contents of dest are
                    ' replaced rather than merged. The source's domain list must not be Nothing,
                    ' since its Count is read directly.
                    .ActiveDirectoryDomainInfoList = New DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList
                    ' V62ではActiveDirectoryDomainInfoListの内容はすべてコピーする
                    For iloop = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                        ' Every domain entry is copied with no cap, through the overload that
                        ' fills an ActiveDirectoryDomainInfo; passing Nothing as dest makes it
                        ' create a new entry each time.
                        .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(iloop), Nothing))
                    Next

                    'AuthenticationServerList作成
                    lngStartIndex = 1
                    ' The server list is rebuilt from scratch, and every path below leaves it with
                    ' exactly twenty entries.
                    .AuthenticationServerInfoList = New DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth.Parameter.CAuthenticationServerInfoList
                    ' Any other auth type, or a server type other than the three listed, adds no
                    ' real entry, leaves DefaultServer as it was and leaves lngStartIndex at 1, so
                    ' indices 1 to 20 are all blanks.
                    If strAuthType = "Server" Then
                        'サーバー認証の場合
                        Select Case source.AuthMode.ServerSetting.ServerType
                            ' For Active Directory, the default server is the default domain name,
                            ' entry 1 is built from the main domain, and up to 19 domain entries
                            ' follow.
                            Case "ActiveDirectory"
                                'ActiveDirectory
                                .DefaultServer = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
                                ' DefaultServerおよびindex1の生成
                                .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                ' lngStartIndex is the count of entries used so far plus one:
                                ' after entry 1 it is 2, and each added domain raises it by one.
                                lngStartIndex = 2

                                'ActiveDirectoryInfoListの設定
                                For iloop = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                                    ' Only the first 19 domains are added, so that together with
                                    ' entry 1 the list never exceeds 20. For example, 25 domains
                                    ' give entry 1 plus 19 domain entries and leave lngStartIndex
                                    ' at 21, so no blanks are added.
                                    If iloop < 19 Then
                                        .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(iloop)))
                                        lngStartIndex += 1
                                    End If
                                Next
                            ' NDS and NTLM have a single server: the default server is index "1"
                            ' and only entry 1 is built, leaving indices 2 to 20 for blanks.
                            Case "Nds"
                                .DefaultServer = "1"
                                ' DefaultServerおよびindex1の生成
                                .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                lngStartIndex = 2
                            Case "Ntlm"
                                .DefaultServer = "1"
                                ' DefaultServerおよびindex1の生成
                                .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                lngStartIndex = 2
                        End Select
                    End If

                    ' 空きserver設定
                    If lngStartIndex <= 20 Then
                        ' 空きレコード設定。target.Count = 20
                        For iloop = lngStartIndex To 20
                            ' Blank entries carry only their index as text. For Active Directory
                            ' with 3 domains, lngStartIndex is 5, so blanks "5" to "20" bring the
                            ' count to 1 + 3 + 16 = 20.
                            auth = New DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth.Parameter.CAuthenticationServerInfo
                            auth.Index = iloop.ToString
                            .AuthenticationServerInfoList.Add(auth)
                        Next
                    End If

                End With
            End With

            'トラック認証設定
            With .TrackMode
                .TrackType = source.TrackMode.TrackType
            End With

            '公開ユーザー設定
            With .PublicUserSetting
                ' The public user's identity, password and track fields are copied unchanged.
                .AuthNo = source.PublicUserSetting.AuthNo
                .UserType = source.PublicUserSetting.UserType
                .Address = source.PublicUserSetting.Address
                .UserName = source.PublicUserSetting.UserName
                .OverWritePassword = source.PublicUserSetting.OverWritePassword
                .Password = source.PublicUserSetting.Password
                .TargetTrackType = source.PublicUserSetting.TargetTrackType
                .TrackID = source.PublicUserSetting.TrackID
                .TrackName = source.PublicUserSetting.TrackName
                'ファンクション制限
                With .FunctionLimit
                    ' As with the server limits, the V30 string switches become Booleans and
                    ' EnableBox gets no "2" value.
                    .IsEnablePrint = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrint)
                    .IsEnableScan = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableScan)
                    .IsEnablePrintSend = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrintSend)
                    .IsEnableCopy = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableCopy)
                    .IsEnableFaxSend = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableFaxSend)
                    .IsEnableBox = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableBox)
                    ' V62追加設定
                    If source.PublicUserSetting.FunctionLimit.IsEnableFaxSend = True Then
                        If source.PublicUserSetting.ColorSend.IsSend = True Then
                            .EnableFaxSend2 = "All"
                        Else
                            .EnableFaxSend2 = "BlackOnly"
                        End If
                    Else
                        .EnableFaxSend2 = "Off"
                    End If

                    If source.PublicUserSetting.FunctionLimit.IsEnableScan = True Then
                        If source.PublicUserSetting.ColorSend.IsSend = True Then
                            .EnableScan2 = "All"
                        Else
                            .EnableScan2 = "BlackOnly"
                        End If
                    Else
                        .EnableScan2 = "Off"
                    End If

                    ' カラー機種
                    If IsMonochrome = False Then
                        If source.PublicUserSetting.FunctionLimit.IsEnablePrint = True Then
                            ' If the function is enabled but neither colour nor black-and-white
                            ' printing is allowed, EnablePrint2 is not assigned and keeps whatever
                            ' dest already held; the same applies to print-send and copy.
                            If source.PublicUserSetting.ColorPrint.IsPrint = True Then
                                .EnablePrint2 = "All"
                            ElseIf source.PublicUserSetting.BwPrint.IsPrint = True Then
                                .EnablePrint2 = "BlackOnly"
                            End If
                        Else
                            .EnablePrint2 = "Off"
                        End If

                        If source.PublicUserSetting.FunctionLimit.IsEnablePrintSend = True Then
                            If source.PublicUserSetting.ColorPrint.IsPrint = True Then
                                .EnablePrintSend2 = "All"
                            ElseIf source.PublicUserSetting.BwPrint.IsPrint = True Then
                                .EnablePrintSend2 = "BlackOnly"
                            End If
                        Else
                            .EnablePrintSend2 = "Off"
                        End If

                        ' For example, IsEnableCopy True, ColorPrint.IsPrint False and
                        ' BwPrint.IsPrint True give EnableCopy2 "BlackOnly".
                        If source.PublicUserSetting.FunctionLimit.IsEnableCopy = True Then
                            If source.PublicUserSetting.ColorPrint.IsPrint = True Then
                                .EnableCopy2 = "All"
                            ElseIf source.PublicUserSetting.BwPrint.IsPrint = True Then
                                .EnableCopy2 = "BlackOnly"
                            End If
                        Else
                            .EnableCopy2 = "Off"
                        End If

                        ' モノクロ機種の場合
                    Else
                        ' For a monochrome device, the print permissions are not consulted: copy,
                        ' print and print-send map to "All" or "Off" from the enabled flags alone.
                        If source.PublicUserSetting.FunctionLimit.IsEnableCopy = True Then
                            .EnableCopy2 = "All"
                        Else
                            .EnableCopy2 = "Off"
                        End If
                        If source.PublicUserSetting.FunctionLimit.IsEnablePrint = True Then
                            .EnablePrint2 = "All"
                        Else
                            .EnablePrint2 = "Off"
                        End If
                        If source.PublicUserSetting.FunctionLimit.IsEnablePrintSend = True Then
                            .EnablePrintSend2 = "All"
                        Else
                            .EnablePrintSend2 = "Off"
                        End If
                    End If

                End With
                ' The print counters copy the numeric limits unchanged and convert the on/off
                ' strings to Booleans. These dest values are written after the "2" limits, which
                ' read the source's own Boolean flags, so this order does not affect them.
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

        ' The same object is returned and, through ByRef, also left in the caller's dest variable.
        Return dest
    End Function
#Enable Warning BC42105 ' 関数はすべてのコード パスで値を返すわけではありません。
#Enable Warning BC42105 ' 関数はすべてのコード パスで値を返すわけではありません。
#Enable Warning BC42105 ' 関数はすべてのコード パスで値を返すわけではありません。

    ''' <summary>
    ''' リスト設定
    ''' </summary>
    ''' <param name="source">読込元</param>
    ''' <param name="dest">書込み先(空の場合新規作成）</param>
    ''' <remarks></remarks>
    Public Overloads Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, _
                               ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo _
                               ) As DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
        ' Copies index, entry and domain name unchanged into a domain-list entry, creating dest
        ' when it is Nothing; Entry keeps its string form here, unlike in the server-list
        ' overload, which turns it into a Boolean.
        If (dest Is Nothing) = True Then
            dest = New DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
        End If
        With dest
            .Index = source.Index
            .Entry = source.Entry
            .ActiveDirectoryDomain = source.ActiveDirectoryDomain
        End With
        Return dest
    End Function

    ' ''' <summary>
    ' ''' リスト設定　キャビ対応版
    ' ''' </summary>
    ' ''' <param name="source">読込元</param>
    ' ''' <returns>新規データ(DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth.Parameter.CAuthenticationServerInfo)</returns>
    ' ''' <remarks></remarks>
#Disable Warning BC42105 ' 関数はすべてのコード パスで値を返すわけではありません。
    ''' <summary>
    ''' Builds server-list entry 1 from the main server setting. The server name and the
    ''' type-specific info (domain, NDS tree and context, or NTLM domain) come from the field that
    ''' matches ServerType.
    ''' </summary>
    Public Overloads Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CServerSetting _
                               ) As DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth.Parameter.CAuthenticationServerInfo
#Enable Warning BC42105 ' 関数はすべてのコード パスで値を返すわけではありません。
        ConvertList = New DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth.Parameter.CAuthenticationServerInfo
        With ConvertList
            ' For a server type outside the three cases, the entry is still returned, but with
            ' none of its fields set.
            Select Case source.ServerType
                Case "ActiveDirectory"
                    .Index = "1"
                    .IsEntryInfo = True
                    .ServerName = source.ActiveDirectoryDomain
                    .ServerType = "ActiveDirectory"
                    ' The type-specific info objects are written into directly, so a new
                    ' CAuthenticationServerInfo must already hold them.
                    .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
                    ' SetEditFlag adjusts only the new entry's initial flag: Modified becomes
                    ' Registered, and anything else stays as it is.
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
    End Function

    ' ''' <summary>
    ' ''' リスト設定　キャビ対応版
    ' ''' </summary>
    ' ''' <param name="source">読込元</param>
    ' ''' <returns>新規データ</returns>
    ' ''' <remarks></remarks>
#Disable Warning BC42105 ' 関数はすべてのコード パスで値を返すわけではありません。
    ''' <summary>
    ''' Builds an Active Directory server entry from one domain-list item. Unlike entry 1, its index
    ''' comes from the source, and IsEntryInfo is taken from the source's Entry string, so an empty
    ''' Entry gives False.
    ''' </summary>
    Public Overloads Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo _
                               ) As DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth.Parameter.CAuthenticationServerInfo
#Enable Warning BC42105 ' 関数はすべてのコード パスで値を返すわけではありません。
        ConvertList = New DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth.Parameter.CAuthenticationServerInfo
        With ConvertList
            .Index = source.Index
            .IsEntryInfo = Common.CCommon.ChengeBoolean(source.Entry)
            .ServerType = "ActiveDirectory"
            .ServerName = source.ActiveDirectoryDomain
            .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
            SetEditFlag(.EditFlag)

        End With
    End Function

    ''' <summary>
    ''' 更新区分　編集中の場合は変更なしに変換
    ''' </summary>
    ''' <param name="enmEditFlag"></param>
    ''' <remarks></remarks>
    Private Shared Sub SetEditFlag(ByRef enmEditFlag As DRADEVIO.bt.psa.v4.DataObjectV62.Device.Common.CEnumDefine.EEditFlag)
        ' Only Modified is rewritten, to Registered; every other flag, including Appended and
        ' Deleted, passes through the ByRef parameter unchanged.
        Select Case enmEditFlag
            Case DRADEVIO.bt.psa.v4.DataObjectV62.Device.Common.CEnumDefine.EEditFlag.Modified
                enmEditFlag = DRADEVIO.bt.psa.v4.DataObjectV62.Device.Common.CEnumDefine.EEditFlag.Registered
        End Select
    End Sub
End Class

End Namespace
