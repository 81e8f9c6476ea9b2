' Converts V34 user-authentication settings into the V53 object model. ConvertItem walks the V34
' tree section by section: it translates the edit flag through CCommon.GetEditFlag, turns string
' switches into Booleans with CCommon.ChengeBoolean, and derives the V53 grade strings (All,
' BlackOnly, Off) from the V34 flags. It hands Active Directory domain entries and
' authentication-server entries to the ConvertList overloads, and those overloads pass each new
' server entry's edit flag through SetEditFlag. The V53 authentication-server list always ends up
' with twenty indexed slots.
Option Strict On
Option Explicit On
Option Infer Off

Imports DRADEVIO.bt.psa.v4.DataConvertV71.UnityToUnity.V34toV53.Common
Imports V34Param = DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.Parameter
Imports V53Param = DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter

Namespace V34toV53.UserAuth
''' <summary>
''' Stateless: every member is Shared and works only on its arguments.
''' </summary>
Public Class CAuthSetting

    ''' <summary>
    ''' 逆変換
    ''' </summary>
    ''' <param name="source">[IN]V3.3.X(V34)用データ</param>
    ''' <param name="dest">[OUT]ユニティV5.3用データオブジェクト</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertItem(ByVal source As DataObjectV34.Device.UserAuth.CAuthSetting, _
                                        ByRef dest As DataObjectV53.Device.UserAuth.CAuthSetting _
                                       ) As DataObjectV53.Device.UserAuth.CAuthSetting
        Dim nCounter As Int32 = 0
        ' dest is ByRef, so a caller passing Nothing receives the new object, which is also
        ' returned. An existing dest is overwritten field by field, and its two server lists are
        ' replaced with new ones.
        If (dest Is Nothing) Then
            dest = New DataObjectV53.Device.UserAuth.CAuthSetting
        End If

        Dim strTemp As String
        With dest
            .EditFlag = CCommon.GetEditFlag(source.EditFlag)

            '■基本設定
            With .CommonMode
                ' V34 keeps on/off switches as strings and V53 keeps them as Booleans, so each
                ' switch goes through ChengeBoolean, where an empty string means False;
                ' LimitAction is copied unchanged.
                .LimitAction = source.CommonMode.LimitAction
                .IsNoAuthPrintOn = CCommon.ChengeBoolean(source.CommonMode.NoAuthPrintOn)
                .IsNoAuthPullScanOn = CCommon.ChengeBoolean(source.CommonMode.NoAuthPullScanOn)
            End With

            '■認証機能設定
            With .AuthMode
                ' strTemp keeps the V34 AuthType so that, later inside the ServerSetting block,
                ' only "Server" authentication fills the server list from the V34 server settings.
                strTemp = source.AuthMode.AuthType
                .AuthType = source.AuthMode.AuthType
                .IsListOn = CCommon.ChengeBoolean(source.AuthMode.ListOn)
                .AssignedAuthUser = source.AuthMode.AssignedAuthUser
                .IsPublicUser = CCommon.ChengeBoolean(source.AuthMode.PublicUser)
                .IsBoxAdmin = CCommon.ChengeBoolean(source.AuthMode.BoxAdmin)
                With .ServerSetting
                    Dim limit As V53Param.CFunctionLimit
                    ' In the server-level limits, the Boolean IsEnable fields come from V34's
                    ' string switches, while the grade strings ending in 2 come from V34's own
                    ' Boolean flags. Unlike the public-user limits below, the server level uses
                    ' only All and Off.
                    limit = .FunctionLimit
                    limit.IsEnablePrint = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrint)
                    limit.IsEnableScan = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableScan)
                    limit.IsEnableFaxSend = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend)
                    limit.IsEnableCopy = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableCopy)
                    limit.IsEnablePrintSend = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend)
                    limit.IsEnableBox = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableBox)
                    ' Address manual input and scan-to-USB are already Boolean in V34 and are
                    ' copied as they are.
                    limit.IsEnableAddressManualInput = source.AuthMode.ServerSetting.FunctionLimit.IsEnableAddressManualInput
                    limit.IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb

                    If source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = True Then
                        limit.EnableCopy2 = "All"
                    Else
                        limit.EnableCopy2 = "Off"
                    End If
                    If source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = True Then
                        limit.EnableScan2 = "All"
                    Else
                        limit.EnableScan2 = "Off"
                    End If
                    If source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = True Then
                        limit.EnablePrintSend2 = "All"
                    Else
                        limit.EnablePrintSend2 = "Off"
                    End If
                    If source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = True Then
                        limit.EnableFaxSend2 = "All"
                    Else
                        limit.EnableFaxSend2 = "Off"
                    End If
                    If source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = True Then
                        limit.EnablePrint2 = "All"
                    Else
                        limit.EnablePrint2 = "Off"
                    End If
                    limit = Nothing

                    .ServerType = source.AuthMode.ServerSetting.ServerType
                    .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
                    .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
                    .NdsTree = source.AuthMode.ServerSetting.NdsTree
                    .NdsContext = source.AuthMode.ServerSetting.NdsContext
                    .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword
                    .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
                    ' The domain list is rebuilt rather than merged, keeping the V34 order.
                    ' Passing Nothing as dest selects the two-argument ConvertList overload, which
                    ' copies Index, Entry and domain verbatim. An empty V34 list runs 0 To -1 and
                    ' adds nothing.
                    .ActiveDirectoryDomainInfoList = New V53Param.CActiveDirectoryDomainInfoList
                    For nCounter = 0 To CInt(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count) - 1
                        .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(nCounter), Nothing))
                    Next

                    ' nCount is the Index the first padding slot will take; it stays 1 when no V34
                    ' server entry is copied.
                    Dim nCount As Int32 = 1

                    .AuthenticationServerInfoList = New V53Param.CAuthenticationServerInfoList
                    ' Only Server authentication with a recognised ServerType copies entries. Any
                    ' other AuthType or ServerType leaves the list empty, so the padding below
                    ' fills slots 1 to 20 with blank entries.
                    If strTemp = "Server" Then
                        Select Case source.AuthMode.ServerSetting.ServerType
                            Case "ActiveDirectory"
                                ' For Active Directory the default server is named by its domain
                                ' string, while Nds and Ntlm point at slot "1", the entry built
                                ' from the server setting.
                                .DefaultServer = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
                                .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                nCount = 2

                                ' Slot 1 holds the primary domain and the extra domains follow it,
                                ' capped at 19 so the list never passes 20. For example, 3 domains
                                ' give entries 1 to 4 and leave nCount at 5, while 25 domains add
                                ' only the first 19 and leave nCount at 21.
                                For nCounter = 0 To CInt(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count) - 1
                                    If nCounter < 19 Then
                                        .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(nCounter)))
                                        nCount = nCount + 1
                                    End If
                                Next
                            Case "Nds"
                                .DefaultServer = "1"
                                .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                nCount = 2
                            Case "Ntlm"
                                .DefaultServer = "1"
                                .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                nCount = 2
                        End Select
                    End If

                    Dim setVolumeInfo As V53Param.CAuthenticationServerInfo
                    ' Pads the list to 20 with empty entries numbered nCount to 20. After 3
                    ' domains that is slots 5 to 20 (16 entries), after Nds or Ntlm it is slots 2
                    ' to 20, and nCount 21 skips padding. Padding numbers continue from the
                    ' running count, not from the Index values the copied domain entries carry.
                    If nCount <= 20 Then
                        For nCounter = nCount To 20
                            setVolumeInfo = New V53Param.CAuthenticationServerInfo
                            setVolumeInfo.Index = nCounter.ToString
                            .AuthenticationServerInfoList.Add(setVolumeInfo)
                        Next
                    End If
                End With
            End With
            With .TrackMode
                .TrackType = source.TrackMode.TrackType
            End With
            With .PublicUserSetting
                ' Public-user identity and tracking fields are copied unchanged.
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
                    .IsEnablePrint = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrint)
                    .IsEnableScan = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableScan)
                    .IsEnablePrintSend = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrintSend)
                    .IsEnableCopy = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableCopy)
                    .IsEnableFaxSend = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableFaxSend)
                    .IsEnableBox = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableBox)
                    .IsEnableAddressManualInput = source.PublicUserSetting.FunctionLimit.IsEnableAddressManualInput
                    .IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb

                    ' The public user's grades read the V34 colour and monochrome flags. Print,
                    ' print-send and copy give All when colour print is allowed, otherwise
                    ' BlackOnly when monochrome print is allowed. With neither allowed the field
                    ' is not assigned and keeps its existing value, and a disabled function gives
                    ' Off.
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
                    ' Scan and fax-send depend only on colour sending: All when it is allowed,
                    ' otherwise BlackOnly, with no monochrome flag consulted.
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

                With .TotalPrint
                    ' Limit values copy unchanged; only the LimitOn switches become Booleans.
                    .Limit = source.PublicUserSetting.TotalPrint.Limit
                    .IsLimitOn = CCommon.ChengeBoolean(source.PublicUserSetting.TotalPrint.LimitOn)
                End With

                ' The grades above were read from the V34 objects, so converting BwPrint and
                ' ColorPrint after them does not change those grades.
                With .BwPrint
                    .IsLimitOn = CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.LimitOn)
                    .IsPrint = CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.Print)
                    .Limit = source.PublicUserSetting.BwPrint.Limit
                End With
                With .ColorPrint
                    .IsLimitOn = CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.LimitOn)
                    .IsPrint = CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.Print)
                    .Limit = source.PublicUserSetting.ColorPrint.Limit
                End With
                ' Only the send switch of the colour-send settings is carried over.
                .ColorSend.IsSend = CCommon.ChengeBoolean(source.PublicUserSetting.ColorSend.Send)
            End With
        End With

        Return dest
    End Function
    ''' <summary>
    ''' 逆変換
    ''' </summary>
    ''' <param name="source">[IN]V3.3.X(V34)用データ</param>
    ''' <param name="dest">[OUT]ユニティV5.3用データオブジェクト</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertList(ByVal source As V34Param.CActiveDirectoryDomainInfo, _
                                       ByRef dest As V53Param.CActiveDirectoryDomainInfo _
                                      ) As V53Param.CActiveDirectoryDomainInfo
        ' Entry stays in its V34 form here, unlike the one-argument overload, which turns it into
        ' IsEntryInfo through ChengeBoolean. As in ConvertItem, dest is ByRef and is created when
        ' Nothing.
        If (dest Is Nothing) Then
            dest = New V53Param.CActiveDirectoryDomainInfo
        End If

        With dest
            .Index = source.Index
            .Entry = source.Entry
            .ActiveDirectoryDomain = source.ActiveDirectoryDomain
        End With
        Return dest
    End Function
    ''' <summary>
    ''' 逆変換
    ''' </summary>
    ''' <param name="source">[IN]V3.3.X(V34)用データ</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertList(ByVal source As V34Param.CServerSetting) As V53Param.CAuthenticationServerInfo
        Dim dest As V53Param.CAuthenticationServerInfo
        dest = New V53Param.CAuthenticationServerInfo

        With dest
            ' Builds the slot-1 server entry from the single V34 server setting, with ServerName
            ' taken from the AD domain, NDS tree or NTLM domain by type. Any other ServerType
            ' returns a new entry with none of these fields set, though ConvertItem calls this
            ' only for the three listed types.
            Select Case source.ServerType
                Case "ActiveDirectory"
                    .Index = "1"
                    .IsEntryInfo = True
                    .ServerName = source.ActiveDirectoryDomain
                    .ServerType = "ActiveDirectory"
                    .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
                    ' The new entry's edit flag passes through SetEditFlag, so a starting value of
                    ' Registered becomes Modified.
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
        Return dest
    End Function
    ''' <summary>
    ''' 逆変換
    ''' </summary>
    ''' <param name="source">[IN]V3.3.X(V34)用データ</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertList(ByVal source As V34Param.CActiveDirectoryDomainInfo) As V53Param.CAuthenticationServerInfo
        Dim dest As V53Param.CAuthenticationServerInfo
        dest = New V53Param.CAuthenticationServerInfo

        With dest
            ' Index follows the source entry, not the position in the list.
            .Index = source.Index
            ' Entry is a V34 string switch, so an empty value gives IsEntryInfo False.
            .IsEntryInfo = CCommon.ChengeBoolean(source.Entry)
            .ServerType = "ActiveDirectory"
            .ServerName = source.ActiveDirectoryDomain
            .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
            SetEditFlag(.EditFlag)
        End With

        Return dest
    End Function

    ''' <summary>
    ''' ※EditFlagの内部動作再定義
    ''' </summary>
    ''' <param name="enmEditFlag"></param>
    ''' <remarks></remarks>
    Private Shared Sub SetEditFlag(ByRef enmEditFlag As DataObjectV53.Device.Common.CEnumDefine.EEditFlag)
        ' Only Registered is rewritten, to Modified, and every other value is left as passed.
        ' Because the argument is ByRef, the caller's field, here a new server entry's EditFlag,
        ' changes in place.
        Select Case enmEditFlag
            Case DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Registered
                enmEditFlag = DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Modified
        End Select
    End Sub

End Class
End Namespace
