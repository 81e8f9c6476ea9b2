' Converts a V40 user-authentication setting into the V62 form. ConvertItem walks the common,
' authentication, track and public-user sections in turn. It copies plain values, turns V40 string
' switches into Booleans through CCommon.ChengeBoolean, and derives the V62 three-state function
' limits ("All", "BlackOnly", "Off") from the V40 flags. For server authentication it also builds
' the V62 list of authentication servers, using the ConvertList overloads to turn the V40 server
' setting and Active Directory domains into entries, and pads that list to twenty. SetEditFlag
' adjusts the edit flag of each server entry the overloads create.
Imports V40 = DRADEVIO.bt.psa.v4.DataObjectV40
Imports V62 = DRADEVIO.bt.psa.v4.DataObjectV62

Namespace V40toV62.UserAuth
Public Class CAuthSetting

    ''' <summary>
    ''' FpAuy変更領域変換処理
    ''' </summary>
    ''' <param name="source">変換元オブジェクト</param>
    ''' <param name="dest">変換先オブジェクト</param>
    ''' <returns>変換後オブジェクト</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertItem(ByVal source As V40.Device.UserAuth.CAuthSetting, ByRef dest As V62.Device.UserAuth.CAuthSetting) As V62.Device.UserAuth.CAuthSetting
        ' Loop counter shared by the domain copy loop and the server-list loops below.
        Dim i As Integer = 0

        ' インスタンス作成
        If (dest Is Nothing) Then
            ' When no target is supplied (CConvertDevice passes Nothing), a new setting is
            ' created; because dest is ByRef, the caller's variable then refers to it too.
            dest = New V62.Device.UserAuth.CAuthSetting
        End If

        With dest
            .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
            '-----------------------------------------------------------------------------------------
            ' CommonModeのコピー
            '-----------------------------------------------------------------------------------------
            With .CommonMode
                ' Each section is filled through With on dest's existing sub-objects, so dest must
                ' already hold them; their members are overwritten, and the sub-objects themselves
                ' are not replaced.
                .LimitAction = source.CommonMode.LimitAction
                .IsNoAuthPrintOn = Common.CCommon.ChengeBoolean(source.CommonMode.NoAuthPrintOn)
                .IsNoAuthPullScanOn = Common.CCommon.ChengeBoolean(source.CommonMode.NoAuthPullScanOn)
            End With

            '-----------------------------------------------------------------------------------------
            ' AuthModeのコピー
            '-----------------------------------------------------------------------------------------
            With .AuthMode
                ' The V40 auth type is kept in a local so the server-list step further down can
                ' test it for "Server".
                Dim AuthType As String = source.AuthMode.AuthType
                .AuthType = source.AuthMode.AuthType
                .IsListOn = Common.CCommon.ChengeBoolean(source.AuthMode.ListOn)
                .AssignedAuthUser = source.AuthMode.AssignedAuthUser
                .IsPublicUser = Common.CCommon.ChengeBoolean(source.AuthMode.PublicUser)
                .IsBoxAdmin = Common.CCommon.ChengeBoolean(source.AuthMode.BoxAdmin)

                '-------------------------------------------------------------------------------------
                ' ServerSettingのコピー
                '-------------------------------------------------------------------------------------
                With .ServerSetting
                    '---------------------------------------------------------------------------------
                    ' FunctionLimitのコピー
                    '---------------------------------------------------------------------------------
                    With .FunctionLimit
                        ' These Is* Booleans come from the V40 string switches. The "2" fields
                        ' below come instead from the V40 IsEnable* Boolean properties, so the two
                        ' sets read different source members.
                        .IsEnablePrint = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrint)
                        .IsEnableScan = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableScan)
                        .IsEnableFaxSend = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend)
                        .IsEnableCopy = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableCopy)
                        .IsEnablePrintSend = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend)
                        .IsEnableBox = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableBox)
                        .IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb
                        .IsEnableAddressManualInput = source.AuthMode.ServerSetting.FunctionLimit.IsEnableAddressManualInput

                        ' On the server side each "2" field has only two states: a True flag gives
                        ' "All" and anything else gives "Off"; "BlackOnly" is never produced here.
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

                    .ServerType = source.AuthMode.ServerSetting.ServerType
                    .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
                    .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
                    .NdsTree = source.AuthMode.ServerSetting.NdsTree
                    .NdsContext = source.AuthMode.ServerSetting.NdsContext
                    .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword

                    .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
                    .ActiveDirectoryDomainInfoList = New V62.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList
                    ' Every V40 Active Directory domain is copied into the V62 domain list,
                    ' whatever the auth type. The source list is expected to exist, because its
                    ' Count is read without a check.
                    For i = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                        .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Item(i), Nothing))
                    Next i
                    ' index is the next free position in the server list, counting from 1.
                    ' Starting at 1 means that, when no server entry is added, the padding loop
                    ' fills all positions from 1 to 20.
                    Dim index As Integer = 1
                    .AuthenticationServerInfoList = New DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth.Parameter.CAuthenticationServerInfoList
                    ' Only server authentication adds real entries. For any other auth type, or
                    ' for a server type outside the three cases, the list holds only blank padding
                    ' entries.
                    If AuthType = "Server" Then
                        Select Case source.AuthMode.ServerSetting.ServerType
                            Case "ActiveDirectory"
                                ' For Active Directory the default server is the default domain
                                ' name, whereas Nds and Ntlm use "1", the index of the single
                                ' entry built from the server setting.
                                .DefaultServer = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
                                ' The main domain becomes entry "1". At most the first 19 extra
                                ' domains follow it, each keeping its own V40 Index, and index
                                ' ends one past the last entry added.
                                .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                index = 2
                                For i = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                                    ' Example: with 3 domains there are 4 real entries, index
                                    ' reaches 5, and padding adds positions 5 to 20, giving 20
                                    ' entries. With 19 or more domains, index reaches 21 and no
                                    ' padding is added.
                                    If i < 19 Then
                                        .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Item(i)))
                                        index += 1
                                    End If
                                Next i
                            Case "Nds"
                                .DefaultServer = "1"
                                .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                index = 2
                            Case "Ntlm"
                                .DefaultServer = "1"
                                .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                index = 2
                        End Select
                    End If
                    ' Pads with blank entries whose Index is their position as text, from index up
                    ' to 20. Since index is always one more than the number of entries added, the
                    ' list ends with twenty entries; for example, Nds gives entry 1 plus blanks 2
                    ' to 20.
                    If index <= 20 Then
                        For i = index To 20
                            Dim obj As New DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth.Parameter.CAuthenticationServerInfo
                            obj.Index = i.ToString
                            .AuthenticationServerInfoList.Add(obj)
                        Next
                    End If
                End With
            End With

            '-----------------------------------------------------------------------------------------
            ' TrackModeのコピー
            '-----------------------------------------------------------------------------------------
            With .TrackMode
                ' Only the track type is carried across for track mode.
                .TrackType = source.TrackMode.TrackType
            End With

            '-----------------------------------------------------------------------------------------
            ' PublicUserSettingのコピー
            '-----------------------------------------------------------------------------------------
            With .PublicUserSetting
                ' The public user's identity fields, including the password, are copied as they
                ' are.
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

                '---------------------------------------------------------------------------------
                ' FunctionLimitのコピー
                '---------------------------------------------------------------------------------
                With .FunctionLimit
                    ' As on the server side, these Booleans come from the string switches. The
                    ' three-state fields below combine the V40 IsEnable* flags with the colour and
                    ' black-and-white print and send settings.
                    .IsEnablePrint = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrint)
                    .IsEnableScan = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableScan)
                    .IsEnablePrintSend = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrintSend)
                    .IsEnableCopy = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableCopy)
                    .IsEnableFaxSend = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableFaxSend)
                    .IsEnableBox = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableBox)
                    .IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb
                    .IsEnableAddressManualInput = source.PublicUserSetting.FunctionLimit.IsEnableAddressManualInput
                    ' Print, print-send and copy share one rule. Disabled gives "Off". Enabled
                    ' with colour print allowed gives "All". Enabled with only black-and-white
                    ' print gives "BlackOnly". Enabled with neither leaves dest's value as it was.
                    ' Example: IsEnablePrint True, ColorPrint.IsPrint False and BwPrint.IsPrint
                    ' True give "BlackOnly".
                    If source.PublicUserSetting.FunctionLimit.IsEnablePrint = True Then
                        ' These tests read the V40 ColorPrint and BwPrint IsPrint flags, not
                        ' dest's, because dest's print sections are filled only further down in
                        ' this method.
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

                    ' Scan and fax send depend on colour sending alone. Enabled with
                    ' ColorSend.IsSend True gives "All", enabled otherwise gives "BlackOnly", and
                    ' disabled gives "Off".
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

                '---------------------------------------------------------------------------------
                ' TotalPrintのコピー
                '---------------------------------------------------------------------------------
                With .TotalPrint
                    ' Limits are copied unchanged; only the on/off switches go through
                    ' ChengeBoolean.
                    .Limit = source.PublicUserSetting.TotalPrint.Limit
                    .IsLimitOn = Common.CCommon.ChengeBoolean(source.PublicUserSetting.TotalPrint.LimitOn)
                End With

                '-----------------------------------------------------------------------------------------
                ' BwPrintのコピー
                '-----------------------------------------------------------------------------------------
                With .BwPrint

                    .IsLimitOn = Common.CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.LimitOn)
                    .IsPrint = Common.CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.Print)
                    .Limit = source.PublicUserSetting.BwPrint.Limit
                End With

                '-----------------------------------------------------------------------------------------
                ' ColorPrintのコピー
                '-----------------------------------------------------------------------------------------
                With .ColorPrint
                    .IsLimitOn = Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.LimitOn)
                    .IsPrint = Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.Print)
                    .Limit = source.PublicUserSetting.ColorPrint.Limit
                End With

                '-----------------------------------------------------------------------------------------
                ' ColorSendのコピー
                '-----------------------------------------------------------------------------------------
                With .ColorSend
                    ' Only the send switch is carried over for colour sending.
                    .IsSend = Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorSend.Send)
                End With
            End With
        End With

        Return dest
    End Function

    ''' <summary>
    ''' CActiveDirectoryDomainInfoクラスのコピー
    ''' </summary>
    ''' <param name="source">変換元オブジェクト</param>
    ''' <param name="dest">変換先オブジェクト</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertList(ByVal source As V40.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, ByRef dest As V62.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As V62.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

        ' A target supplied by the caller is filled in place. Otherwise a new one is created, and
        ' the ByRef parameter also hands it back to the caller.
        If (dest Is Nothing) Then
            dest = New V62.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
        End If

        With dest
            .Index = source.Index
            .Entry = source.Entry
            .ActiveDirectoryDomain = source.ActiveDirectoryDomain
        End With

        Return dest
    End Function

    ''' <summary>
    ''' CServerSettingクラスのコピー
    ''' </summary>
    ''' <param name="source">変換元オブジェクト</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertList(ByVal source As V40.Device.UserAuth.Parameter.CServerSetting) As V62.Device.UserAuth.Parameter.CAuthenticationServerInfo
        ' Builds the first server entry (Index "1", marked as an entry) from the server setting.
        ' The server name comes from the field matching the server type: the AD domain, the NDS
        ' tree or the NTLM domain. Any other server type yields an item that keeps only its
        ' constructed defaults.
        Dim item As New DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth.Parameter.CAuthenticationServerInfo
        With item
            Select Case source.ServerType
                Case "ActiveDirectory"
                    .Index = "1"
                    .IsEntryInfo = True
                    .ServerName = source.ActiveDirectoryDomain
                    .ServerType = "ActiveDirectory"
                    .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
                    ' EditFlag is a property passed ByRef, so VB copies the adjusted value back
                    ' into the item after SetEditFlag returns.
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
        Return item
    End Function
    ''' <summary>
    ''' ActiveDirectoryDomainInfoからAuthenticationServerInfoへ変換する。
    ''' </summary>
    ''' <param name="source"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertList(ByVal source As V40.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As V62.Device.UserAuth.Parameter.CAuthenticationServerInfo
        Dim item As New DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth.Parameter.CAuthenticationServerInfo
        With item
            ' Unlike the server-setting overload, this entry keeps the V40 domain's own Index, and
            ' it takes IsEntryInfo from the Entry string, so an empty Entry gives False.
            .Index = source.Index
            .IsEntryInfo = Common.CCommon.ChengeBoolean(source.Entry)
            .ServerType = "ActiveDirectory"
            .ServerName = source.ActiveDirectoryDomain
            .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
            SetEditFlag(.EditFlag)
        End With
        Return item
    End Function
    Private Shared Sub SetEditFlag(ByRef enmEditFlag As V62.Device.Common.CEnumDefine.EEditFlag)
        ' A Deleted flag becomes Modified; every other value is left unchanged.
        Select Case enmEditFlag
            Case V62.Device.Common.CEnumDefine.EEditFlag.Deleted
                enmEditFlag = V62.Device.Common.CEnumDefine.EEditFlag.Modified

        End Select
    End Sub
End Class
End Namespace
