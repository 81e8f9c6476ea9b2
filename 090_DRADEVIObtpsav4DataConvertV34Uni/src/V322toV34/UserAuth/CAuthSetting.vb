' Converts V322 user-authentication settings into their V34 form. ConvertItem walks the V322
' setting section by section, copying values and turning text flags into Booleans through
' CCommon.ChengeBoolean. It also builds two lists: a copy of the Active Directory domain list,
' made by the two-argument ConvertList, and an authentication server list that always ends with 20
' entries. That list holds the server from the V322 server setting first, then the domains, then
' blank slots. The one-argument ConvertList overloads build the server entries, and SetEditFlag
' turns an Appended flag on each of them into Modified.
Imports DRADEVIO.bt.psa.v4.DataObjectV34.Device.Common.CEnumDefine

Namespace V322toV34.UserAuth

    ''' <summary>
    ''' CAuthSetting
    ''' </summary>
    Public Class CAuthSetting

        ''' <summary>
        ''' ConvertItem
        ''' </summary>
        ''' <param name="source">元となるオブジェクトを格納しているプロパティ</param>
        ''' <param name="dest">コピー先オブジェクト</param>
        ''' <returns>コピー基オブジェクト</returns>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.CAuthSetting _
                                           , ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.CAuthSetting) _
                                           As DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.CAuthSetting
            ' intLoopCnt is reused by three loops: the domain copy, the domain-to-server loop and
            ' the padding loop.
            Dim intLoopCnt As Integer = 0
            ' intAdminCount holds the Index that the first padding slot will get; it starts at 1
            ' and moves past each server and domain entry added.
            Dim intAdminCount As Integer
            Dim tmpAuthServerInfo_v34 As DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.Parameter.CAuthenticationServerInfo
            Dim strAuthType As String
            Dim strServerType As String

            ' dest is ByRef, so when the caller passes Nothing the new object is also written back
            ' to the caller's variable; an existing object is filled in and returned.
            If dest Is Nothing Then dest = New DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.CAuthSetting

            ' The With blocks below write into dest's nested sections and their children without
            ' creating them, so those sections must already exist on dest; likewise every source
            ' section read here must be present.
            With dest
                '能力情報編集フラグ
                .EditFlag = DataConvertV34.UnityToUnity.V322toV34.Common.CCommon.GetEditFlag(source.EditFlag)

                '共通設定
                With .CommonMode
                    .LimitAction = source.CommonMode.LimitAction
                    .IsNoAuthPrintOn = DataConvertV34.UnityToUnity.V322toV34.Common.CCommon.ChengeBoolean(source.CommonMode.NoAuthPrintOn)
                    .IsNoAuthPullScanOn = DataConvertV34.UnityToUnity.V322toV34.Common.CCommon.ChengeBoolean(source.CommonMode.NoAuthPullScanOn)
                End With

                'ユーザー認証設定
                With .AuthMode
                    ' strAuthType keeps the raw AuthType text for the "Server" check below, which
                    ' decides whether any server entry is built.
                    strAuthType = source.AuthMode.AuthType
                    .AuthType = source.AuthMode.AuthType
                    .IsListOn = DataConvertV34.UnityToUnity.V322toV34.Common.CCommon.ChengeBoolean(source.AuthMode.ListOn)
                    .AssignedAuthUser = source.AuthMode.AssignedAuthUser
                    .IsPublicUser = DataConvertV34.UnityToUnity.V322toV34.Common.CCommon.ChengeBoolean(source.AuthMode.PublicUser)
                    .IsBoxAdmin = DataConvertV34.UnityToUnity.V322toV34.Common.CCommon.ChengeBoolean(source.AuthMode.BoxAdmin)

                    '利用可能機能
                    With .ServerSetting
                        With .FunctionLimit
                            .IsEnablePrint = DataConvertV34.UnityToUnity.V322toV34.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrint)
                            .IsEnableScan = DataConvertV34.UnityToUnity.V322toV34.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableScan)
                            .IsEnableFaxSend = DataConvertV34.UnityToUnity.V322toV34.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend)
                            .IsEnableCopy = DataConvertV34.UnityToUnity.V322toV34.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableCopy)
                            .IsEnablePrintSend = DataConvertV34.UnityToUnity.V322toV34.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend)
                            .IsEnableBox = DataConvertV34.UnityToUnity.V322toV34.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableBox)
                        End With

                        .ServerType = source.AuthMode.ServerSetting.ServerType
                        .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
                        .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
                        .NdsTree = source.AuthMode.ServerSetting.NdsTree
                        .NdsContext = source.AuthMode.ServerSetting.NdsContext
                        .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword
                        .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain

                        ' The domain list is replaced rather than appended to, so anything dest
                        ' held there is dropped; the source list must not be Nothing because its
                        ' Count is read directly, and an empty list leaves the new list empty.
                        .ActiveDirectoryDomainInfoList = New DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList
                        For intLoopCnt = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                            .ActiveDirectoryDomainInfoList.Add(CAuthSetting.ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Item(intLoopCnt), Nothing))
                        Next

                        ' A counter of 1 means no slot has taken an Index yet; every branch that
                        ' adds the server entry sets it to 2, because that entry always carries
                        ' Index "1".
                        intAdminCount = 1
                        .AuthenticationServerInfoList = New DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.Parameter.CAuthenticationServerInfoList
                        ' Only these string matches add a server entry; an AuthType other than
                        ' "Server", or a ServerType other than the three below, leaves the counter
                        ' at 1.
                        If strAuthType = "Server" Then
                            strServerType = source.AuthMode.ServerSetting.ServerType

                            If strServerType = "ActiveDirectory" Then
                                ' DefaultServer takes the V322 default domain text as it is,
                                ' whereas the Nds and Ntlm branches point it at "1", the Index of
                                ' their single server entry.
                                .DefaultServer = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
                                ' The first entry, with Index "1", describes the ServerSetting's
                                ' own Active Directory domain; the listed domains follow it.
                                .AuthenticationServerInfoList.Add(CAuthSetting.ConvertList(source.AuthMode.ServerSetting))
                                intAdminCount = 2

                                For intLoopCnt = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                                    '20個まで処理する
                                    If intLoopCnt < 19 Then
                                        ' Each domain entry keeps its own V322 Index text; the
                                        ' counter only counts entries and does not number them.
                                        .AuthenticationServerInfoList.Add(CAuthSetting.ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(intLoopCnt)))
                                        intAdminCount = intAdminCount + 1
                                    End If
                                Next intLoopCnt

                            ElseIf strServerType = "Nds" Then
                                ' Nds and Ntlm each contribute one entry with Index "1" and set
                                ' the counter to 2, so 19 blank slots, Index 2 to 20, follow.
                                .DefaultServer = "1"
                                .AuthenticationServerInfoList.Add(CAuthSetting.ConvertList(source.AuthMode.ServerSetting))
                                intAdminCount = 2

                            ElseIf strServerType = "Ntlm" Then
                                .DefaultServer = "1"
                                .AuthenticationServerInfoList.Add(CAuthSetting.ConvertList(source.AuthMode.ServerSetting))
                                intAdminCount = 2

                            End If
                        End If

                        '20件になるまで処理する
                        If intAdminCount <= 20 Then
                            ' Pads with blank entries whose Index runs from the counter through 20
                            ' inclusive. Example: Active Directory with 5 domains leaves the
                            ' counter at 7, so Index 7 to 20 is added, 14 entries, for 20 in all;
                            ' with no server entry, Index 1 to 20 is added. No padding is added
                            ' once the counter passes 20.
                            For intLoopCnt = intAdminCount To 20
                                tmpAuthServerInfo_v34 = New DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.Parameter.CAuthenticationServerInfo

                                ' Blank slots get only an Index string; their other fields keep
                                ' whatever a new CAuthenticationServerInfo holds.
                                tmpAuthServerInfo_v34.Index = intLoopCnt.ToString

                                .AuthenticationServerInfoList.Add(tmpAuthServerInfo_v34)
                            Next intLoopCnt
                        End If
                    End With
                End With

                '追跡モード設定
                With .TrackMode
                    .TrackType = source.TrackMode.TrackType
                End With

                'パブリック・ユーザーの利用可能機能
                With .PublicUserSetting
                    ' Public user fields, Password included, are assigned as stored in the V322
                    ' object; only the flag fields below go through ChengeBoolean.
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
                        .IsEnablePrint = DataConvertV34.UnityToUnity.V322toV34.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrint)
                        .IsEnableScan = DataConvertV34.UnityToUnity.V322toV34.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableScan)
                        .IsEnablePrintSend = DataConvertV34.UnityToUnity.V322toV34.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrintSend)
                        .IsEnableCopy = DataConvertV34.UnityToUnity.V322toV34.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableCopy)
                        .IsEnableFaxSend = DataConvertV34.UnityToUnity.V322toV34.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableFaxSend)
                        .IsEnableBox = DataConvertV34.UnityToUnity.V322toV34.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableBox)
                    End With

                    '総印刷（枚数合計）
                    With .TotalPrint
                        ' Limit values are copied as they are while each LimitOn text becomes a
                        ' Boolean, so a limit value is carried over even when its limit is
                        ' switched off.
                        .Limit = source.PublicUserSetting.TotalPrint.Limit
                        .IsLimitOn = DataConvertV34.UnityToUnity.V322toV34.Common.CCommon.ChengeBoolean(source.PublicUserSetting.TotalPrint.LimitOn)
                    End With

                    '白黒印刷
                    With .BwPrint
                        .IsLimitOn = DataConvertV34.UnityToUnity.V322toV34.Common.CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.LimitOn)
                        .IsPrint = DataConvertV34.UnityToUnity.V322toV34.Common.CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.Print)
                        .Limit = source.PublicUserSetting.BwPrint.Limit
                    End With

                    'カラー印刷
                    With .ColorPrint
                        .IsLimitOn = DataConvertV34.UnityToUnity.V322toV34.Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.LimitOn)
                        .IsPrint = DataConvertV34.UnityToUnity.V322toV34.Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.Print)
                        .Limit = source.PublicUserSetting.ColorPrint.Limit
                    End With

                    'カラー送信
                    With .ColorSend
                        .IsSend = DataConvertV34.UnityToUnity.V322toV34.Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorSend.Send)
                    End With

                End With
            End With

            ' Returns the same object the caller's dest variable now refers to.
            Return dest
        End Function

        ''' <summary>
        ''' ConvertList
        ''' </summary>
        ''' <param name="source">元となるオブジェクトを格納しているプロパティ</param>
        ''' <param name="dest">コピー先オブジェクト</param>
        ''' <returns>コピー基オブジェクト</returns>
        Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo _
                                           , ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) _
                                           As DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

            ' Same ByRef pattern as ConvertItem: a Nothing dest is replaced with a new domain
            ' entry, and the caller's variable receives it too.
            If dest Is Nothing Then dest = New DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

            With dest
                ' Index, Entry and domain are assigned directly, whereas the one-argument overload
                ' passes Entry through ChengeBoolean.
                .Index = source.Index
                .Entry = source.Entry
                .ActiveDirectoryDomain = source.ActiveDirectoryDomain

            End With

            Return dest
        End Function

        ''' <summary>
        ''' ConvertList
        ''' </summary>
        ''' <param name="source">元となるオブジェクトを格納しているプロパティ</param>
        ''' <returns>コピー基オブジェクト</returns>
        Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.Parameter.CServerSetting) _
                                           As DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.Parameter.CAuthenticationServerInfo
            Dim dest As New DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.Parameter.CAuthenticationServerInfo

            With dest
                ' Only the three server types set any values; any other ServerType returns an
                ' entry with none of these fields set and without a SetEditFlag call. In each case
                ' the entry gets Index "1" and IsEntryInfo True, making it the first slot in
                ' ConvertItem's server list.
                Select Case source.ServerType
                    Case "ActiveDirectory"
                        .Index = "1"                        'Index
                        .IsEntryInfo = True                 'Entry
                        .ServerName = source.ActiveDirectoryDomain           'ServerName
                        .ServerType = "ActiveDirectory"                  'ServerType
                        ' ActiveDirectoryInfo, NdsInfo and NtlmInfo are written to without being
                        ' created, so a new CAuthenticationServerInfo must already provide them.
                        .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain

                        ' EditFlag is passed ByRef so that SetEditFlag can change it; VB copies a
                        ' property argument back after the call, so this works whether EditFlag is
                        ' a field or a property.
                        SetEditFlag(.EditFlag)

                    Case "Nds"
                        .Index = "1"                        'Index
                        .IsEntryInfo = True                 'Entry
                        .ServerType = "Nds"                             'ServerType
                        ' For Nds the tree name doubles as the server name, while the context is
                        ' stored only in NdsInfo.
                        .ServerName = source.NdsTree                         'ServerName
                        .NdsInfo.NdsTree = source.NdsTree
                        .NdsInfo.NdsContext = source.NdsContext

                        SetEditFlag(.EditFlag)

                    Case "Ntlm"
                        .Index = "1"                        'Index
                        .IsEntryInfo = True                 'Entry
                        .ServerType = "Ntlm"                            'ServerType
                        .ServerName = source.NtlmDomain                      'ServerName
                        .NtlmInfo.NtlmDomain = source.NtlmDomain

                        SetEditFlag(.EditFlag)

                End Select
            End With

            Return dest
        End Function

        ''' <summary>
        ''' ConvertList
        ''' </summary>
        ''' <param name="source">元となるオブジェクトを格納しているプロパティ</param>
        ''' <returns>コピー基オブジェクト</returns>
        Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) _
                                           As DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.Parameter.CAuthenticationServerInfo
            Dim dest As New DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.Parameter.CAuthenticationServerInfo

            With dest
                .Index = source.Index                   'Index
                ' Entry is V322 text, so "" or Nothing gives False and text that CBool cannot read
                ' throws; Index is copied as is and need not match the entry's position in
                ' ConvertItem's list.
                .IsEntryInfo = DataConvertV34.UnityToUnity.V322toV34.Common.CCommon.ChengeBoolean(source.Entry)             'Entry
                .ServerType = "ActiveDirectory"                  'ServerType
                .ServerName = source.ActiveDirectoryDomain           'ServerName
                .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain

                SetEditFlag(.EditFlag)

            End With

            Return dest
        End Function


        ''' <summary>
        ''' Only Appended changes, becoming Modified; every other value is left as it was. The value
        ''' checked is the one the freshly built entry already holds, because each converter calls
        ''' this right after creating the entry.
        ''' </summary>
        Private Shared Sub SetEditFlag(ByRef enmEditFlag As DRADEVIO.bt.psa.v4.DataObjectV34.Device.Common.CEnumDefine.EEditFlag)
            Select Case enmEditFlag
                Case DRADEVIO.bt.psa.v4.DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Appended
                    enmEditFlag = DRADEVIO.bt.psa.v4.DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Modified
            End Select
        End Sub

    End Class
End Namespace
