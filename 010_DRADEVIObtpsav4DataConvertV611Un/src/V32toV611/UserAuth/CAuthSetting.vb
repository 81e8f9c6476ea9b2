' Converts the older user-authentication settings into the newer form. ConvertItem walks the
' common mode, auth mode, server setting, track mode and public user sections. It turns string
' flags into Booleans through CCommon and derives the newer All/BlackOnly/Off permission strings
' from the source's Boolean flags. It also builds an authentication server list of up to twenty
' slots. The three ConvertList overloads build list entries: one copies a domain entry into the
' domain list, one builds the primary server entry from the server setting, and one turns a domain
' entry into a server entry; SetEditFlag turns Registered into Appended on the server entries
' built.
Imports DRADEVIO.bt.psa.v4.DataObjectV611.Device

Namespace V32toV611.UserAuth
''' <summary>
''' CAuthSettingクラス 変換クラス
''' </summary>
''' <remarks></remarks>
Public Class CAuthSetting

    ''' <summary>
    ''' 旧データセットから新データセットへのデータコピー用プロパティオブジェクトセットクラス
    ''' </summary>
    ''' <param name="source">旧データセット</param>
    ''' <param name="dest">新データセット</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertItem(ByVal source As psa.v3.DataObjectV32.Device.UserAuth.CAuthSetting, ByRef dest As psa.v4.DataObjectV611.Device.UserAuth.CAuthSetting) As v4.DataObjectV611.Device.UserAuth.CAuthSetting
        ' iCnt is the counter for all three loops below, and each loop resets it in its For
        ' header.
        Dim iCnt As Integer = 0
        Dim strAuthType As String
        ' Holder for the ByRef dest argument of the domain ConvertList overload; it is cleared
        ' before each call.
        Dim sabdmd As v4.DataObjectV611.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

        ' Next free slot number, counted from 1, in AuthenticationServerInfoList; the padding step
        ' reads it to decide where blank entries start.
        Dim intServerInfoListIndex As Integer
        Dim objServerInfolist As DataObjectV611.Device.UserAuth.Parameter.CAuthenticationServerInfo

        ' When the caller passes Nothing, its variable receives the new object through ByRef;
        ' otherwise the given object is overwritten field by field.
        If dest Is Nothing Then
            dest = New v4.DataObjectV611.Device.UserAuth.CAuthSetting
        End If

        ' The nested With blocks write into the sub-objects that dest already holds, such as
        ' CommonMode and AuthMode; this method does not create them.
        With dest
            'EditFlag
            .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

            'CommonMode
            With .CommonMode
                .LimitAction = source.CommonMode.LimitAction
                ' String flags from the source go through ChengeBoolean, so an empty or Nothing
                ' value becomes False instead of throwing.
                .IsNoAuthPrintOn = Common.CCommon.ChengeBoolean(source.CommonMode.NoAuthPrintOn)
                .IsNoAuthPullScanOn = Common.CCommon.ChengeBoolean(source.CommonMode.NoAuthPullScanOn)
            End With

            'AuthMode
            With .AuthMode
                ' AuthType is kept in a local because the server list step further down branches
                ' on it.
                strAuthType = source.AuthMode.AuthType
                .AuthType = source.AuthMode.AuthType
                .IsListOn = Common.CCommon.ChengeBoolean(source.AuthMode.ListOn)
                .AssignedAuthUser = source.AuthMode.AssignedAuthUser
                .IsPublicUser = Common.CCommon.ChengeBoolean(source.AuthMode.PublicUser)
                .IsBoxAdmin = Common.CCommon.ChengeBoolean(source.AuthMode.BoxAdmin)
                'ServerSetting
                With .ServerSetting
                    'FunctionLimit
                    With .FunctionLimit
                        .IsEnablePrint = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrint)
                        .IsEnableScan = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableScan)
                        .IsEnableFaxSend = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend)
                        .IsEnableCopy = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableCopy)
                        .IsEnablePrintSend = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend)
                        .IsEnableBox = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableBox)

                        ' This flag is already Boolean in the source and is copied without
                        ' conversion.
                        .IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb

                        ' In server mode each of the five permission strings is only All or Off.
                        ' It is derived from the source's Boolean Is flag, not from the string
                        ' flag converted just above.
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
                    .ServerType = source.AuthMode.ServerSetting.ServerType
                    .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
                    .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
                    .NdsTree = source.AuthMode.ServerSetting.NdsTree
                    .NdsContext = source.AuthMode.ServerSetting.NdsContext
                    .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword
                    .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain

                    'ActiveDirectoryDomainInfoList
                    .ActiveDirectoryDomainInfoList = New v4.DataObjectV611.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList
                    ' Each source domain entry becomes a new destination entry. sabdmd is reset to
                    ' Nothing first because the overload fills a dest it is given, so without the
                    ' reset every pass would overwrite and re-add the same object. An empty source
                    ' list leaves the new list empty.
                    For iCnt = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                        sabdmd = Nothing
                        .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(iCnt), sabdmd))
                    Next

                    ' Slot 1 is the first free slot, so if no server entry is added below, padding
                    ' fills slots 1 through 20.
                    intServerInfoListIndex = 1

                    'AuthenticationServerInfoList
                    .AuthenticationServerInfoList = New v4.DataObjectV611.Device.UserAuth.Parameter.CAuthenticationServerInfoList
                    ' Server entries are built only for AuthType "Server". Any other type, or a
                    ' ServerType that matches no Case, leaves the list to be filled with blank
                    ' entries only.
                    If strAuthType = "Server" Then

                        Select Case source.AuthMode.ServerSetting.ServerType
                            Case "ActiveDirectory"
                                ' The primary Active Directory entry built from the server setting
                                ' takes slot 1 with Index "1".
                                .AuthenticationServerInfoList.Add(CAuthSetting.ConvertList(source.AuthMode.ServerSetting))
                                intServerInfoListIndex = 2
                                For iCnt = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                                    ' At most 19 domain entries are added (iCnt 0 to 18), filling
                                    ' slots 2 to 20. Example: with 25 domains, 19 entries are
                                    ' added, the counter ends at 21 and no padding follows. The
                                    ' remaining domains are left out of this list but stay in
                                    ' ActiveDirectoryDomainInfoList.
                                    If iCnt < 19 Then
                                        ' These entries keep the source domain's own Index string,
                                        ' not the slot number counted here.
                                        .AuthenticationServerInfoList.Add(CAuthSetting.ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(iCnt)))
                                        intServerInfoListIndex += 1
                                    End If
                                Next
                            Case "Nds"
                                ' For Nds the primary entry gets only IsEntryInfo False and the
                                ' edit flag; no Index, name or type is set on it.
                                .AuthenticationServerInfoList.Add(CAuthSetting.ConvertList(source.AuthMode.ServerSetting))
                                intServerInfoListIndex = 2
                            Case "Ntlm"
                                .AuthenticationServerInfoList.Add(CAuthSetting.ConvertList(source.AuthMode.ServerSetting))
                                intServerInfoListIndex = 2
                        End Select

                    End If

                    ' Pads with empty entries numbered from the next free slot through 20, and
                    ' only while that slot is 20 or below. Example: ActiveDirectory with 3 domains
                    ' fills slots 1 to 4, and this adds 5 to 20, 20 entries in all. Nds or Ntlm
                    ' get padding 2 to 20.
                    If intServerInfoListIndex <= 20 Then

                        For iCnt = intServerInfoListIndex To 20
                            objServerInfolist = New DataObjectV611.Device.UserAuth.Parameter.CAuthenticationServerInfo()
                            ' Blank entries carry only their slot number as Index, e.g. "5" for
                            ' slot 5.
                            objServerInfolist.Index = iCnt.ToString()
                            .AuthenticationServerInfoList.Add(objServerInfolist)
                        Next
                    End If

                End With

            End With

            'TrackMode
            With .TrackMode
                ' Track mode carries over only the track type.
                .TrackType = source.TrackMode.TrackType
            End With

            'Public User Account Setting
            With .PublicUserSetting
                ' Public user account fields are copied as they stand, including Password, with no
                ' conversion.
                .AuthNo = source.PublicUserSetting.AuthNo
                .UserType = source.PublicUserSetting.UserType
                .Address = source.PublicUserSetting.Address
                .UserName = source.PublicUserSetting.UserName
                .OverWritePassword = source.PublicUserSetting.OverWritePassword
                .Password = source.PublicUserSetting.Password
                .TargetTrackType = source.PublicUserSetting.TargetTrackType
                .TrackID = source.PublicUserSetting.TrackID
                .TrackName = source.PublicUserSetting.TrackName
                'FunctionLimit
                With .FunctionLimit
                    .IsEnablePrint = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrint)
                    .IsEnableScan = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableScan)
                    .IsEnablePrintSend = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrintSend)
                    .IsEnableCopy = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableCopy)
                    .IsEnableFaxSend = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableFaxSend)
                    .IsEnableBox = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableBox)

                    .IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb

                    ' Print permission: enabled with colour print gives All, enabled with only
                    ' black-and-white print gives BlackOnly, and disabled gives Off. If print is
                    ' enabled but neither print flag is set, no branch assigns EnablePrint2 and it
                    ' keeps whatever dest held. These tests read the source's ColorPrint.IsPrint
                    ' and BwPrint.IsPrint, not the values converted into dest further down.
                    If source.PublicUserSetting.FunctionLimit.IsEnablePrint = True Then
                        If source.PublicUserSetting.ColorPrint.IsPrint = True Then
                            .EnablePrint2 = "All"
                        ElseIf source.PublicUserSetting.BwPrint.IsPrint = True Then
                            .EnablePrint2 = "BlackOnly"
                        End If
                    Else
                        .EnablePrint2 = "Off"
                    End If

                    ' Print-send follows the same colour and black-and-white rule as print, and
                    ' tests the same print flags.
                    If source.PublicUserSetting.FunctionLimit.IsEnablePrintSend = True Then
                        If source.PublicUserSetting.ColorPrint.IsPrint = True Then
                            .EnablePrintSend2 = "All"
                        ElseIf source.PublicUserSetting.BwPrint.IsPrint = True Then
                            .EnablePrintSend2 = "BlackOnly"
                        End If
                    Else
                        .EnablePrintSend2 = "Off"
                    End If

                    ' Scan decides only on the colour-send flag: enabled without colour send gives
                    ' BlackOnly, with no separate black-and-white check.
                    If source.PublicUserSetting.FunctionLimit.IsEnableScan = True Then
                        If source.PublicUserSetting.ColorSend.IsSend = True Then
                            .EnableScan2 = "All"
                        Else
                            .EnableScan2 = "BlackOnly"
                        End If
                    Else
                        .EnableScan2 = "Off"
                    End If

                    ' Copy tests the print flags, with the same three outcomes as print and the
                    ' same case where nothing is assigned.
                    If source.PublicUserSetting.FunctionLimit.IsEnableCopy = True Then
                        If source.PublicUserSetting.ColorPrint.IsPrint = True Then
                            .EnableCopy2 = "All"
                        ElseIf source.PublicUserSetting.BwPrint.IsPrint = True Then
                            .EnableCopy2 = "BlackOnly"
                        End If
                    Else
                        .EnableCopy2 = "Off"
                    End If

                    ' Fax send follows the scan rule and tests only the colour-send flag.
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

                'TotalPrint
                With .TotalPrint
                    ' Limits are copied verbatim; only the LimitOn, Print and Send strings are
                    ' turned into Booleans.
                    .Limit = source.PublicUserSetting.TotalPrint.Limit
                    .IsLimitOn = Common.CCommon.ChengeBoolean(source.PublicUserSetting.TotalPrint.LimitOn)
                End With
                'BwPrint
                With .BwPrint
                    .IsLimitOn = Common.CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.LimitOn)
                    .IsPrint = Common.CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.Print)
                    .Limit = source.PublicUserSetting.BwPrint.Limit
                End With
                'ColorPrint
                With .ColorPrint
                    .IsLimitOn = Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.LimitOn)
                    .IsPrint = Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.Print)
                    .Limit = source.PublicUserSetting.ColorPrint.Limit
                End With
                'ColorSend
                With .ColorSend
                    .IsSend = Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorSend.Send)
                End With
            End With

        End With

        Return dest

    End Function

    ''' <summary>
    ''' 旧データセットから新データセットへのデータコピー用プロパティオブジェクトセットクラス(CActiveDirectoryDomainInfo)
    ''' </summary>
    ''' <param name="source">旧データセット</param>
    ''' <param name="dest">新データセット</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertList(ByVal source As psa.v3.DataObjectV32.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, ByRef dest As psa.v4.DataObjectV611.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As v4.DataObjectV611.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

        ' Reuses a dest passed in, which is why the caller clears its variable before each call.
        ' Entry stays a string here, unlike in the server-entry overload, which parses it.
        If dest Is Nothing Then
            dest = New v4.DataObjectV611.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
        End If

        With dest
            .Index = source.Index
            .Entry = source.Entry
            .ActiveDirectoryDomain = source.ActiveDirectoryDomain

        End With

        Return dest

    End Function

    ''' <summary>
    ''' 旧データセットから新データセットへのデータコピー用プロパティオブジェクトセットクラス(CServerSetting)
    ''' </summary>
    ''' <param name="source">旧データセット</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertList(ByVal source As psa.v3.DataObjectV32.Device.UserAuth.Parameter.CServerSetting) As v4.DataObjectV611.Device.UserAuth.Parameter.CAuthenticationServerInfo
        ' Builds the primary server entry from the server-wide setting. ActiveDirectory and Ntlm
        ' fill slot 1 and use the domain as the server name. An unmatched ServerType returns the
        ' constructed defaults unchanged, without SetEditFlag.
        Dim dest As New v4.DataObjectV611.Device.UserAuth.Parameter.CAuthenticationServerInfo

        With dest
            Select Case source.ServerType
                Case "ActiveDirectory"
                    .Index = "1"
                    .IsEntryInfo = True
                    .ServerName = source.ActiveDirectoryDomain
                    .ServerType = "ActiveDirectory"
                    .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
                    ' EditFlag is a property passed ByRef, so Visual Basic copies its value in and
                    ' writes the result back after the call.
                    SetEditFlag(.EditFlag)
                Case "Nds"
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
    ''' 旧データセットから新データセットへのデータコピー用プロパティオブジェクトセットクラス(CActiveDirectoryDomainInfo)
    ''' </summary>
    ''' <param name="source">旧データセット</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertList(ByVal source As psa.v3.DataObjectV32.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As v4.DataObjectV611.Device.UserAuth.Parameter.CAuthenticationServerInfo
        ' Turns one domain entry into a server entry. The Entry text is parsed with ChengeBoolean,
        ' so an empty Entry gives IsEntryInfo False. The server name and the Active Directory
        ' domain receive the same value.
        Dim dest As New v4.DataObjectV611.Device.UserAuth.Parameter.CAuthenticationServerInfo

        With dest
            .Index = source.Index
            .IsEntryInfo = Common.CCommon.ChengeBoolean(source.Entry)
            .ServerType = "ActiveDirectory"
            .ServerName = source.ActiveDirectoryDomain
            .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
            SetEditFlag(.EditFlag)
        End With

        Return dest

    End Function

    ''' <summary>
    ''' EditFlagの設定
    ''' </summary>
    ''' <param name="enmEditFlag">EditFlag</param>
    ''' <remarks></remarks>
    Private Shared Sub SetEditFlag(ByRef enmEditFlag As v4.DataObjectV611.Device.Common.CEnumDefine.EEditFlag)
        ' Only Registered changes, to Appended; every other value is left as it is. Callers pass
        ' the flag of a newly constructed entry, so the result depends on the default set by that
        ' entry's constructor.
        Select Case enmEditFlag
            Case v4.DataObjectV611.Device.Common.CEnumDefine.EEditFlag.Registered
                enmEditFlag = v4.DataObjectV611.Device.Common.CEnumDefine.EEditFlag.Appended
        End Select
    End Sub

End Class
End Namespace
