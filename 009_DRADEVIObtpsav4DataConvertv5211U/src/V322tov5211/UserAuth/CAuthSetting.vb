' Converts V322 user-authentication settings into V5211 objects. ConvertItem copies one settings
' object section by section. It maps the edit flag through CCommon.GetEditFlag and turns string
' flags into Booleans through CCommon.ChengeBoolean. It also derives the V5211 per-function print,
' scan, copy and fax modes from the V322 colour and black-and-white permissions. Three ConvertList
' overloads handle server entries: one copies an Active Directory domain entry, and two build a
' new authentication-server entry from a V322 server setting or from a domain entry, passing its
' edit flag through SetEditFlag.
Namespace V322tov5211.UserAuth
Public Class CAuthSetting

    ''' <summary>
    ''' アイテムの整数データ変換処理
    ''' </summary>
    ''' <param name="source">変換前データ</param>
    ''' <param name="dest">変換後データ</param>
    ''' <remarks></remarks>
    Public Shared Function ConvertItem(ByVal source As DataObjectV322.Device.UserAuth.CAuthSetting _
                                       , ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.CAuthSetting _
                                       ) As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.CAuthSetting
        Dim sType As String
        Dim nWork As Integer = 0

        ' dest is ByRef and is created before any field is copied, so an exception further down
        ' leaves the caller holding a partly filled object.
        If (dest Is Nothing) Then
            dest = New DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.CAuthSetting
        End If

        With dest
            ' The V322 edit flag becomes the matching V5211 flag; see CCommon.GetEditFlag for the
            ' unmatched case.
            .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

            '共通
            With .CommonMode
                .LimitAction = source.CommonMode.LimitAction
                ' These source flags are strings: empty or Nothing becomes False, and text that is
                ' not a Boolean or number throws out of ConvertItem.
                .IsNoAuthPrintOn = Common.CCommon.ChengeBoolean(source.CommonMode.NoAuthPrintOn)
                .IsNoAuthPullScanOn = Common.CCommon.ChengeBoolean(source.CommonMode.NoAuthPullScanOn)

            End With


            '認証方式
            With .AuthMode

                '認証方式
                sType = source.AuthMode.AuthType
                ' The authentication type string is carried over unchanged, with no mapping
                ' between versions.
                .AuthType = source.AuthMode.AuthType

                'リスト表示
                .IsListOn = Common.CCommon.ChengeBoolean(source.AuthMode.ListOn)

                '割り当てユーザー認証
                .AssignedAuthUser = source.AuthMode.AssignedAuthUser

                'ユーザー情報
                .IsPublicUser = Common.CCommon.ChengeBoolean(source.AuthMode.PublicUser)

            End With

            'カード認証モード
            With .TrackMode
                .TrackType = source.TrackMode.TrackType
            End With

            ''Publicユーザー設定
            With .PublicUserSetting
                .AuthNo = source.PublicUserSetting.AuthNo
                .UserType = source.PublicUserSetting.UserType
                .Address = source.PublicUserSetting.Address
                .UserName = source.PublicUserSetting.UserName
                ' Password fields are copied as they are, with no re-encoding.
                .OverWritePassword = source.PublicUserSetting.OverWritePassword
                .Password = source.PublicUserSetting.Password
                .TargetTrackType = source.PublicUserSetting.TargetTrackType
                .TrackID = source.PublicUserSetting.TrackID
                .TrackName = source.PublicUserSetting.TrackName

                'カラー送信
                With .ColorSend
                    .IsSend = Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorSend.Send)
                End With

                With .FunctionLimit
                    .IsEnablePrint = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrint)
                    .IsEnableScan = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableScan)
                    .IsEnablePrintSend = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrintSend)
                    .IsEnableCopy = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableCopy)
                    .IsEnableFaxSend = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableFaxSend)
                    ' Unlike the flags above, this value is assigned directly without
                    ' ChengeBoolean.
                    .IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb
                    'V3.2およびのPublicUser設定の機能限定はV4用に拡張されたMFP機能限定のAuth=Allに変換する
                    If source.PublicUserSetting.FunctionLimit.IsEnablePrint = True Then
                        If source.PublicUserSetting.ColorPrint.IsPrint = True Then
                            .EnablePrint2 = "All"
                        ElseIf source.PublicUserSetting.BwPrint.IsPrint = True Then
                            .EnablePrint2 = "BlackOnly"
                        End If
                    Else
                        .EnablePrint2 = "Off"
                    End If

                    ' Scan checks only the colour-send permission: colour send allowed gives
                    ' "All", anything else gives "BlackOnly", so every branch assigns EnableScan2.
                    If source.PublicUserSetting.FunctionLimit.IsEnableScan = True Then
                        If source.PublicUserSetting.ColorSend.IsSend = True Then
                            .EnableScan2 = "All"
                        Else
                            .EnableScan2 = "BlackOnly"
                        End If
                    Else
                        .EnableScan2 = "Off"
                    End If
                    ' Copy follows the same colour/black-and-white print rule as print, including
                    ' leaving EnableCopy2 untouched when neither print permission is True.
                    If source.PublicUserSetting.FunctionLimit.IsEnableCopy = True Then
                        If source.PublicUserSetting.ColorPrint.IsPrint = True Then
                            .EnableCopy2 = "All"
                        ElseIf source.PublicUserSetting.BwPrint.IsPrint = True Then
                            .EnableCopy2 = "BlackOnly"
                        End If
                    Else
                        .EnableCopy2 = "Off"
                    End If
                    ' Fax send follows the scan rule, keyed on the colour-send permission.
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

        Return dest

    End Function

    ''' <summary>
    ''' Active DirectoryLDAPサーバー設定情報変換処理
    ''' </summary>
    ''' <param name="source">V322データ</param>
    ''' <param name="dest">V5211データ</param>
    ''' <remarks></remarks>
    Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo _
                                       , ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo _
                                       ) As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

        ' As in ConvertItem, a missing destination is created and handed back through the ByRef
        ' argument.
        If (dest Is Nothing) Then
            dest = New DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
        End If

        With dest
            ' Index, Entry and the domain are copied unchanged; the Entry value is not converted
            ' here, unlike the overload that builds a server entry.
            .Index = source.Index
            .Entry = source.Entry
            .ActiveDirectoryDomain = source.ActiveDirectoryDomain
        End With
        Return dest
    End Function

    ''' <summary>
    ''' 認証サーバー設定情報変換処理
    ''' </summary>
    ''' <param name="source">V322データ</param>
    ''' <remarks></remarks>
    Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.Parameter.CServerSetting _
                                       ) As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.Parameter.CAuthenticationServerInfo

        ' A new entry is always built; the caller cannot supply one to fill.
        Dim dest As New DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.Parameter.CAuthenticationServerInfo
        With dest

            ' Only the three exact type strings are handled. Any other value matches no case, so
            ' the entry comes back with just its default field values.
            Select Case source.ServerType
                Case "ActiveDirectory"
                    ' The single V322 server always becomes entry "1" and is marked as entered.
                    .Index = "1"
                    .IsEntryInfo = True
                    ' The display server name mirrors the domain that is also stored in the Active
                    ' Directory details.
                    .ServerName = source.ActiveDirectoryDomain
                    .ServerType = "ActiveDirectory"
                    .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
                    ' The entry's edit flag is passed ByRef. If EditFlag is a property, VB copies
                    ' it in and writes the changed value back after the call, so a remapped flag
                    ' still reaches the entry.
                    SetEditFlag(.EditFlag)

                Case "Nds"
                    .Index = "1"
                    .IsEntryInfo = True
                    .ServerType = "Nds"
                    ' For NDS the tree becomes the server name, while the context is kept only in
                    ' the NDS details.
                    .ServerName = source.NdsTree
                    .NdsInfo.NdsTree = source.NdsTree
                    .NdsInfo.NdsContext = source.NdsContext
                    SetEditFlag(.EditFlag)

                Case "Ntlm"
                    .Index = "1"
                    .IsEntryInfo = True
                    .ServerType = "Ntlm"
                    ' For NTLM the domain serves as both the server name and the NTLM detail.
                    .ServerName = source.NtlmDomain
                    .NtlmInfo.NtlmDomain = source.NtlmDomain
                    SetEditFlag(.EditFlag)

            End Select

        End With
        Return dest
    End Function

    ''' <summary>
    ''' Active Directory認証ドメインマスタ設定変換処理
    ''' </summary>
    ''' <param name="source">V322データ</param>
    ''' <remarks></remarks>
    Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo _
                                       ) As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.Parameter.CAuthenticationServerInfo

        ' Builds a server entry from a domain-master row, keeping the row's own Index rather than
        ' fixing it at "1".
        Dim dest As New DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.Parameter.CAuthenticationServerInfo
        With dest
            .Index = source.Index
            ' An empty or missing Entry string gives False, so such a row becomes an entry not
            ' marked as entered.
            .IsEntryInfo = Common.CCommon.ChengeBoolean(source.Entry)
            .ServerType = "ActiveDirectory"
            .ServerName = source.ActiveDirectoryDomain
            .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
            ' Same edit-flag remapping as the server-setting overload.
            SetEditFlag(.EditFlag)

        End With

        Return dest

    End Function

    ''' <summary>
    ''' 変更フラグをすべて「変更データゼロ」に設定する
    ''' </summary>
    ''' <param name="enmEditFlag">設定フラグ</param>
    ''' <remarks></remarks>
    Private Shared Sub SetEditFlag(ByRef enmEditFlag As DataObjectV5211.Device.Common.CEnumDefine.EEditFlag)

        ' Only Deleted is changed, becoming Registered; every other flag, including Modified and
        ' Appended, passes through unchanged.
        Select Case enmEditFlag
            Case DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.Deleted
                enmEditFlag = DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.Registered

        End Select

    End Sub

End Class

End Namespace
