' Converts a V3.4 user authentication setting into the V5.3 form. ConvertItem walks the common
' mode, auth mode, server setting, track mode and public user sections in turn. It parses text
' flags through CCommon and derives the extra text fields All, BlackOnly or Off from the source's
' Boolean limits. It also builds a fixed twenty-slot authentication server list, using the
' ConvertList overloads for the first server and for each Active Directory domain. SetEditFlag
' marks converted entries that were flagged deleted as appended.
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common
Namespace V34toV53.UserAuth
    ''' <summary>
    ''' <c>AuthSetting</c>用共通クラス.
    ''' </summary>
    ''' <remarks>
    ''' </remarks>
    Public Class CAuthSetting
        ''' <summary>
        ''' Auth Settingのインスタンス作成処理
        ''' </summary>
        ''' <param name="source">変換元パラメータ</param>
        ''' <param name="dest">変換先パラメータ</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.CAuthSetting, _
                                           ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CAuthSetting) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CAuthSetting
            ' intIdx is reused by both server list loops below.
            Dim intIdx As Integer = 0
            ' dest is ByRef, so a destination created here is also visible to the caller. The
            ' nested sections such as CommonMode, AuthMode and PublicUserSetting are written into
            ' without being created, so the V5.3 object must already hold them.
            If (dest Is Nothing) Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CAuthSetting
            End If
            With dest
                .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
                'Common Modeの設定
                With .CommonMode
                    .LimitAction = source.CommonMode.LimitAction
                    ' Empty text flags become False through ChengeBoolean; text that is not a
                    ' Boolean throws and aborts the whole conversion.
                    .IsNoAuthPrintOn = Common.CCommon.ChengeBoolean(source.CommonMode.NoAuthPrintOn)
                    .IsNoAuthPullScanOn = Common.CCommon.ChengeBoolean(source.CommonMode.NoAuthPullScanOn)
                End With
                'Auth Modeの設定
                Dim authType As String
                With .AuthMode
                    ' The auth type is kept in a local so the server list step further down can
                    ' decide whether to build real server entries.
                    authType = source.AuthMode.AuthType
                    .AuthType = source.AuthMode.AuthType
                    .IsListOn = Common.CCommon.ChengeBoolean(source.AuthMode.ListOn)
                    .AssignedAuthUser = source.AuthMode.AssignedAuthUser
                    .IsPublicUser = Common.CCommon.ChengeBoolean(source.AuthMode.PublicUser)
                    .IsBoxAdmin = Common.CCommon.ChengeBoolean(source.AuthMode.BoxAdmin)
                    'Auth Mode Server Settingの設定
                    With .ServerSetting
                        'Auth Mode Function Limitの設定
                        With .FunctionLimit
                            ' These limits come from text fields, while the two that follow,
                            ' together with the V3.2 fields below, read Boolean properties on the
                            ' same source object.
                            .IsEnablePrint = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrint)
                            .IsEnableScan = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableScan)
                            .IsEnableFaxSend = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend)
                            .IsEnableCopy = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableCopy)
                            .IsEnablePrintSend = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend)
                            .IsEnableBox = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableBox)
                            .IsEnableAddressManualInput = source.AuthMode.ServerSetting.FunctionLimit.IsEnableAddressManualInput
                            .IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb

                            'V3.2用
                            If (source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy) Then
                                ' V3.2 text fields for the server mode allow only two states:
                                ' "All" when the function is enabled, otherwise "Off".
                                .EnableCopy2 = "All"
                            Else
                                .EnableCopy2 = "Off"
                            End If
                            If (source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan) Then
                                .EnableScan2 = "All"
                            Else
                                .EnableScan2 = "Off"
                            End If
                            If (source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend) Then
                                .EnablePrintSend2 = "All"
                            Else
                                .EnablePrintSend2 = "Off"
                            End If
                            If (source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend) Then
                                .EnableFaxSend2 = "All"
                            Else
                                .EnableFaxSend2 = "Off"
                            End If
                            If (source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint) Then
                                .EnablePrint2 = "All"
                            Else
                                .EnablePrint2 = "Off"
                            End If
                        End With
                        'Auth Mode Common Server Listの設定
                        .ServerType = source.AuthMode.ServerSetting.ServerType
                        .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
                        .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
                        .NdsTree = source.AuthMode.ServerSetting.NdsTree
                        .NdsContext = source.AuthMode.ServerSetting.NdsContext
                        .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword
                        .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
                        'Auth Mode Active Directory Server Listの設定
                        .ActiveDirectoryDomainInfoList = New CActiveDirectoryDomainInfoList
                        ' Copies every Active Directory domain unfiltered into the separate domain
                        ' list, through the overload that takes a destination. Passing Nothing as
                        ' that destination makes the overload create a new entry. This list has no
                        ' twenty-entry limit, unlike the server list below.
                        For intIdx = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                            .ActiveDirectoryDomainInfoList.Add( _
                                ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(intIdx), Nothing))
                        Next intIdx
                        '認証サーバリストの設定
                        Dim i As Integer = 1
                        ' i holds the next free slot number of the server list, which must always
                        ' end with twenty entries. It stays 1 when no real server is added, so all
                        ' twenty slots become blank.
                        .AuthenticationServerInfoList = New CAuthenticationServerInfoList

                        ' Real server entries are built only for the "Server" auth type. Any other
                        ' type yields twenty blank slots numbered 1 to 20.
                        If authType = "Server" Then
                            ' A server type other than these three adds nothing and leaves
                            ' DefaultServer unset, so the list is again twenty blanks.
                            Select Case source.AuthMode.ServerSetting.ServerType
                                Case "ActiveDirectory"
                                    ' For Active Directory the default server is the default
                                    ' domain name, while Nds and Ntlm use the slot number "1".
                                    .DefaultServer = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
                                    ' Slot 1 comes from the server setting itself; see the
                                    ' CServerSetting overload of ConvertList.
                                    .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                    i = 2
                                    For intIdx = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                                        ' Only the first 19 domains fit after slot 1. Example:
                                        ' with 3 domains, i goes from 2 to 5. With 25 domains, 19
                                        ' are added and i ends at 21. Each added domain keeps its
                                        ' own source Index rather than i.
                                        If intIdx < 19 Then
                                            .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(intIdx)))
                                            i = i + 1
                                        End If
                                    Next intIdx
                                Case "Nds"
                                    .DefaultServer = "1"
                                    .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                    i = 2
                                Case "Ntlm"
                                    .DefaultServer = "1"
                                    .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                    i = 2
                            End Select
                        End If

                        ' Pads the list up to slot 20. With 3 domains i is 5, so blanks 5 to 20
                        ' are added, giving 1+3+16 = 20 entries. For Nds or Ntlm, blanks 2 to 20
                        ' are added. When i is 21, nothing is added.
                        If i <= 20 Then
                            Dim entry As CAuthenticationServerInfo
                            For intIdx = i To 20
                                entry = New CAuthenticationServerInfo
                                ' Blank slots carry only their number as text; all other fields
                                ' keep the values set by the constructor.
                                entry.Index = intIdx.ToString
                                .AuthenticationServerInfoList.Add(entry)
                            Next
                        End If
                    End With
                End With
                'Track Modeの設定
                With .TrackMode
                    ' Track mode and the public user values up to the function limits are copied
                    ' unchanged.
                    .TrackType = source.TrackMode.TrackType
                End With
                'Public Userの設定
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
                    With .FunctionLimit
                        ' The public user limits are parsed from text the same way as the server
                        ' mode limits above.
                        .IsEnablePrint = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrint)
                        .IsEnableScan = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableScan)
                        .IsEnablePrintSend = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrintSend)
                        .IsEnableCopy = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableCopy)
                        .IsEnableFaxSend = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableFaxSend)
                        .IsEnableBox = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableBox)
                        .IsEnableAddressManualInput = source.PublicUserSetting.FunctionLimit.IsEnableAddressManualInput
                        .IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb

                        'V3.2用処理
                        If (source.PublicUserSetting.FunctionLimit.IsEnablePrint) Then
                            ' The print-type fields check colour before black-and-white. When
                            ' neither is set, the field is left as it was, not set to "Off". These
                            ' checks read the source Boolean properties, not the destination
                            ' values assigned further down.
                            If (source.PublicUserSetting.ColorPrint.IsPrint) Then
                                .EnablePrint2 = "All"
                            ElseIf (source.PublicUserSetting.BwPrint.IsPrint) Then
                                .EnablePrint2 = "BlackOnly"
                            End If
                        Else
                            .EnablePrint2 = "Off"
                        End If
                        If (source.PublicUserSetting.FunctionLimit.IsEnablePrintSend) Then
                            If (source.PublicUserSetting.ColorPrint.IsPrint) Then
                                .EnablePrintSend2 = "All"
                            ElseIf (source.PublicUserSetting.BwPrint.IsPrint) Then
                                .EnablePrintSend2 = "BlackOnly"
                            End If
                        Else
                            .EnablePrintSend2 = "Off"
                        End If
                        If (source.PublicUserSetting.FunctionLimit.IsEnableScan) Then
                            ' Scan and fax depend only on colour sending, so an enabled function
                            ' without colour sending always becomes "BlackOnly".
                            If (source.PublicUserSetting.ColorSend.IsSend) Then
                                .EnableScan2 = "All"
                            Else
                                .EnableScan2 = "BlackOnly"
                            End If
                        Else
                            .EnableScan2 = "Off"
                        End If
                        If (source.PublicUserSetting.FunctionLimit.IsEnableCopy) Then
                            If (source.PublicUserSetting.ColorPrint.IsPrint) Then
                                .EnableCopy2 = "All"
                            ElseIf (source.PublicUserSetting.BwPrint.IsPrint) Then
                                .EnableCopy2 = "BlackOnly"
                            End If
                        Else
                            .EnableCopy2 = "Off"
                        End If
                        If (source.PublicUserSetting.FunctionLimit.IsEnableFaxSend) Then
                            If (source.PublicUserSetting.ColorSend.IsSend) Then
                                .EnableFaxSend2 = "All"
                            Else
                                .EnableFaxSend2 = "BlackOnly"
                            End If
                        Else
                            .EnableFaxSend2 = "Off"
                        End If

                    End With

                    'Total Printの設定
                    With .TotalPrint
                        ' Page limits are copied as they stand; only the on and off switches go
                        ' through ChengeBoolean.
                        .Limit = source.PublicUserSetting.TotalPrint.Limit
                        .IsLimitOn = Common.CCommon.ChengeBoolean(source.PublicUserSetting.TotalPrint.LimitOn)
                    End With
                    'BwPrintの設定
                    With .BwPrint
                        .IsLimitOn = Common.CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.LimitOn)
                        .IsPrint = Common.CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.Print)
                        .Limit = source.PublicUserSetting.BwPrint.Limit
                    End With
                    'ColorPrintの設定
                    With .ColorPrint
                        .IsLimitOn = Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.LimitOn)
                        .IsPrint = Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.Print)
                        .Limit = source.PublicUserSetting.ColorPrint.Limit
                    End With
                    'Color Sendの設定
                    With .ColorSend
                        .IsSend = Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorSend.Send)
                    End With
                End With
            End With

            ' The same instance held by the ByRef dest is returned, so callers may use either.
            Return dest
        End Function

        ''12/05/29 ファイル保存対応追加 Sever Listのコンバート処理 START
        '1件ずつのコンバート処理
        Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, ByRef dest As CActiveDirectoryDomainInfo) As CActiveDirectoryDomainInfo
            ' Fills the given destination, or a new one when Nothing is passed, and copies Index,
            ' Entry and the domain text unchanged.
            If dest Is Nothing Then dest = New CActiveDirectoryDomainInfo
            With dest
                'Index
                .Index = source.Index
                'Entry
                .Entry = source.Entry
                'Active Directory Domain
                .ActiveDirectoryDomain = source.ActiveDirectoryDomain
            End With
            Return dest
        End Function

        '1件ずつのコンバート処理(Server)
        Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.Parameter.CServerSetting) As CAuthenticationServerInfo
            ' Builds slot 1 of the server list from the main server setting. A server type other
            ' than the three handled leaves a mostly default entry. The type-specific info objects
            ' must already exist on a new CAuthenticationServerInfo, since they are written
            ' without being created.
            Dim dest As New CAuthenticationServerInfo
            With dest
                ' Each case marks the entry as filled and sets the server name from the field that
                ' identifies that server type: the domain for ActiveDirectory and Ntlm, the tree
                ' for Nds.
                Select Case source.ServerType
                    Case "ActiveDirectory"
                        '1件目
                        .Index = "1"
                        .IsEntryInfo = True
                        .ServerName = source.ActiveDirectoryDomain
                        .ServerType = "ActiveDirectory"
                        .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
                        ' SetEditFlag acts on the flag left by the constructor, because this entry
                        ' is new.
                        SetEditFlag(.EditFlag)
                    Case "Nds"
                        '1件目
                        .Index = "1"
                        .IsEntryInfo = True
                        .ServerType = "Nds"
                        .ServerName = source.NdsTree
                        .NdsInfo.NdsTree = source.NdsTree
                        .NdsInfo.NdsContext = source.NdsContext
                        SetEditFlag(.EditFlag)
                    Case "Ntlm"
                        '1件目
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
        'ファイル保存対応追加 END

        '1件ずつのコンバート処理(Active Directory)
        Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As CAuthenticationServerInfo
            ' Converts one Active Directory domain into a server list entry that keeps the
            ' domain's own Index.
            Dim dest As New CAuthenticationServerInfo
            With dest
                .Index = source.Index
                ' An empty Entry text gives False, so such a domain is marked as unused.
                .IsEntryInfo = Common.CCommon.ChengeBoolean(source.Entry)
                .ServerType = "ActiveDirectory"
                .ServerName = source.ActiveDirectoryDomain
                .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
                SetEditFlag(.EditFlag)
            End With
            Return dest
        End Function

        'V5.3(V5.3以降)の編集フラグ設定を行います.(すべて編集扱いへ)
        Private Shared Sub SetEditFlag(ByRef enmEditFlag As DataObjectV53.Device.Common.CEnumDefine.EEditFlag)
            ' Rewrites only Deleted to Appended and leaves every other flag as it is. Passing a
            ' property ByRef works in VB through copy-in and copy-out, so the new value is written
            ' back to the entry's EditFlag.
            Select Case enmEditFlag
                '削除の時
                Case DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Deleted
                    enmEditFlag = DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Appended
            End Select
        End Sub

    End Class
End Namespace
