' Converts V34 user authentication settings into V52 form. ConvertItem walks the whole setting
' tree: common mode, auth mode with its server settings, track mode and the public user. Along the
' way it turns string flags into Booleans through CCommon.ChengeBoolean and derives the
' "All"/"BlackOnly"/"Off" function-limit strings. It also builds an authentication server list of
' exactly 20 entries. The three ConvertList overloads each convert one list item, and SetEditFlag
' adjusts the edit flag of every newly built server entry.
Imports DRADEVIO.bt.psa.v4.DataConvertV52.UnityToUnity.V34tov52.Common
Namespace V34tov52.UserAuth
    Public Class CAuthSetting

        ''' <summary>
        ''' dest is ByRef and is created when Nothing. The nested objects of dest (CommonMode,
        ''' AuthMode, ServerSetting, FunctionLimit, TrackMode, PublicUserSetting and the print/send
        ''' parts) must already exist, because they are written into but never created here. Every
        ''' nested source object must also be non-null.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.CAuthSetting, _
                                           ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV52.Device.UserAuth.CAuthSetting) As DRADEVIO.bt.psa.v4.DataObjectV52.Device.UserAuth.CAuthSetting

            If dest Is Nothing Then dest = New DRADEVIO.bt.psa.v4.DataObjectV52.Device.UserAuth.CAuthSetting

            '認証タイプの取得
            Dim strAuthtype As String

            With dest
                ' An edit flag not known to CCommon.GetEditFlag becomes the V52 enum's default
                ' value.
                .EditFlag = CCommon.GetEditFlag(source.EditFlag)

                '  CommonMode
                With .CommonMode
                    .LimitAction = source.CommonMode.LimitAction
                    ' These source values are strings. Empty text gives False, and text that is
                    ' not a Boolean or number throws.
                    .IsNoAuthPrintOn = CCommon.ChengeBoolean(source.CommonMode.NoAuthPrintOn)
                    .IsNoAuthPullScanOn = CCommon.ChengeBoolean(source.CommonMode.NoAuthPullScanOn)
                End With

                ' AuthMode
                With .AuthMode
                    ' The auth type is saved in a local because inside the nested With blocks
                    ' below it is needed again to decide whether real server entries are added.
                    strAuthtype = source.AuthMode.AuthType
                    .AuthType = source.AuthMode.AuthType
                    .IsListOn = CCommon.ChengeBoolean(source.AuthMode.ListOn)
                    .AssignedAuthUser = source.AuthMode.AssignedAuthUser
                    .IsPublicUser = CCommon.ChengeBoolean(source.AuthMode.PublicUser)
                    .IsBoxAdmin = CCommon.ChengeBoolean(source.AuthMode.BoxAdmin)

                    ' AuthMode Server
                    With .ServerSetting
                        ' Server --> Function Limit

                        With .FunctionLimit
                            ' Each V34 string flag becomes a V52 Boolean.
                            .IsEnablePrint = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrint)
                            .IsEnableScan = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableScan)
                            .IsEnableFaxSend = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend)
                            .IsEnableCopy = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableCopy)
                            .IsEnablePrintSend = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend)
                            .IsEnableBox = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableBox)

                            ' These two source values are already Boolean and are copied
                            ' unchanged.
                            .IsEnableAddressManualInput = source.AuthMode.ServerSetting.FunctionLimit.IsEnableAddressManualInput
                            .IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb

                            ' 追加
                            If source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = True Then
                                ' At server level the 2-suffixed fields take only "All" or "Off",
                                ' never "BlackOnly". They are derived from the source's IsEnable*
                                ' properties, not from the string fields converted above.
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
                        ' Server
                        .ServerType = source.AuthMode.ServerSetting.ServerType
                        .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
                        .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
                        .NdsTree = source.AuthMode.ServerSetting.NdsTree
                        .NdsContext = source.AuthMode.ServerSetting.NdsContext
                        .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword
                        .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain

                        ' 追加
                        .ActiveDirectoryDomainInfoList = New DRADEVIO.bt.psa.v4.DataObjectV52.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList
                        ' Every source domain entry is copied into the V52 domain list without a
                        ' cap, unlike the server list below. The source list must not be Nothing.
                        For idx As Integer = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                            .ActiveDirectoryDomainInfoList.Add( _
                                                CAuthSetting.ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(idx), Nothing))
                        Next
                        ' 追加 Default Server によって　AuthenticationServerInfoList の値がかわる
                        Dim iNo As Integer = 1
                        ' iNo is the first Index left for blank placeholder entries. It stays 1
                        ' when no real server entry is added, so placeholders then fill Index 1 to
                        ' 20.
                        .AuthenticationServerInfoList = New DRADEVIO.bt.psa.v4.DataObjectV52.Device.UserAuth.Parameter.CAuthenticationServerInfoList
                        ' V3.6 で認証：サーバ時の処理
                        If strAuthtype = "Server" Then
                            ' サーバータイプで事理
                            ' V3.6　ActiveDirectory
                            If source.AuthMode.ServerSetting.ServerType = "ActiveDirectory" Then
                                ' For Active Directory, the default server is the default domain
                                ' name. The first entry comes from the server setting, followed by
                                ' the domain entries, which keep their own source Index; iNo only
                                ' counts them.
                                .DefaultServer = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
                                .AuthenticationServerInfoList.Add(CAuthSetting.ConvertList(source.AuthMode.ServerSetting))
                                iNo = 2
                                For idx As Integer = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                                    ' At most 19 domain entries are added, so together with the
                                    ' first entry the list never exceeds 20. For example, 25
                                    ' domains add idx 0 to 18, iNo reaches 21 and no placeholder
                                    ' follows.
                                    If idx < 19 Then
                                        .AuthenticationServerInfoList.Add( _
                                      CAuthSetting.ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(idx)))
                                        iNo += 1
                                    End If
                                Next
                            ElseIf source.AuthMode.ServerSetting.ServerType = "Nds" Then
                                ' For NDS and NTLM there is a single real entry, built with Index
                                ' "1", so DefaultServer points to it and placeholders start at 2.
                                .DefaultServer = "1"
                                .AuthenticationServerInfoList.Add(CAuthSetting.ConvertList(source.AuthMode.ServerSetting))
                                iNo = 2
                            ElseIf source.AuthMode.ServerSetting.ServerType = "Ntlm" Then
                                .DefaultServer = "1"
                                .AuthenticationServerInfoList.Add(CAuthSetting.ConvertList(source.AuthMode.ServerSetting))
                                iNo = 2
                            End If
                        End If
                        ' Blank entries fill the list up to 20, each with its slot number as
                        ' Index. For example, Active Directory with 3 domains adds 4 real entries,
                        ' leaves iNo at 5 and adds 16 placeholders (5 to 20). Every path therefore
                        ' ends with exactly 20 entries.
                        If iNo <= 20 Then
                            For idx As Integer = iNo To 20
                                Dim objInfo As New DRADEVIO.bt.psa.v4.DataObjectV52.Device.UserAuth.Parameter.CAuthenticationServerInfo
                                objInfo.Index = idx.ToString
                                .AuthenticationServerInfoList.Add(objInfo)
                            Next
                        End If
                    End With
                End With

                'TrackMode
                With .TrackMode
                    .TrackType = source.TrackMode.TrackType
                End With

                ' AuthUserSetting for PublicUser
                With .PublicUserSetting
                    ' Public user identity and track fields are copied as they are.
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

                    '--> Function Limit
                    With .FunctionLimit
                        ' The string flags on the source become V52 Booleans, as at server level.
                        .IsEnablePrint = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrint)
                        .IsEnableScan = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableScan)
                        .IsEnablePrintSend = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrintSend)
                        .IsEnableCopy = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableCopy)
                        .IsEnableFaxSend = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableFaxSend)
                        .IsEnableBox = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableBox)
                        .IsEnableAddressManualInput = source.PublicUserSetting.FunctionLimit.IsEnableAddressManualInput
                        .IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb

                        ' 追加
                        If source.PublicUserSetting.FunctionLimit.IsEnablePrint = True Then
                            ' 追加 By Color
                            If source.PublicUserSetting.ColorPrint.IsPrint = True Then
                                ' When printing is enabled, color permission gives "All" and
                                ' black-and-white-only permission gives "BlackOnly". If the source
                                ' allows neither, EnablePrint2 is not assigned and keeps whatever
                                ' dest already held.
                                .EnablePrint2 = "All"
                            ElseIf source.PublicUserSetting.BwPrint.IsPrint = True Then
                                .EnablePrint2 = "BlackOnly"
                            End If
                        Else
                            .EnablePrint2 = "Off"
                        End If

                        If source.PublicUserSetting.FunctionLimit.IsEnablePrintSend = True Then
                            ' 追加 By Color
                            If source.PublicUserSetting.ColorPrint.IsPrint = True Then
                                ' Print-send follows the same color/black-and-white print rule as
                                ' printing, including leaving the field unassigned when neither is
                                ' allowed.
                                .EnablePrintSend2 = "All"
                            ElseIf source.PublicUserSetting.BwPrint.IsPrint = True Then
                                .EnablePrintSend2 = "BlackOnly"
                            End If
                        Else
                            .EnablePrintSend2 = "Off"
                        End If

                        If source.PublicUserSetting.FunctionLimit.IsEnableScan = True Then
                            ' 追加 By Color
                            If source.PublicUserSetting.ColorSend.IsSend = True Then
                                ' Scan uses ColorSend instead of the print settings and always
                                ' assigns a value: "All" with color send, otherwise "BlackOnly".
                                .EnableScan2 = "All"
                            Else
                                .EnableScan2 = "BlackOnly"
                            End If
                        Else
                            .EnableScan2 = "Off"
                        End If

                        If source.PublicUserSetting.FunctionLimit.IsEnableCopy = True Then
                            ' 追加 By Color
                            If source.PublicUserSetting.ColorPrint.IsPrint = True Then
                                ' Copy is decided by the print color settings, not by send. When
                                ' neither color nor black-and-white printing is allowed,
                                ' EnableCopy2 is left unassigned.
                                .EnableCopy2 = "All"
                            ElseIf source.PublicUserSetting.BwPrint.IsPrint = True Then
                                .EnableCopy2 = "BlackOnly"
                            End If
                        Else
                            .EnableCopy2 = "Off"
                        End If

                        If source.PublicUserSetting.FunctionLimit.IsEnableFaxSend = True Then
                            ' 追加 By Color
                            If source.PublicUserSetting.ColorSend.IsSend = True Then
                                ' Fax send follows the scan rule: "All" with color send, otherwise
                                ' "BlackOnly".
                                .EnableFaxSend2 = "All"
                            Else
                                .EnableFaxSend2 = "BlackOnly"
                            End If
                        Else
                            .EnableFaxSend2 = "Off"
                        End If
                    End With

                    ' --> Total Print
                    With .TotalPrint
                        ' Limits are copied as they are, while the on/off flags go through
                        ' ChengeBoolean.
                        .Limit = source.PublicUserSetting.TotalPrint.Limit
                        .IsLimitOn = CCommon.ChengeBoolean(source.PublicUserSetting.TotalPrint.LimitOn)
                    End With

                    ' --> BW Print
                    With .BwPrint
                        .IsLimitOn = CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.LimitOn)
                        .IsPrint = CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.Print)
                        .Limit = source.PublicUserSetting.BwPrint.Limit
                    End With

                    ' --> Color Print
                    With .ColorPrint
                        .IsLimitOn = CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.LimitOn)
                        .IsPrint = CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.Print)
                        .Limit = source.PublicUserSetting.ColorPrint.Limit
                    End With

                    '--> Color Send
                    With .ColorSend
                        ' Only the send flag exists for color send and it is converted like the
                        ' other string flags.
                        .IsSend = CCommon.ChengeBoolean(source.PublicUserSetting.ColorSend.Send)
                    End With
                End With
            End With
            Return dest
        End Function

        Public Shared Function ConvertList( _
            ByVal source As DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, _
            ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV52.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) _
            As DRADEVIO.bt.psa.v4.DataObjectV52.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            ' Copies one Active Directory domain entry field for field. dest is ByRef and is
            ' created when Nothing.
            If dest Is Nothing Then dest = New DRADEVIO.bt.psa.v4.DataObjectV52.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            With dest
                .Index = source.Index
                .Entry = source.Entry
                .ActiveDirectoryDomain = source.ActiveDirectoryDomain
            End With

            Return dest
        End Function

        '設定情報を 認証サーバー情報に変換
        Public Shared Function ConvertList( _
                ByVal source As DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.Parameter.CServerSetting _
                                ) As DRADEVIO.bt.psa.v4.DataObjectV52.Device.UserAuth.Parameter.CAuthenticationServerInfo
            ' Builds the first server entry (Index "1") from the server setting. ServerName comes
            ' from the AD domain, the NDS tree or the NTLM domain depending on ServerType. Any
            ' other ServerType returns a blank entry.
            Dim retvalue As New DRADEVIO.bt.psa.v4.DataObjectV52.Device.UserAuth.Parameter.CAuthenticationServerInfo
            With retvalue
                Select Case source.ServerType
                    Case "ActiveDirectory"
                        .Index = "1"
                        .IsEntryInfo = True
                        .ServerName = source.ActiveDirectoryDomain
                        .ServerType = "ActiveDirectory"
                        .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
                        ' The entry's flag is passed through SetEditFlag after creation, so a
                        ' Deleted value is stored as Appended.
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

            Return retvalue

        End Function

        Public Shared Function ConvertList( _
                ByVal source As DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo _
                                ) As DRADEVIO.bt.psa.v4.DataObjectV52.Device.UserAuth.Parameter.CAuthenticationServerInfo
            ' Turns a domain entry into an Active Directory server entry. The Index is kept from
            ' the source and the string Entry flag becomes IsEntryInfo.
            Dim retvalue As New DRADEVIO.bt.psa.v4.DataObjectV52.Device.UserAuth.Parameter.CAuthenticationServerInfo
            With retvalue
                .Index = source.Index
                .IsEntryInfo = CCommon.ChengeBoolean(source.Entry)
                .ServerType = "ActiveDirectory"
                .ServerName = source.ActiveDirectoryDomain
                .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
                SetEditFlag(.EditFlag)
            End With

            Return retvalue

        End Function

        '情報の作成区分の設定 の挿入／負荷の区分値の更新（ "4" --> "1"）
        Private Shared Sub SetEditFlag( _
                ByRef enmEditFlag As DRADEVIO.bt.psa.v4.DataObjectV52.Device.Common.CEnumDefine.EEditFlag _
                )
            ' Only Deleted is rewritten, to Appended. Every other value passes through unchanged.
            Select Case enmEditFlag
                Case DRADEVIO.bt.psa.v4.DataObjectV52.Device.Common.CEnumDefine.EEditFlag.Deleted
                    enmEditFlag = DRADEVIO.bt.psa.v4.DataObjectV52.Device.Common.CEnumDefine.EEditFlag.Appended
            End Select
        End Sub

    End Class
End Namespace
