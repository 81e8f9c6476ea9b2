' Converts V322 user-authentication settings into the V53 form. ConvertItem goes through the
' source section by section: common mode, auth mode with its server setting, track mode and the
' public user. It copies values, turns text flags into Booleans through CCommon.ChengeBoolean, and
' derives the V53 "All", "BlackOnly" and "Off" function values. The ConvertList overloads turn one
' Active Directory domain, or the server setting, into V53 list entries. ConvertItem uses them to
' build the authentication server list, which always ends with exactly 20 entries. SetEditFlag
' adjusts the edit flag of each server entry these overloads create.
Imports DRADEVIO.bt.psa.v4.DataObjectV322.Device
Imports DataObjectV53 = DRADEVIO.bt.psa.v4.DataObjectV53
Imports Device = DRADEVIO.bt.psa.v4.DataObjectV322.Device
Imports DeviceV53 = DRADEVIO.bt.psa.v4.DataObjectV53.Device

Namespace V322toV53.UserAuth
    Public Class CAuthSetting

        ''' <summary>
        ''' ConvertItem（ユーザー認証情報）
        ''' </summary>
        ''' <param name="source">source</param>
        ''' <param name="dest">dest</param>
        Public Shared Function ConvertItem(ByVal source As Device.UserAuth.CAuthSetting _
                                         , ByRef dest As DeviceV53.UserAuth.CAuthSetting) As DeviceV53.UserAuth.CAuthSetting

            ' When dest is Nothing, a new V53 setting is created and also handed back to the
            ' caller through ByRef; otherwise the caller's object is filled in place. Every source
            ' section read below, including ServerSetting, its domain list and the
            ' PublicUserSetting sub-objects, must be non-Nothing, or a NullReferenceException is
            ' thrown.
            If dest Is Nothing Then
                dest = New DeviceV53.UserAuth.CAuthSetting
            End If
            ' Counter shared by both loops over the source's Active Directory domain list.
            Dim i As Integer = 0
            With dest
                ' The edit flag is mapped by name through CCommon.GetEditFlag.
                .EditFlag = DataConvertV612.UnityToUnity.V322toV53.Common.CCommon.GetEditFlag(source.EditFlag)
                '--------------------
                '共通情報
                '--------------------
                With .CommonMode
                    .LimitAction = source.CommonMode.LimitAction
                    ' V322 keeps these flags as text; an empty or Nothing value becomes False.
                    .IsNoAuthPrintOn = DataConvertV612.UnityToUnity.V322toV53.Common.CCommon.ChengeBoolean(source.CommonMode.NoAuthPrintOn)
                    .IsNoAuthPullScanOn = DataConvertV612.UnityToUnity.V322toV53.Common.CCommon.ChengeBoolean(source.CommonMode.NoAuthPullScanOn)
                End With

                '--------------------
                '認証情報
                '--------------------
                Dim enType As String
                ' The auth type is read once here so that, inside the nested With blocks below, it
                ' can decide whether the server list gets a real server entry.
                enType = source.AuthMode.AuthType
                With .AuthMode
                    .AuthType = source.AuthMode.AuthType
                    .IsListOn = DataConvertV612.UnityToUnity.V322toV53.Common.CCommon.ChengeBoolean(source.AuthMode.ListOn)
                    .AssignedAuthUser = source.AuthMode.AssignedAuthUser
                    .IsPublicUser = DataConvertV612.UnityToUnity.V322toV53.Common.CCommon.ChengeBoolean(source.AuthMode.PublicUser)
                    .IsBoxAdmin = DataConvertV612.UnityToUnity.V322toV53.Common.CCommon.ChengeBoolean(source.AuthMode.BoxAdmin)

                    '認証サーバー情報
                    With .ServerSetting
                        With .FunctionLimit
                            .IsEnablePrint = DataConvertV612.UnityToUnity.V322toV53.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrint)
                            .IsEnableScan = DataConvertV612.UnityToUnity.V322toV53.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableScan)
                            .IsEnableFaxSend = DataConvertV612.UnityToUnity.V322toV53.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend)
                            .IsEnableCopy = DataConvertV612.UnityToUnity.V322toV53.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableCopy)
                            .IsEnablePrintSend = DataConvertV612.UnityToUnity.V322toV53.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend)
                            .IsEnableBox = DataConvertV612.UnityToUnity.V322toV53.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableBox)
                            ' These two are already Boolean in the source and are copied
                            ' unchanged, unlike the text flags above.
                            .IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb
                            .IsEnableAddressManualInput = source.AuthMode.ServerSetting.FunctionLimit.IsEnableAddressManualInput

                            ' At the server level the V53 "2" values take only "All" or "Off".
                            ' They are read from the source's Boolean IsEnable properties, not
                            ' from the text flags converted above. For example, IsEnableCopy False
                            ' gives EnableCopy2 "Off" whatever EnableCopy holds.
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
                        ' The server type and per-type domain, tree and context values are copied
                        ' as they are.
                        .ServerType = source.AuthMode.ServerSetting.ServerType
                        .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
                        .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
                        .NdsTree = source.AuthMode.ServerSetting.NdsTree
                        .NdsContext = source.AuthMode.ServerSetting.NdsContext
                        .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword

                        .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
                        ' Every source domain is copied here with no count limit. Each one gets
                        ' its own new V53 object because Nothing is passed as dest. The source
                        ' list must exist, since its Count is read unconditionally, and an empty
                        ' list adds nothing.
                        .ActiveDirectoryDomainInfoList = New DeviceV53.UserAuth.Parameter.CActiveDirectoryDomainInfoList
                        For i = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                            .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(i), Nothing))
                        Next

                        ' nCount is the next index to pad from. It stays 1 when no server entry is
                        ' added, becomes 2 after the entry built from ServerSetting, and rises by
                        ' one for each domain added.
                        Dim nCount As Integer = 1

                        .AuthenticationServerInfoList = New DeviceV53.UserAuth.Parameter.CAuthenticationServerInfoList

                        '認証方式がサーバーのとき
                        If (enType = "Server") Then
                            'サーバー種別取得
                            Dim strUseServerType As String = source.AuthMode.ServerSetting.ServerType
                            ' Server types other than "ActiveDirectory", "Nds" and "Ntlm", or an
                            ' auth type other than "Server", add no entry here and leave
                            ' DefaultServer unchanged.
                            If (strUseServerType = "ActiveDirectory") Then
                                ' For Active Directory, DefaultServer takes the source's default
                                ' domain. Nds and Ntlm instead use "1", the index given to the
                                ' single entry built from ServerSetting.
                                .DefaultServer = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
                                .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                nCount = 2
                                'Active
                                For i = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                                    ' Only the first 19 domains are added, so together with the
                                    ' ServerSetting entry there are at most 20. For example, 25
                                    ' domains give 1 + 19 = 20 entries and nCount 21. These
                                    ' entries keep each domain's own Index text, not nCount.
                                    If (i < 19) Then
                                        .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(i)))
                                        nCount += 1
                                    End If
                                Next
                            ElseIf (strUseServerType = "Nds") Then
                                .DefaultServer = "1"
                                .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                nCount = 2
                            ElseIf (strUseServerType = "Ntlm") Then
                                .DefaultServer = "1"
                                .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                nCount = 2
                            End If
                        End If

                        ' Pads the list with empty entries indexed nCount through 20. Example:
                        ' Active Directory with 3 domains adds the ServerSetting entry and 3
                        ' domain entries, so nCount reaches 5 and entries "5" to "20" (16 of them)
                        ' follow, for 20 in all. Without a matching server type, nCount stays 1
                        ' and all 20 entries, "1" to "20", are empty.
                        If nCount <= 20 Then
                            For index As Integer = nCount To 20
                                Dim AuthInfo As New DeviceV53.UserAuth.Parameter.CAuthenticationServerInfo
                                AuthInfo.Index = index.ToString()
                                .AuthenticationServerInfoList.Add(AuthInfo)
                            Next
                        End If

                    End With
                End With

                With .TrackMode
                    ' Only the track type is carried over from the track mode.
                    .TrackType = source.TrackMode.TrackType
                End With

                '--------------------
                '公開ユーザ
                '--------------------
                With .PublicUserSetting
                    ' Public-user identity, password and track fields are copied unchanged.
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
                        ' The limit value is copied as is, while its on/off text becomes a
                        ' Boolean.
                        .IsLimitOn = DataConvertV612.UnityToUnity.V322toV53.Common.CCommon.ChengeBoolean(source.PublicUserSetting.TotalPrint.LimitOn)

                    End With

                    With .BwPrint
                        .IsLimitOn = DataConvertV612.UnityToUnity.V322toV53.Common.CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.LimitOn)
                        .IsPrint = DataConvertV612.UnityToUnity.V322toV53.Common.CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.Print)
                        .Limit = source.PublicUserSetting.BwPrint.Limit
                    End With

                    With .ColorPrint
                        .IsLimitOn = DataConvertV612.UnityToUnity.V322toV53.Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.LimitOn)
                        .IsPrint = DataConvertV612.UnityToUnity.V322toV53.Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.Print)
                        .Limit = source.PublicUserSetting.ColorPrint.Limit
                    End With

                    With .ColorSend
                        .IsSend = DataConvertV612.UnityToUnity.V322toV53.Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorSend.Send)
                    End With

                    With .FunctionLimit
                        .IsEnablePrint = DataConvertV612.UnityToUnity.V322toV53.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrint)
                        .IsEnableScan = DataConvertV612.UnityToUnity.V322toV53.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableScan)
                        .IsEnablePrintSend = DataConvertV612.UnityToUnity.V322toV53.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrintSend)
                        .IsEnableCopy = DataConvertV612.UnityToUnity.V322toV53.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableCopy)
                        .IsEnableFaxSend = DataConvertV612.UnityToUnity.V322toV53.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableFaxSend)
                        .IsEnableBox = DataConvertV612.UnityToUnity.V322toV53.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableBox)
                        ' These two are already Boolean in the source and are copied unchanged.
                        .IsEnableAddressManualInput = source.PublicUserSetting.FunctionLimit.IsEnableAddressManualInput
                        .IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb

                        ' Print, print-send and copy take their V53 value from the source's
                        ' Boolean ColorPrint.IsPrint and BwPrint.IsPrint. Colour allowed gives
                        ' "All"; otherwise black-and-white allowed gives "BlackOnly"; a disabled
                        ' function gives "Off". If the function is enabled but neither flag is
                        ' set, the value already in dest is left unchanged. Example: IsEnablePrint
                        ' True, ColorPrint.IsPrint False and BwPrint.IsPrint True give
                        ' "BlackOnly".
                        If source.PublicUserSetting.FunctionLimit.IsEnablePrint = True Then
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

                        ' Scan and fax send use ColorSend.IsSend instead and have no third case:
                        ' an enabled function is "All" when colour sending is allowed and
                        ' "BlackOnly" otherwise.
                        If source.PublicUserSetting.FunctionLimit.IsEnableScan = True Then
                            If source.PublicUserSetting.ColorSend.IsSend = True Then
                                .EnableScan2 = "All"
                            Else
                                .EnableScan2 = "BlackOnly"
                            End If
                        Else
                            .EnableScan2 = "Off"
                        End If

                        If source.PublicUserSetting.FunctionLimit.IsEnableCopy = True Then
                            If source.PublicUserSetting.ColorPrint.IsPrint = True Then
                                .EnableCopy2 = "All"
                            ElseIf source.PublicUserSetting.BwPrint.IsPrint = True Then
                                .EnableCopy2 = "BlackOnly"
                            End If
                        Else
                            .EnableCopy2 = "Off"
                        End If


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

            ' The returned object is the same one left in dest.
            Return dest

        End Function

        ''' <summary>
        ''' タイプ切り替えによる変更項目について、それぞれの設定を退避するセット値 
        ''' </summary>
        ''' <param name="source">source</param>
        Public Shared Function ConvertList(ByVal source As Device.UserAuth.Parameter.CActiveDirectoryDomainInfo _
                        , ByRef dest As DeviceV53.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DeviceV53.UserAuth.Parameter.CActiveDirectoryDomainInfo

            ' Copies the three fields of one domain into the V53 domain list item. A passed-in
            ' dest is filled and returned, while Nothing makes a new one.
            If dest Is Nothing Then
                dest = New DeviceV53.UserAuth.Parameter.CActiveDirectoryDomainInfo
            End If
            With dest
                .Index = source.Index
                .Entry = source.Entry
                .ActiveDirectoryDomain = source.ActiveDirectoryDomain
            End With

            Return dest
        End Function

        ''' <summary>
        ''' Builds the first server-list entry from the server setting, with index "1" and marked as
        ''' entered. ServerName takes the AD domain, NDS tree or NTLM domain to match ServerType.
        ''' For any other ServerType the entry is returned with only its constructor values.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As Device.UserAuth.Parameter.CServerSetting) As DeviceV53.UserAuth.Parameter.CAuthenticationServerInfo

            Dim AuthInfo As New DeviceV53.UserAuth.Parameter.CAuthenticationServerInfo
            With AuthInfo
                Select Case source.ServerType
                    Case "ActiveDirectory"
                        .Index = "1"
                        .IsEntryInfo = True
                        .ServerName = source.ActiveDirectoryDomain
                        .ServerType = "ActiveDirectory"
                        .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
                        ' SetEditFlag changes a Deleted flag on the new entry to Appended.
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
            Return AuthInfo
        End Function

        Public Shared Function ConvertList(ByVal source As Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DeviceV53.UserAuth.Parameter.CAuthenticationServerInfo

            Dim AuthInfo As New DeviceV53.UserAuth.Parameter.CAuthenticationServerInfo
            With AuthInfo
                .Index = source.Index
                ' Unlike the ServerSetting entry, entry status here comes from the domain's Entry
                ' text, so an empty Entry gives False.
                .IsEntryInfo = DataConvertV612.UnityToUnity.V322toV53.Common.CCommon.ChengeBoolean(source.Entry)
                .ServerType = "ActiveDirectory"
                .ServerName = source.ActiveDirectoryDomain

                .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
                ' SetEditFlag changes a Deleted flag on the new entry to Appended.
                SetEditFlag(.EditFlag)
            End With

            Return AuthInfo
        End Function

        ''' <summary>
        ''' Only Deleted is changed, to Appended; every other value is left as it was. When a
        ''' property is passed here ByRef, VB copies the new value back into that property after the
        ''' call.
        ''' </summary>
        Private Shared Sub SetEditFlag(ByRef enmEditFlag As DeviceV53.Common.CEnumDefine.EEditFlag)
            Select Case enmEditFlag
                Case DeviceV53.Common.CEnumDefine.EEditFlag.Deleted
                    enmEditFlag = DeviceV53.Common.CEnumDefine.EEditFlag.Appended
            End Select
        End Sub
    End Class


End Namespace
