' Converts v3 user authentication settings into the v4 model. ConvertItem walks the source section
' by section (common mode, auth mode with its server settings, track mode, public user) and writes
' into dest. It uses CCommon.GetEditFlag for the edit flag and CCommon.ChengeBoolean for the
' string flags. In server authentication it also builds the authentication server list through the
' ConvertList overloads. That list always ends at 20 rows: a first row from the server setting,
' then Active Directory domain rows, then placeholder rows. SetEditFlag turns Registered into
' Appended on each server-list row built from source data.
Option Strict On
Option Explicit On
Option Infer Off

Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine


Namespace V32toV53.UserAuth
    ''' <summary>
    ''' The class holds only shared functions and no instance state, so separate conversion calls
    ''' share nothing.
    ''' </summary>
    Public Class CAuthSetting


        ''' <summary>
        ''' source and all its nested sections must be non-Nothing, because they are read without
        ''' checks. The nested sections of dest (CommonMode, AuthMode, ServerSetting, FunctionLimit,
        ''' PublicUserSetting and so on) are used through With without being created here, so dest
        ''' must already provide them.
        ''' </summary>
        Public Shared Function ConvertItem(
                                            ByVal source As v3.DataObjectV32.Device.UserAuth.CAuthSetting,
                                            ByRef dest As v4.DataObjectV53.Device.UserAuth.CAuthSetting) _
                                             As v4.DataObjectV53.Device.UserAuth.CAuthSetting

            If dest Is Nothing Then
                ' Because dest is ByRef, the instance created here also replaces the caller's
                ' Nothing, and the same object is returned at the end.
                dest = New v4.DataObjectV53.Device.UserAuth.CAuthSetting

            End If


            'ユーザー認証　> 認証設定
            With dest

                ' 編集フラグ
                .EditFlag = v4.DataConvertV67.UnityToUnity.V32toV53.Common.CCommon.GetEditFlag(source.EditFlag)


                ' [cmAuthSettingCommon]
                With .CommonMode
                    ' [LimitAction]項目
                    .LimitAction = source.CommonMode.LimitAction

                    ' [NoAuthPrintOn]項目
                    .IsNoAuthPrintOn = v4.DataConvertV67.UnityToUnity.V32toV53.Common.CCommon.ChengeBoolean(source.CommonMode.NoAuthPrintOn)
                    ' [NoAuthPullScanOn]項目
                    .IsNoAuthPullScanOn = v4.DataConvertV67.UnityToUnity.V32toV53.Common.CCommon.ChengeBoolean(source.CommonMode.NoAuthPullScanOn)

                End With

                ' [cmAuthSettingMode]
                With .AuthMode

                    ' [AuthType]項目

                    Dim authtype As String = source.AuthMode.AuthType
                    ' The AuthType text is also kept in authtype for the server-list decision
                    ' further down, which acts only on the exact value "Server".
                    .AuthType = source.AuthMode.AuthType

                    ' [ListOn]項目
                    .IsListOn = v4.DataConvertV67.UnityToUnity.V32toV53.Common.CCommon.ChengeBoolean(source.AuthMode.ListOn)
                    ' [AssignedAuthUser]項目
                    .AssignedAuthUser = source.AuthMode.AssignedAuthUser
                    ' [PublicUser]項目
                    .IsPublicUser = v4.DataConvertV67.UnityToUnity.V32toV53.Common.CCommon.ChengeBoolean(source.AuthMode.PublicUser)
                    ' [BoxAdmin]項目
                    .IsBoxAdmin = v4.DataConvertV67.UnityToUnity.V32toV53.Common.CCommon.ChengeBoolean(source.AuthMode.BoxAdmin)

                    ' [cmServerSetting]
                    With .ServerSetting

                        ' [cmFunctionLimitAuthSetting]
                        With .FunctionLimit
                            ' [EnablePrint]項目
                            .IsEnablePrint = v4.DataConvertV67.UnityToUnity.V32toV53.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrint)
                            ' [EnableScan]項目
                            .IsEnableScan = v4.DataConvertV67.UnityToUnity.V32toV53.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableScan)
                            ' [EnableFaxSend]項目
                            .IsEnableFaxSend = v4.DataConvertV67.UnityToUnity.V32toV53.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend)
                            ' [EnableCopy]項目
                            .IsEnableCopy = v4.DataConvertV67.UnityToUnity.V32toV53.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableCopy)
                            ' [EnablePrintSend]項目
                            .IsEnablePrintSend = v4.DataConvertV67.UnityToUnity.V32toV53.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend)
                            ' [EnableBox]項目
                            .IsEnableBox = v4.DataConvertV67.UnityToUnity.V32toV53.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableBox)

                            ' [EnableScanToUSB]項目（Unityでは未使用のため仮実装）
                            .IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb

                            '必須項目の設定
                            If source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy Then
                                ' The server-side values ending in 2 come from the source's
                                ' Boolean IsEnable properties, not from the strings converted just
                                ' above. They only ever take "All" or "Off"; for example,
                                ' IsEnableCopy True gives EnableCopy2 = "All".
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

                        ' [ServerType]項目
                        .ServerType = source.AuthMode.ServerSetting.ServerType


                        ' [ActiveDirectoryDomain]項目
                        .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain


                        '変換漏れ    ("NtlmDomain")
                        .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
                        '変換漏れ    ("NdsTree")
                        .NdsTree = source.AuthMode.ServerSetting.NdsTree
                        '変換漏れ    ("NdsContext")
                        .NdsContext = source.AuthMode.ServerSetting.NdsContext

                        '変換漏れ    ("AuthenticationWithPassword")
                        .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword
                        '変換漏れ    ("DefaultActiveDirectoryDomain")
                        .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain

                        ' [ActiveDirectoryDomainInfoList]項目
                        ' 初期化　
                        .ActiveDirectoryDomainInfoList = New v4.DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList
                        ' Every source domain entry is copied into a freshly created list, with no
                        ' limit of 20; passing Nothing makes the ConvertList overload create each
                        ' item.
                        For i As Integer = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                            .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(i), Nothing))
                        Next

                        'ローカル、Active Directory、NDS、NTLM の１行目を格納
                        Dim GetIndex As Integer = 1
                        ' GetIndex is the next Index still to be filled with a placeholder. It
                        ' stays 1 when no server row is added, so the list then holds only
                        ' placeholders "1" to "20". The list is recreated on each call, so rows
                        ' never accumulate across calls.
                        .AuthenticationServerInfoList = New v4.DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfoList
                        ' Server rows are built only for AuthType "Server"; any other type, or a
                        ' ServerType not listed below, falls through to placeholders only.
                        If authtype = "Server" Then
                            Dim strserType As String = source.AuthMode.ServerSetting.ServerType
                            Select Case strserType
                                Case "ActiveDirectory"
                                    ' For Active Directory the default server is the default
                                    ' domain text itself, while Nds and Ntlm use the row index
                                    ' "1".
                                    .DefaultServer = (source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain)
                                    ' The first row, with Index "1", comes from the server
                                    ' setting; domain rows follow from position 2.
                                    .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                    GetIndex = 2
                                    ' At most 19 domain entries are added (iAddCount 0 to 18), so
                                    ' together with row 1 the list never passes 20 rows; further
                                    ' entries are skipped, although the loop still runs over them.
                                    ' With 5 domains GetIndex ends at 7. With 25 domains it ends
                                    ' at 21, so no placeholders are added. Domain rows keep the
                                    ' Index stored in the source entry, not GetIndex.
                                    For iAddCount As Integer = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                                        'V4仕様なので、20件まで
                                        If iAddCount < 19 Then
                                            .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(iAddCount)))
                                            'カウンタ
                                            GetIndex = GetIndex + 1
                                        End If
                                    Next
                                Case "Nds"
                                    ' Nds and Ntlm add only the single server-setting row, so
                                    ' placeholders start at index 2.
                                    .DefaultServer = "1"
                                    .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                    GetIndex = 2
                                Case "Ntlm"
                                    .DefaultServer = "1"
                                    .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                    GetIndex = 2
                            End Select
                        End If
                        '残りの行を追加
                        If GetIndex <= 20 Then
                            ' Placeholders fill from GetIndex to 20, so every branch ends with
                            ' exactly 20 rows: Nds or Ntlm give 1 + 19, and Active Directory with
                            ' 5 domains gives 1 + 5 + 14. Each placeholder carries only its Index
                            ' as text, for example "7".
                            For iCount As Integer = GetIndex To 20
                                ' V3.2 → V4 変換済
                                Dim CServerInfo As New v4.DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo
                                CServerInfo.Index = iCount.ToString
                                .AuthenticationServerInfoList.Add(CServerInfo)
                            Next
                        End If

                    End With

                End With
                ' Only TrackType is carried over from the track mode section.
                With .TrackMode
                    ' [TrackType]項目
                    .TrackType = source.TrackMode.TrackType
                End With

                '変換漏れ    ("PublicUserSetting")
                With .PublicUserSetting
                    ' [AuthNo]項目
                    .AuthNo = source.PublicUserSetting.AuthNo
                    ' [UserType]項目
                    .UserType = source.PublicUserSetting.UserType
                    ' [Address]項目
                    .Address = source.PublicUserSetting.Address
                    ' [UserName]項目
                    .UserName = source.PublicUserSetting.UserName
                    ' [OverWritePassword]項目
                    .OverWritePassword = source.PublicUserSetting.OverWritePassword
                    ' [Password]項目
                    .Password = source.PublicUserSetting.Password
                    ' [TargetTrackType]項目
                    .TargetTrackType = source.PublicUserSetting.TargetTrackType
                    ' [TrackID]項目
                    .TrackID = source.PublicUserSetting.TrackID
                    ' [TrackName]項目
                    .TrackName = source.PublicUserSetting.TrackName

                    ' [cmFunctionLimitAuthSetting]
                    With .FunctionLimit
                        ' [EnablePrint]項目
                        .IsEnablePrint = v4.DataConvertV67.UnityToUnity.V32toV53.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrint)
                        ' [EnableScan]項目
                        .IsEnableScan = v4.DataConvertV67.UnityToUnity.V32toV53.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableScan)
                        ' [EnablePrintSend]項目
                        .IsEnablePrintSend = v4.DataConvertV67.UnityToUnity.V32toV53.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrintSend)
                        ' [EnableCopy]項目
                        .IsEnableCopy = v4.DataConvertV67.UnityToUnity.V32toV53.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableCopy)
                        ' [EnableFaxSend]項目
                        .IsEnableFaxSend = v4.DataConvertV67.UnityToUnity.V32toV53.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableFaxSend)
                        ' [EnableBox]項目
                        .IsEnableBox = v4.DataConvertV67.UnityToUnity.V32toV53.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableBox)

                        ' [EnableScanToUSB]項目（Unityでは未使用のため仮実装）
                        .IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb

                        'GUI追加箇所
                        If source.PublicUserSetting.FunctionLimit.IsEnablePrint Then
                            ' For the public user, print permission depends on both FunctionLimit
                            ' and the print colour flags. Colour print allowed gives "All";
                            ' otherwise black-and-white print gives "BlackOnly". If neither flag
                            ' is set, EnablePrint2 is not assigned and keeps whatever dest already
                            ' held.
                            If source.PublicUserSetting.ColorPrint.IsPrint Then
                                .EnablePrint2 = "All"
                            ElseIf source.PublicUserSetting.BwPrint.IsPrint Then
                                .EnablePrint2 = "BlackOnly"
                            End If
                        Else
                            ' A disabled function always gives "Off", whatever the colour flags
                            ' say.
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
                            ' Scan and fax sending look only at ColorSend: without colour sending
                            ' the value is "BlackOnly" rather than left unset, unlike the
                            ' print-based values.
                            If source.PublicUserSetting.ColorSend.IsSend Then
                                .EnableScan2 = "All"
                            Else
                                .EnableScan2 = "BlackOnly"
                            End If
                        Else
                            .EnableScan2 = "Off"
                        End If

                        If source.PublicUserSetting.FunctionLimit.IsEnableCopy Then
                            ' Copy permission follows the print colour flags, so whenever print
                            ' and copy are both enabled EnableCopy2 ends up with the same value as
                            ' EnablePrint2.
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

                    End With

                    ' [TotalPrint]項目
                    With .TotalPrint
                        ' [Limit]項目
                        .Limit = source.PublicUserSetting.TotalPrint.Limit
                        ' [LimitOn]項目
                        .IsLimitOn = v4.DataConvertV67.UnityToUnity.V32toV53.Common.CCommon.ChengeBoolean(source.PublicUserSetting.TotalPrint.LimitOn)
                    End With
                    ' [BwPrint] : CBwPrint型のインスタンス
                    With .BwPrint
                        ' [LimitOn]
                        .IsLimitOn = v4.DataConvertV67.UnityToUnity.V32toV53.Common.CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.LimitOn)
                        ' [Print]
                        .IsPrint = v4.DataConvertV67.UnityToUnity.V32toV53.Common.CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.Print)
                        ' [Limit]
                        .Limit = source.PublicUserSetting.BwPrint.Limit
                    End With
                    ' [ColorPrint] : CColorPrint型のインスタンス
                    With .ColorPrint
                        ' [LimitOn]
                        .IsLimitOn = v4.DataConvertV67.UnityToUnity.V32toV53.Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.LimitOn)
                        ' [Print]
                        .IsPrint = v4.DataConvertV67.UnityToUnity.V32toV53.Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.Print)
                        ' [Limit]
                        .Limit = source.PublicUserSetting.ColorPrint.Limit
                    End With
                    ' [ColorSend] : CUserColorSend型のインスタンス
                    With .ColorSend
                        ' [Send]
                        .IsSend = v4.DataConvertV67.UnityToUnity.V32toV53.Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorSend.Send)
                    End With

                End With

            End With

            ' The returned object is the same one the caller's dest now refers to.
            Return dest
        End Function

        ''' <summary>
        ''' ユーザー認証操作制限-操作制限設定 一覧項目を変換する
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertList(ByVal source As v3.DataObjectV32.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo,
                                           ByRef dest As v4.DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As v4.DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

            ' The item is created only when the caller passes Nothing; otherwise the caller's
            ' object is filled and returned. The three values are copied as they are, so Entry
            ' keeps its source string form here, unlike the server-list row built from the same
            ' entry.
            If dest Is Nothing Then
                dest = New v4.DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            End If

            With dest
                ' 号機
                .Index = source.Index
                ' 有効/無効
                .Entry = source.Entry
                ' 登録名
                .ActiveDirectoryDomain = source.ActiveDirectoryDomain

            End With

            Return dest
        End Function


        ''' <summary>
        ''' Builds row 1 of the authentication server list from the server setting, taking the
        ''' server name from the field that matches ServerType. For any ServerType other than the
        ''' three handled, the row is returned with none of these values set.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As v3.DataObjectV32.Device.UserAuth.Parameter.CServerSetting) As v4.DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo
            'サーバー設定 > 認証サーバー
            Dim TemplateServer As New v4.DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo
            With TemplateServer
                Select Case source.ServerType
                    Case "ActiveDirectory"
                        .Index = "1"
                        .IsEntryInfo = True
                        .ServerName = source.ActiveDirectoryDomain
                        .ServerType = "ActiveDirectory"
                        ' ActiveDirectoryInfo, NdsInfo and NtlmInfo are used without being created
                        ' here, so a new CAuthenticationServerInfo must already supply them.
                        .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
                        ' EditFlag is passed ByRef; if it is a property, VB copies the changed
                        ' value back after the call, so a Registered flag becomes Appended.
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
            Return TemplateServer

        End Function

        ''' <summary>
        ''' Builds an Active Directory server row from one domain entry; its Index and server name
        ''' are the entry's own values.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As v3.DataObjectV32.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As v4.DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo
            Dim TemplateServer As New v4.DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo
            With TemplateServer
                .Index = source.Index
                ' Entry is parsed to Boolean here, so an Entry other than empty, True, False or
                ' numeric text throws InvalidCastException.
                .IsEntryInfo = v4.DataConvertV67.UnityToUnity.V32toV53.Common.CCommon.ChengeBoolean(source.Entry)
                .ServerType = "ActiveDirectory"
                .ServerName = source.ActiveDirectoryDomain
                .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
                SetEditFlag(.EditFlag)
            End With
            Return TemplateServer

        End Function

        '判定方法の問題で追加
        Private Shared Sub SetEditFlag(ByRef enmEditFlag As v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag)
            ' Registered becomes Appended, and every other flag value is left as it is. On a row
            ' just created, this changes the flag only when the new object starts with Registered.
            Select Case enmEditFlag
                Case (v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Registered)
                    enmEditFlag = v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Appended
            End Select
        End Sub


    End Class
End Namespace
