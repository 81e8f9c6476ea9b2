' Converts V3.1 authentication settings into the V6.0 model, turning string flags into Booleans
' through CCommon.ChengeBoolean and edit flags through CCommon.GetEditFlag. ConvertItem walks the
' sections in order (common mode, auth mode with its server setting, track mode, public user) and
' writes into sub-objects that the destination must already hold. For server authentication it
' builds the server list in a fixed order: the configured server as Index 1, then at most 19
' Active Directory domains, then blank entries that carry only an Index. The ConvertList overloads
' build the single entries, and SetEditFlag changes a Registered flag on each built server entry
' to Modified.
Imports v2 = DRADEVIO.bt.psa.v2
Imports v3 = DRADEVIO.bt.psa.v3
Imports v4 = DRADEVIO.bt.psa.v4

Namespace V31toV60.UserAuth

    ''' <summary>
    ''' CAuthSettingコンバートクラス
    ''' </summary>
    ''' <remarks>V3.1からV6.0への</remarks>
    Public Class CAuthSetting

#Region "Method - Public Item"
        ''' <summary>
        ''' チェンジメソッド
        ''' </summary>
        ''' <param name="source">元データ</param>
        ''' <param name="dest">先データ</param>
        ''' <remarks></remarks>
        Public Overloads Shared Function ConvertItem(ByVal _
                source As v3.DataObjectV31.Device.UserAuth.CAuthSetting, _
                ByRef dest As v4.DataObjectV60.Device.UserAuth.CAuthSetting) As v4.DataObjectV60.Device.UserAuth.CAuthSetting

            'nullなら、インスタンスを生成する
            If dest Is Nothing Then dest = New v4.DataObjectV60.Device.UserAuth.CAuthSetting()

            ' nLoop is the counter for all three loops below (domain copy, domain entries,
            ' padding), and each loop sets its own start value.
            Dim nLoop As Integer = 0

            ' The nested With blocks write into CommonMode, AuthMode, ServerSetting,
            ' FunctionLimit, TrackMode and PublicUserSetting of dest without creating them. They
            ' also read the matching source sections without null checks, so both objects must
            ' already hold every section.
            With dest
                ''//=====認証設定情報====================================///
                .EditFlag _
                   = v4.DataConvertV60.UnityToUnity.V31toV60.Common.CCommon.GetEditFlag(source.EditFlag)

                ' 共通設定
                With .CommonMode
                    ' LimitAction is copied as is, while the On/Off strings go through
                    ' ChengeBoolean, where an empty or Nothing value becomes False.
                    .LimitAction = source.CommonMode.LimitAction

                    ' ブーリアン情報変換
                    .IsNoAuthPrintOn = v4.DataConvertV60.UnityToUnity.V31toV60.Common.CCommon.ChengeBoolean(source.CommonMode.NoAuthPrintOn)
                    .IsNoAuthPullScanOn = v4.DataConvertV60.UnityToUnity.V31toV60.Common.CCommon.ChengeBoolean(source.CommonMode.NoAuthPullScanOn)
                End With
                ' ユーザー認証設定
                With .AuthMode
                    ' AuthType is kept in a local so the server list branch further down can test
                    ' it for "Server".
                    Dim AuthType As String = source.AuthMode.AuthType
                    .AuthType = source.AuthMode.AuthType

                    ' ブーリアン情報変換
                    .IsListOn = v4.DataConvertV60.UnityToUnity.V31toV60.Common.CCommon.ChengeBoolean(source.AuthMode.ListOn)
                    .AssignedAuthUser = source.AuthMode.AssignedAuthUser
                    .IsPublicUser = v4.DataConvertV60.UnityToUnity.V31toV60.Common.CCommon.ChengeBoolean(source.AuthMode.PublicUser)
                    .IsBoxAdmin = v4.DataConvertV60.UnityToUnity.V31toV60.Common.CCommon.ChengeBoolean(source.AuthMode.BoxAdmin)

                    ' サーバー設定
                    With .ServerSetting
                        ' 機能制限
                        With .FunctionLimit
                            ' ブーリアン情報変換
                            .IsEnablePrint = v4.DataConvertV60.UnityToUnity.V31toV60.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrint)
                            .IsEnableScan = v4.DataConvertV60.UnityToUnity.V31toV60.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableScan)
                            .IsEnableFaxSend = v4.DataConvertV60.UnityToUnity.V31toV60.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend)
                            .IsEnableCopy = v4.DataConvertV60.UnityToUnity.V31toV60.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableCopy)
                            .IsEnablePrintSend = v4.DataConvertV60.UnityToUnity.V31toV60.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend)
                            .IsEnableBox = v4.DataConvertV60.UnityToUnity.V31toV60.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableBox)
                            ' These string limits read the source's IsEnable properties, not the
                            ' string flags converted above. They map True to "All" and anything
                            ' else to "Off", so server limits never get "BlackOnly", unlike the
                            ' public user limits.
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

                        ' These flat server fields are copied unchanged; the server list built
                        ' below reads the same source fields directly, not these copies.
                        .ServerType = source.AuthMode.ServerSetting.ServerType
                        .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
                        .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
                        .NdsTree = source.AuthMode.ServerSetting.NdsTree
                        .NdsContext = source.AuthMode.ServerSetting.NdsContext
                        .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword

                        .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain


                        '' AD 新規追加仕様
                        Dim iCount As Integer
                        Dim objAuthServer As v4.DataObjectV60.Device.UserAuth.Parameter.CAuthenticationServerInfo

                        ' ActiveDirectoryDomainInfoList
                        .ActiveDirectoryDomainInfoList = New v4.DataObjectV60.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList()
                        ' Count - 1 makes an empty domain list run zero times (0 To -1). Every
                        ' source domain is copied here with no upper limit, unlike the server list
                        ' below.
                        For nLoop = 0 To CType(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1, Integer)
                            ' Passing Nothing as the ByRef dest makes that overload create a new
                            ' V6.0 domain entry for each item.
                            .ActiveDirectoryDomainInfoList.Add _
                                (ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(nLoop), Nothing))
                        Next

                        ' AuthenticationServerInfoList
                        iCount = 1
                        ' iCount holds the Index that padding starts from. It stays 1 when no
                        ' entry is built, which happens for any AuthType other than "Server" or
                        ' for an unrecognised ServerType, and then the list gets 20 blank entries.
                        .AuthenticationServerInfoList = New v4.DataObjectV60.Device.UserAuth.Parameter.CAuthenticationServerInfoList
                        If (AuthType = "Server") Then
                            Dim ServerType As String = source.AuthMode.ServerSetting.ServerType
                            If (ServerType = "ActiveDirectory") Then
                                ' For Active Directory the default server is the source's default
                                ' domain. Nds and Ntlm below use "1", the Index of the single
                                ' entry built from the server setting.
                                .DefaultServer = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
                                ' The ServerSetting overload builds this entry with Index "1" from
                                ' the configured domain, NDS tree or NTLM domain.
                                .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                ' Entry 1 is now taken, so domain entries and padding count on
                                ' from 2.
                                iCount = 2

                                For nLoop = 0 To CType(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1, Integer)

                                    ' nLoop < 19 admits at most 19 domains, so together with entry
                                    ' 1 the list never exceeds 20. Example: 25 domains add 19
                                    ' entries, iCount ends at 21 and no padding follows. Domain
                                    ' entries keep the Index stored in the source, not iCount.
                                    If (nLoop < 19) Then
                                        .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(nLoop)))
                                        iCount = iCount + 1
                                    End If


                                Next
                            ElseIf (ServerType = "Nds") Then
                                .DefaultServer = "1"
                                .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                iCount = 2
                            ElseIf (ServerType = "Ntlm") Then
                                .DefaultServer = "1"
                                .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                iCount = 2
                            End If
                        End If
                        ' Example: Active Directory with 3 domains gives iCount 5, so padding
                        ' entries with Index 5 to 20 are added. That makes 1 + 3 + 16 = 20 entries
                        ' in all. Padding runs only while iCount is at most 20.
                        If (iCount <= 20) Then
                            ' Each padding entry is a new CAuthenticationServerInfo with only
                            ' Index set, so whenever padding runs the last entry has Index "20".
                            For nLoop = iCount To 20
                                objAuthServer = New v4.DataObjectV60.Device.UserAuth.Parameter.CAuthenticationServerInfo
                                objAuthServer.Index = nLoop.ToString
                                .AuthenticationServerInfoList.Add(objAuthServer)
                            Next
                        End If
                    End With
                End With

                ' Only the track type is carried over for track mode.
                With .TrackMode
                    .TrackType = source.TrackMode.TrackType
                End With

                ' Public user fields, the password included, are copied unchanged.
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
                    ' 機能制限
                    With .FunctionLimit
                        ' ブーリアン情報変換
                        .IsEnablePrint = v4.DataConvertV60.UnityToUnity.V31toV60.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrint)
                        .IsEnableScan = v4.DataConvertV60.UnityToUnity.V31toV60.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableScan)
                        .IsEnablePrintSend = v4.DataConvertV60.UnityToUnity.V31toV60.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrintSend)
                        .IsEnableCopy = v4.DataConvertV60.UnityToUnity.V31toV60.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableCopy)
                        .IsEnableFaxSend = v4.DataConvertV60.UnityToUnity.V31toV60.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableFaxSend)
                        .IsEnableBox = v4.DataConvertV60.UnityToUnity.V31toV60.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableBox)


                        ' Print limit rules: if printing is enabled and color printing is allowed,
                        ' the value is "All". If it is enabled with only black-and-white printing,
                        ' the value is "BlackOnly", and if it is disabled, the value is "Off". If
                        ' it is enabled with neither allowed, nothing is assigned and EnablePrint2
                        ' keeps its previous value. These checks read the source's IsPrint
                        ' properties, not the dest BwPrint and ColorPrint set further down.
                        If (source.PublicUserSetting.FunctionLimit.IsEnablePrint = True) Then
                            If (source.PublicUserSetting.ColorPrint.IsPrint = True) Then
                                .EnablePrint2 = "All"
                            Else
                                If (source.PublicUserSetting.BwPrint.IsPrint = True) Then
                                    .EnablePrint2 = "BlackOnly"
                                End If
                            End If
                        Else
                            .EnablePrint2 = "Off"
                        End If
                        ' Print-send follows the same color and black-and-white rule as print,
                        ' including leaving the field untouched when neither is allowed.
                        If (source.PublicUserSetting.FunctionLimit.IsEnablePrintSend = True) Then
                            If (source.PublicUserSetting.ColorPrint.IsPrint = True) Then
                                .EnablePrintSend2 = "All"
                            Else
                                If (source.PublicUserSetting.BwPrint.IsPrint = True) Then
                                    .EnablePrintSend2 = "BlackOnly"
                                End If
                            End If
                        Else
                            .EnablePrintSend2 = "Off"
                        End If
                        ' Scan depends only on color sending, and an enabled scan without color
                        ' send goes straight to "BlackOnly", so every case is assigned. Example:
                        ' IsEnableScan True and ColorSend.IsSend False give "BlackOnly".
                        If (source.PublicUserSetting.FunctionLimit.IsEnableScan = True) Then
                            If (source.PublicUserSetting.ColorSend.IsSend = True) Then
                                .EnableScan2 = "All"
                            Else
                                .EnableScan2 = "BlackOnly"
                            End If
                        Else
                            .EnableScan2 = "Off"
                        End If
                        ' Copy uses the print rule, with ColorPrint and BwPrint deciding between
                        ' "All" and "BlackOnly".
                        If (source.PublicUserSetting.FunctionLimit.IsEnableCopy = True) Then
                            If (source.PublicUserSetting.ColorPrint.IsPrint = True) Then
                                .EnableCopy2 = "All"
                            Else
                                If (source.PublicUserSetting.BwPrint.IsPrint = True) Then
                                    .EnableCopy2 = "BlackOnly"
                                End If
                            End If
                        Else
                            .EnableCopy2 = "Off"
                        End If
                        ' Fax send uses the scan rule, with ColorSend deciding between "All" and
                        ' "BlackOnly".
                        If (source.PublicUserSetting.FunctionLimit.IsEnableFaxSend = True) Then
                            If (source.PublicUserSetting.ColorSend.IsSend = True) Then
                                .EnableFaxSend2 = "All"
                            Else
                                .EnableFaxSend2 = "BlackOnly"
                            End If
                        Else
                            .EnableFaxSend2 = "Off"
                        End If

                    End With

                    ' Limits are copied as is; only the LimitOn, Print and Send strings are
                    ' converted to Booleans.
                    With .TotalPrint
                        .Limit = source.PublicUserSetting.TotalPrint.Limit
                        ' ブーリアン情報変換
                        .IsLimitOn = v4.DataConvertV60.UnityToUnity.V31toV60.Common.CCommon.ChengeBoolean(source.PublicUserSetting.TotalPrint.LimitOn)
                    End With
                    With .BwPrint
                        ' ブーリアン情報変換
                        .IsLimitOn = v4.DataConvertV60.UnityToUnity.V31toV60.Common.CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.LimitOn)
                        .IsPrint = v4.DataConvertV60.UnityToUnity.V31toV60.Common.CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.Print)
                        .Limit = source.PublicUserSetting.BwPrint.Limit
                    End With
                    With .ColorPrint
                        ' ブーリアン情報変換
                        .IsLimitOn = v4.DataConvertV60.UnityToUnity.V31toV60.Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.LimitOn)
                        .IsPrint = v4.DataConvertV60.UnityToUnity.V31toV60.Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.Print)
                        .Limit = source.PublicUserSetting.ColorPrint.Limit
                    End With
                    With .ColorSend
                        ' ブーリアン情報変換
                        .IsSend = v4.DataConvertV60.UnityToUnity.V31toV60.Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorSend.Send)
                    End With
                End With
            End With

            ' dest is ByRef, so a caller that passed Nothing sees the new instance both in its
            ' variable and as the return value.
            Return dest
        End Function

        ''' <summary>
        ''' Copies one domain entry field by field, Entry included without conversion, and creates
        ''' the entry when dest is Nothing. It is used to fill ActiveDirectoryDomainInfoList.
        ''' </summary>
        Public Overloads Shared Function ConvertList( _
        ByVal source As v3.DataObjectV31.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, _
        ByRef dest As v4.DataObjectV60.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo _
            ) As v4.DataObjectV60.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            If (dest Is Nothing) Then
                dest = New v4.DataObjectV60.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo()
            End If

            With dest
                .Index = source.Index
                .Entry = source.Entry
                .ActiveDirectoryDomain = source.ActiveDirectoryDomain

            End With

            Return dest
        End Function

        ''' <summary>
        ''' Builds the primary server entry from the flat server setting: Index "1", marked as
        ''' entered, and named after the AD domain, NDS tree or NTLM domain according to ServerType.
        ''' Any other ServerType returns an entry with no fields set. ActiveDirectoryInfo, NdsInfo
        ''' and NtlmInfo are written without being created, so a new CAuthenticationServerInfo must
        ''' already hold them.
        ''' </summary>
        Public Overloads Shared Function ConvertList(ByVal source As v3.DataObjectV31.Device.UserAuth.Parameter.CServerSetting) As v4.DataObjectV60.Device.UserAuth.Parameter.CAuthenticationServerInfo
            Dim dest As New v4.DataObjectV60.Device.UserAuth.Parameter.CAuthenticationServerInfo
            With dest
                Dim ServerType As String = source.ServerType
                If ServerType = "ActiveDirectory" Then
                    .Index = "1"
                    .IsEntryInfo = True
                    .ServerName = source.ActiveDirectoryDomain
                    .ServerType = "ActiveDirectory"
                    .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
                    SetEditFlag(.EditFlag)
                ElseIf ServerType = "Nds" Then
                    .Index = "1"
                    .IsEntryInfo = True
                    .ServerType = "Nds"
                    .ServerName = source.NdsTree
                    .NdsInfo.NdsTree = source.NdsTree
                    .NdsInfo.NdsContext = source.NdsContext
                    SetEditFlag(.EditFlag)
                ElseIf ServerType = "Ntlm" Then
                    .Index = "1"
                    .IsEntryInfo = True
                    .ServerType = "Ntlm"
                    .ServerName = source.NtlmDomain
                    .NtlmInfo.NtlmDomain = source.NtlmDomain
                    SetEditFlag(.EditFlag)
                End If
            End With
            Return dest
        End Function

        ''' <summary>
        ''' Builds a server-list entry from one AD domain. The Index comes from the source, and
        ''' Entry goes through ChengeBoolean, so an empty Entry gives IsEntryInfo False.
        ''' </summary>
        Public Overloads Shared Function ConvertList(ByVal source As v3.DataObjectV31.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As v4.DataObjectV60.Device.UserAuth.Parameter.CAuthenticationServerInfo
            Dim dest As New v4.DataObjectV60.Device.UserAuth.Parameter.CAuthenticationServerInfo
            With dest
                .Index = source.Index
                .IsEntryInfo = v4.DataConvertV60.UnityToUnity.V31toV60.Common.CCommon.ChengeBoolean(source.Entry)
                .ServerType = "ActiveDirectory"
                .ServerName = source.ActiveDirectoryDomain
                .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
                SetEditFlag(.EditFlag)
            End With
            Return dest
        End Function

        ''' <summary>
        ''' Turns Registered into Modified and leaves every other flag unchanged. Callers pass the
        ''' EditFlag property ByRef, which VB handles by reading the property, running the sub and
        ''' writing the result back.
        ''' </summary>
        Private Shared Sub SetEditFlag(ByRef enmEditFlag As v4.DataObjectV60.Device.Common.CEnumDefine.EEditFlag)
            Select Case enmEditFlag
                Case v4.DataObjectV60.Device.Common.CEnumDefine.EEditFlag.Registered
                    enmEditFlag = v4.DataObjectV60.Device.Common.CEnumDefine.EEditFlag.Modified
            End Select
        End Sub

#End Region

    End Class

End Namespace
