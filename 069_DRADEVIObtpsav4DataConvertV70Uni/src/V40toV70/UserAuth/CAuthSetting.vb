' Converts V40 user-authentication settings into the V70 model, field by field. ConvertItem fills
' or creates the destination and maps the edit flag through CCommon.GetEditFlag. It turns text
' switches into Booleans with CCommon.ChengeBoolean and derives the V70 "All"/"BlackOnly"/"Off"
' function-limit strings from the source's Boolean flags. The ConvertList overloads each build one
' list entry: a copied Active Directory domain record, or an authentication-server entry made from
' the server setting or from a domain record. ConvertItem assembles those entries into a server
' list padded with blank entries up to index 20.
Option Strict On
Option Explicit On

Imports BT40 = DRADEVIO.bt.psa.v4.BackupV40
Imports BT70 = DRADEVIO.bt.psa.v4.BackupV70
Imports ED40 = DRADEVIO.bt.psa.v4.DataObjectV40
Imports ED70 = DRADEVIO.bt.psa.v4.DataObjectV70
Imports DRADEVIO.bt.psa.v4.DataObjectV70.Device.Common.CEnumDefine
Imports DRADEVIO.bt.psa.v4.BackupV70.Device.Common.CEnumDefine

Namespace V40toV70.UserAuth
Public Class CAuthSetting
    ''' <summary>
    ''' Writes into the caller's object when one is passed; otherwise it creates one and returns it
    ''' through the ByRef parameter as well as the return value. Nested objects such as CommonMode,
    ''' AuthMode.ServerSetting and PublicUserSetting are written through, not replaced, so they must
    ''' be non-null on dest.
    ''' </summary>
    Public Shared Function ConvertItem(source As ED40.Device.UserAuth.CAuthSetting,
                                       ByRef dest As ED70.Device.UserAuth.CAuthSetting) _
                                                                    As ED70.Device.UserAuth.CAuthSetting

        If (dest Is Nothing) Then
            dest = New ED70.Device.UserAuth.CAuthSetting()
        End If

        With dest
            ' The edit state is translated by name through the shared helper, not copied, because
            ' the V40 and V70 enums are separate types.
            .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

            With .CommonMode
                .LimitAction = source.CommonMode.LimitAction
                ' V40 keeps these switches as text such as "ON", "1" or "True". ChengeBoolean
                ' turns them into the V70 Boolean properties, and an empty or missing value
                ' becomes False.
                .IsNoAuthPrintOn = Common.CCommon.ChengeBoolean(source.CommonMode.NoAuthPrintOn)
                .IsNoAuthPullScanOn = Common.CCommon.ChengeBoolean(source.CommonMode.NoAuthPullScanOn)
            End With

            With .AuthMode
                ' The auth type is captured in a local here. The later check runs inside With
                ' .ServerSetting, where .AuthType would no longer refer to AuthMode.
                Dim showType As String = source.AuthMode.AuthType
                .AuthType = source.AuthMode.AuthType
                .IsListOn = Common.CCommon.ChengeBoolean(source.AuthMode.ListOn)
                .AssignedAuthUser = source.AuthMode.AssignedAuthUser
                .IsPublicUser = Common.CCommon.ChengeBoolean(source.AuthMode.PublicUser)
                .IsBoxAdmin = Common.CCommon.ChengeBoolean(source.AuthMode.BoxAdmin)
                ' One counter serves the domain-copy loop, the capped server-entry loop and the
                ' padding loop, and each loop resets it.
                Dim i As Integer

                With .ServerSetting
                    With .FunctionLimit
                        ' The V70 Is* flags come from the source's text fields. The V70 "2"
                        ' strings further down are derived from the source's separate Boolean Is*
                        ' properties, so the two can disagree if the source fields disagree.
                        .IsEnablePrint = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrint)
                        .IsEnableScan = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableScan)
                        .IsEnableFaxSend = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend)
                        .IsEnableCopy = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableCopy)
                        .IsEnablePrintSend = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend)
                        .IsEnableBox = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableBox)
                        ' These two are already Booleans in V40 and are copied without conversion.
                        .IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb
                        .IsEnableAddressManualInput = source.AuthMode.ServerSetting.FunctionLimit.IsEnableAddressManualInput

                        ' For the server setting, the derived strings only take "All" or "Off".
                        ' The colour-dependent "BlackOnly" value is produced only in the
                        ' public-user section below.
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

                    .ServerType = source.AuthMode.ServerSetting.ServerType
                    .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
                    .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
                    .NdsTree = source.AuthMode.ServerSetting.NdsTree
                    .NdsContext = source.AuthMode.ServerSetting.NdsContext
                    .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword
                    .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
                    ' A fresh list replaces whatever dest held, so converting into the same dest
                    ' twice does not append duplicate domains.
                    .ActiveDirectoryDomainInfoList = New ED70.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList()

                    ' Every domain is copied with no cap, unlike the server list below. Passing
                    ' Nothing makes ConvertList create a new V70 record for each element.
                    For i = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                        .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(i), Nothing))
                    Next

                    ' index holds the number of the next free server-list slot. It stays 1 when no
                    ' server entry is added, so all 20 slots are padded.
                    Dim index As Int32 = 1
                    .AuthenticationServerInfoList = New ED70.Device.UserAuth.Parameter.CAuthenticationServerInfoList()

                    '認証モード　Server、かつ　サーバタイプ　ADSの場合、ドメインも設定
                    If showType = "Server" Then
                        ' Only these three server types add a server-derived entry. Any other
                        ' type, or an auth type other than "Server", leaves the list for padding
                        ' alone.
                        Select Case source.AuthMode.ServerSetting.ServerType
                            Case "ActiveDirectory"
                                ' Slot 1 always comes from the server setting itself; the domain
                                ' records follow from slot 2.
                                .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                index = 2

                                For i = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                                    ' At most 19 domains are added, so the list never exceeds 20
                                    ' entries. With 3 domains, index goes from 2 to 5. With 25
                                    ' domains, only the first 19 are added and index ends at 21,
                                    ' so no padding follows.
                                    If i < 19 Then
                                        .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(i)))
                                        index = index + 1
                                    End If
                                Next
                            ' Nds and Ntlm add only the server-setting entry, leaving slots 2 to
                            ' 20 for padding.
                            Case "Nds"
                                .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                index = 2
                            Case "Ntlm"
                                .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                index = 2
                        End Select
                    End If
                    ' Padding fills the list up to slot 20. For example, Active Directory with 3
                    ' domains ends at index 5, so 16 blank entries numbered 5 to 20 are added, for
                    ' 20 in total.
                    If (index <= 20) Then
                        For i = index To 20
                            Dim value As ED70.Device.UserAuth.Parameter.CAuthenticationServerInfo
                            value = New ED70.Device.UserAuth.Parameter.CAuthenticationServerInfo()
                            ' Blank entries carry only their slot number as text; every other
                            ' field keeps the V70 constructor's defaults.
                            value.Index = i.ToString()
                            .AuthenticationServerInfoList.Add(value)
                        Next
                    End If
                End With
            End With

            ' The track type is a plain value copied across unchanged.
            .TrackMode.TrackType = source.TrackMode.TrackType

            With .PublicUserSetting
                ' These identity and track fields have the same representation in both versions
                ' and are copied directly.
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
                    ' As in the server section, the Is* flags come from the V40 text fields, while
                    ' the "2" strings below read the V40 Boolean properties.
                    .IsEnablePrint = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrint)
                    .IsEnableScan = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableScan)
                    .IsEnablePrintSend = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrintSend)
                    .IsEnableCopy = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableCopy)
                    .IsEnableFaxSend = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableFaxSend)
                    .IsEnableBox = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableBox)
                    .IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb
                    .IsEnableAddressManualInput = source.PublicUserSetting.FunctionLimit.IsEnableAddressManualInput

                    ' When print is enabled, colour printing takes precedence. If
                    ' ColorPrint.IsPrint is true the result is "All"; otherwise, if only
                    ' BwPrint.IsPrint is true, the result is "BlackOnly". These read the source's
                    ' Boolean properties, not the V70 values converted later in this method.
                    If source.PublicUserSetting.FunctionLimit.IsEnablePrint Then
                        If source.PublicUserSetting.ColorPrint.IsPrint Then
                            .EnablePrint2 = "All"
                        ElseIf (source.PublicUserSetting.BwPrint.IsPrint) Then
                            .EnablePrint2 = "BlackOnly"
                        End If
                    Else
                        .EnablePrint2 = "Off"
                    End If

                    If source.PublicUserSetting.FunctionLimit.IsEnablePrintSend Then
                        If source.PublicUserSetting.ColorPrint.IsPrint Then
                            .EnablePrintSend2 = "All"
                        ElseIf (source.PublicUserSetting.BwPrint.IsPrint) Then
                            .EnablePrintSend2 = "BlackOnly"
                        End If
                    Else
                        .EnablePrintSend2 = "Off"
                    End If

                    If source.PublicUserSetting.FunctionLimit.IsEnableScan Then
                        ' Scan and fax decide on colour sending alone. When sending is enabled, a
                        ' false ColorSend.IsSend gives "BlackOnly" rather than leaving the value
                        ' unset.
                        If source.PublicUserSetting.ColorSend.IsSend Then
                            .EnableScan2 = "All"
                        Else
                            .EnableScan2 = "BlackOnly"
                        End If
                    Else
                        .EnableScan2 = "Off"
                    End If

                    If source.PublicUserSetting.FunctionLimit.IsEnableCopy Then
                        If source.PublicUserSetting.ColorPrint.IsPrint Then
                            .EnableCopy2 = "All"
                        ElseIf (source.PublicUserSetting.BwPrint.IsPrint) Then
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

                With .TotalPrint
                    .Limit = source.PublicUserSetting.TotalPrint.Limit
                    ' The numeric limit is copied as is, while its on/off switch goes through the
                    ' text-to-Boolean conversion.
                    .IsLimitOn = Common.CCommon.ChengeBoolean(source.PublicUserSetting.TotalPrint.LimitOn)
                End With

                With .BwPrint
                    .IsLimitOn = Common.CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.LimitOn)
                    ' The source keeps both a text Print field and a Boolean IsPrint. The
                    ' destination flag is rebuilt from the text field here.
                    .IsPrint = Common.CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.Print)
                    .Limit = source.PublicUserSetting.BwPrint.Limit
                End With

                With .ColorPrint
                    .IsLimitOn = Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.LimitOn)
                    .IsPrint = Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.Print)
                    .Limit = source.PublicUserSetting.ColorPrint.Limit
                End With

                ' Colour sending has only a switch, with no limit, so it is the single field
                ' converted for ColorSend.
                .ColorSend.IsSend = Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorSend.Send)
            End With
        End With

        Return dest
    End Function

    ''' <summary>
    ''' Copies one Active Directory domain record into the V70 domain list, keeping Index and Entry
    ''' in the same form. Like ConvertItem, it fills the caller's object or creates one when Nothing
    ''' is passed.
    ''' </summary>
    Public Shared Function ConvertList(ByVal source As ED40.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, _
                                        ByRef dest As ED70.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) _
                                                                            As ED70.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
        If dest Is Nothing Then
            dest = New ED70.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo()
        End If

        With dest
            .Index = source.Index
            .Entry = source.Entry
            .ActiveDirectoryDomain = source.ActiveDirectoryDomain
        End With

        Return dest
    End Function

    ''' <summary>
    ''' Builds the first authentication-server entry from the V40 server setting. Active Directory
    ''' and Ntlm use their domain as the server name and claim slot "1".
    ''' </summary>
    Public Shared Function ConvertList(
                    ByVal source As ED40.Device.UserAuth.Parameter.CServerSetting) As ED70.Device.UserAuth.Parameter.CAuthenticationServerInfo
        Dim dest As New ED70.Device.UserAuth.Parameter.CAuthenticationServerInfo()
        With dest

            ' A server type outside these three cases returns an entry with only the constructor's
            ' defaults.
            Select Case (source.ServerType)

                Case "ActiveDirectory"
                    .Index = "1"
                    .IsEntryInfo = True
                    .ServerName = source.ActiveDirectoryDomain
                    .ServerType = "ActiveDirectory"
                    .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
                    ' EditFlag is passed ByRef, so VB copies the value back into .EditFlag after
                    ' the call returns.
                    SetEditFlag(.EditFlag)
                Case "Nds"
                    ' The Nds entry is marked as not an entry and gets no server name or domain
                    ' fields.
                    .IsEntryInfo = False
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

        Return dest
    End Function

    ''' <summary>
    ''' Turns one V40 Active Directory domain record into a V70 authentication-server entry. The
    ''' record keeps its own Index, which is why the caller only counts slots instead of numbering
    ''' them.
    ''' </summary>
    Public Shared Function ConvertList(
        ByVal source As ED40.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As ED70.Device.UserAuth.Parameter.CAuthenticationServerInfo
        Dim dest As New ED70.Device.UserAuth.Parameter.CAuthenticationServerInfo() With {
        .Index = source.Index,
        .IsEntryInfo = Common.CCommon.ChengeBoolean(source.Entry),
        .ServerType = "ActiveDirectory",
        .ServerName = source.ActiveDirectoryDomain
        }
        dest.ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain

        SetEditFlag(dest.EditFlag)

        Return dest
    End Function

    ''' <summary>
    ''' Takes the flag ByRef so that callers can pass a property. Only the Appended value is
    ''' matched, and it is assigned the same value; any other state is left unchanged.
    ''' </summary>
    Private Shared Sub SetEditFlag(ByRef enmEditFlag As ED70.Device.Common.CEnumDefine.EEditFlag)
        Select Case enmEditFlag
            Case ED70.Device.Common.CEnumDefine.EEditFlag.Appended
                enmEditFlag = ED70.Device.Common.CEnumDefine.EEditFlag.Appended
        End Select
    End Sub

End Class
End Namespace
