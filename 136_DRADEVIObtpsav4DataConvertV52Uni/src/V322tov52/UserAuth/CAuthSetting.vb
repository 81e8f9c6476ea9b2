' Converts v3.2.2 user-authentication settings into the v5.2 model. ConvertItem walks the source
' section by section: common mode, auth mode with its server settings, track mode and public user.
' Along the way it turns string flags into Booleans with CCommon.ChengeBoolean and derives the
' v5.2 "All"/"BlackOnly"/"Off" function limits. The ConvertList overloads build the list items it
' needs, namely Active Directory domain entries and authentication-server entries. Server entries
' pass through SetEditFlag, so an Appended flag becomes Modified, and the server list is padded
' with placeholders up to twenty slots.
Imports DRADEVIO.bt.psa.v4.DataObjectV52.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV52.Device.UserAuth.Parameter

Namespace V322tov52.UserAuth
''' <summary>
''' UserAuth/UserAuth/AuthSettingクラス.
''' </summary>
''' <remarks></remarks>
Public Class CAuthSetting


    ''' <summary>
    ''' クラスを設定します.
    ''' </summary>
    ''' <param name="source">引継元</param>
    ''' <param name="dest">引継先</param>
    ''' <returns></returns>
    Public Shared Function ConvertItem(ByVal source As DataObjectV322.Device.UserAuth.CAuthSetting, ByRef dest As DataObjectV52.Device.UserAuth.CAuthSetting) As DataObjectV52.Device.UserAuth.CAuthSetting
        ' Shared loop counter for both loops over the Active Directory domain list.
        Dim i As Integer = 0

        ' With Nothing as target, a new v5.2 setting is created and written back through the ByRef
        ' parameter; otherwise the caller's object is filled in place. CommonMode, AuthMode,
        ' TrackMode and PublicUserSetting are used without being created here, so the v5.2 object
        ' must already hold them.
        If dest Is Nothing Then
            dest = New DataObjectV52.Device.UserAuth.CAuthSetting
        End If

        With dest
            ' The edit flag goes through the shared mapping because the two versions declare
            ' separate enum types.
            .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

            '①CommonMode由来項目

            With .CommonMode
                .LimitAction = source.CommonMode.LimitAction
                ' Source flags are strings; ChengeBoolean maps "" to False and passes anything
                ' else to CBool.
                .IsNoAuthPrintOn = Common.CCommon.ChengeBoolean(source.CommonMode.NoAuthPrintOn)
                .IsNoAuthPullScanOn = Common.CCommon.ChengeBoolean(source.CommonMode.NoAuthPullScanOn)
            End With

            Dim strTmp As String

            '②AuthMode由来項目

            With .AuthMode
                ' AuthType is kept in strTmp so the server-list step further down can test it from
                ' inside the nested ServerSetting block.
                strTmp = source.AuthMode.AuthType
                .AuthType = source.AuthMode.AuthType
                .IsListOn = Common.CCommon.ChengeBoolean(source.AuthMode.ListOn)
                .AssignedAuthUser = source.AuthMode.AssignedAuthUser
                .IsPublicUser = Common.CCommon.ChengeBoolean(source.AuthMode.PublicUser)
                .IsBoxAdmin = Common.CCommon.ChengeBoolean(source.AuthMode.BoxAdmin)

                ' ServerSetting
                With .ServerSetting

                    ' FunctionLimit
                    With .FunctionLimit
                        .IsEnablePrint = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrint)
                        .IsEnableScan = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableScan)
                        .IsEnableFaxSend = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend)
                        .IsEnableCopy = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableCopy)
                        .IsEnablePrintSend = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend)
                        .IsEnableBox = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableBox)
                        ' These two are taken over as they are, without ChengeBoolean, unlike the
                        ' flags just above.
                        .IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb
                        .IsEnableAddressManualInput = source.AuthMode.ServerSetting.FunctionLimit.IsEnableAddressManualInput
                        ' The v5.2 string limits are read from the source's Is* properties, not
                        ' from the string flags converted above. In server mode they only ever
                        ' become "All" or "Off", never "BlackOnly".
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

                    ' App 数字なし
                    .ServerType = source.AuthMode.ServerSetting.ServerType
                    .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
                    .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
                    .NdsTree = source.AuthMode.ServerSetting.NdsTree
                    .NdsContext = source.AuthMode.ServerSetting.NdsContext
                    .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword
                    .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain

                    ' App List
                    .ActiveDirectoryDomainInfoList = New DataObjectV52.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList
                    ' Each domain becomes a new v5.2 domain entry through the ByRef ConvertList
                    ' overload with Nothing as target. An empty list gives Count - 1 = -1, so the
                    ' loop runs zero times.
                    For i = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                        .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(i), Nothing))
                    Next

                    ' intIndex is the first server slot not yet filled. It starts at 1 and ends
                    ' one past the last real entry, so the padding loop below knows where to
                    ' begin.
                    Dim intIndex As Integer = 1

                    ' AuthenticationServerInfo
                    .AuthenticationServerInfoList = New DataObjectV52.Device.UserAuth.Parameter.CAuthenticationServerInfoList
                    ' Real server entries are added only when AuthType is exactly "Server" and
                    ' ServerType is one of the three cases. Otherwise intIndex stays 1 and the
                    ' list becomes twenty placeholders indexed "1" to "20".
                    If strTmp = "Server" Then
                        Select Case source.AuthMode.ServerSetting.ServerType
                            Case "ActiveDirectory"
                                ' 認証サーバー情報先頭
                                .DefaultServer = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
                                ' Slot 1 is the main domain built from the server setting itself.
                                ' Here DefaultServer receives the default domain name, whereas the
                                ' Nds and Ntlm cases set it to "1".
                                .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                intIndex = 2
                                ' Only domains at positions 0 to 18 are added, at most 19, so
                                ' together with slot 1 the list never passes 20. For example, 3
                                ' domains leave intIndex at 5, and 25 domains stop it at 21.
                                For i = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                                    If i < 19 Then
                                        .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(i)))
                                        intIndex = intIndex + 1
                                    End If
                                Next
                            Case "Nds"
                                ' 認証サーバー情報先頭
                                .DefaultServer = "1"
                                ' Nds and Ntlm contribute a single entry in slot 1, which their
                                ' DefaultServer "1" refers to.
                                .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                intIndex = 2
                            Case "Ntlm"
                                ' 認証サーバー情報先頭
                                .DefaultServer = "1"
                                .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                intIndex = 2
                        End Select
                    End If

                    ' Fills the remaining slots up to 20 with entries that carry only their Index.
                    ' For example, intIndex 5 adds slots 5 to 20, giving 1 + 3 + 16 = 20 items; at
                    ' intIndex 21 nothing is added, so the list always ends with twenty entries.
                    If intIndex <= 20 Then
                        For i = intIndex To 20
                            ' A new object is needed per slot because each placeholder gets its
                            ' own Index string.
                            Dim objAuthenticationServerInfo As New DataObjectV52.Device.UserAuth.Parameter.CAuthenticationServerInfo
                            objAuthenticationServerInfo.Index = i.ToString
                            .AuthenticationServerInfoList.Add(objAuthenticationServerInfo)
                        Next
                    End If
                End With
            End With

            ' ③TrackMode由来項目

            With .TrackMode
                .TrackType = source.TrackMode.TrackType
            End With

            ' ④PublicUserSetting由来項目

            With .PublicUserSetting
                ' Public-user fields are copied one to one. Only the limit, print, send and
                ' function flags below go through ChengeBoolean.
                .AuthNo = source.PublicUserSetting.AuthNo
                .UserType = source.PublicUserSetting.UserType
                .Address = source.PublicUserSetting.Address
                .UserName = source.PublicUserSetting.UserName
                .OverWritePassword = source.PublicUserSetting.OverWritePassword
                .Password = source.PublicUserSetting.Password
                .TargetTrackType = source.PublicUserSetting.TargetTrackType
                .TrackID = source.PublicUserSetting.TrackID
                .TrackName = source.PublicUserSetting.TrackName

                ' TotalPrint
                With .TotalPrint
                    .Limit = source.PublicUserSetting.TotalPrint.Limit
                    .IsLimitOn = Common.CCommon.ChengeBoolean(source.PublicUserSetting.TotalPrint.LimitOn)
                End With

                ' BwPrint
                With .BwPrint
                    .IsLimitOn = Common.CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.LimitOn)
                    .IsPrint = Common.CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.Print)
                    .Limit = source.PublicUserSetting.BwPrint.Limit
                End With

                ' ColorPrint
                With .ColorPrint
                    .IsLimitOn = Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.LimitOn)
                    .IsPrint = Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.Print)
                    .Limit = source.PublicUserSetting.ColorPrint.Limit
                End With

                ' ColorSend
                With .ColorSend
                    .IsSend = Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorSend.Send)
                End With

                ' FunctionLimit
                With .FunctionLimit
                    .IsEnablePrint = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrint)
                    .IsEnableScan = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableScan)
                    .IsEnablePrintSend = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrintSend)
                    .IsEnableCopy = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableCopy)
                    .IsEnableFaxSend = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableFaxSend)
                    .IsEnableBox = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableBox)
                    .IsEnableAddressManualInput = source.PublicUserSetting.FunctionLimit.IsEnableAddressManualInput
                    .IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb

                    ' Print, print-send and copy use the ColorPrint and BwPrint flags. Enabled
                    ' with colour printing gives "All", enabled with only black-and-white printing
                    ' gives "BlackOnly", and disabled gives "Off". When enabled but neither print
                    ' flag is set, no branch assigns and the property keeps its previous value.
                    If source.PublicUserSetting.FunctionLimit.IsEnablePrint Then
                        If source.PublicUserSetting.ColorPrint.IsPrint Then
                            ' All
                            .EnablePrint2 = "All"
                        ElseIf source.PublicUserSetting.BwPrint.IsPrint Then
                            ' BlackOnly
                            .EnablePrint2 = "BlackOnly"
                        End If
                    Else
                        ' Off
                        .EnablePrint2 = "Off"
                    End If

                    If source.PublicUserSetting.FunctionLimit.IsEnablePrintSend Then
                        If source.PublicUserSetting.ColorPrint.IsPrint Then
                            ' All
                            .EnablePrintSend2 = "All"
                        ElseIf source.PublicUserSetting.BwPrint.IsPrint Then
                            ' BlackOnly
                            .EnablePrintSend2 = "BlackOnly"
                        End If
                    Else
                        ' Off
                        .EnablePrintSend2 = "Off"
                    End If

                    ' Scan and fax-send depend on ColorSend instead. Enabled with colour sending
                    ' gives "All" and enabled without it gives "BlackOnly", so an enabled scan or
                    ' fax limit is always assigned.
                    If source.PublicUserSetting.FunctionLimit.IsEnableScan Then
                        If source.PublicUserSetting.ColorSend.IsSend Then
                            ' All
                            .EnableScan2 = "All"
                        Else
                            ' BlackOnly
                            .EnableScan2 = "BlackOnly"
                        End If
                    Else
                        ' Off
                        .EnableScan2 = "Off"
                    End If

                    ' Same three-way rule as print: ColorPrint first, then BwPrint, then "Off"
                    ' when copy is disabled.
                    If source.PublicUserSetting.FunctionLimit.IsEnableCopy Then
                        If source.PublicUserSetting.ColorPrint.IsPrint Then
                            ' All
                            .EnableCopy2 = "All"
                        ElseIf source.PublicUserSetting.BwPrint.IsPrint Then
                            ' BlackOnly
                            .EnableCopy2 = "BlackOnly"
                        End If
                    Else
                        ' Off
                        .EnableCopy2 = "Off"
                    End If

                    If source.PublicUserSetting.FunctionLimit.IsEnableFaxSend Then
                        If source.PublicUserSetting.ColorSend.IsSend Then
                            ' All
                            .EnableFaxSend2 = "All"
                        Else
                            ' BlackOnly
                            .EnableFaxSend2 = "BlackOnly"
                        End If
                    Else
                        ' Off
                        .EnableFaxSend2 = "Off"
                    End If
                End With
            End With
        End With
        ' The same object is returned and, when it was created here, also left in the caller's
        ' ByRef variable.
        Return dest
    End Function

    ''' <summary>
    ''' クラスを設定します. ( ActiveDirectory用 )
    ''' </summary>
    ''' <param name="source">引継元</param>
    ''' <param name="dest">引継先</param>
    ''' <returns></returns>
    Public Overloads Shared Function ConvertList(ByVal source As DataObjectV322.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, _
                                       ByRef dest As CActiveDirectoryDomainInfo _
                                       ) As CActiveDirectoryDomainInfo

        ' Creates the target when Nothing is passed, as the domain-list loop does, and writes it
        ' back through ByRef. Entry stays a string here, unlike in the server-info overload
        ' further down.
        If dest Is Nothing Then
            dest = New CActiveDirectoryDomainInfo
        End If

        With dest
            .Index = source.Index
            .Entry = source.Entry
            .ActiveDirectoryDomain = source.ActiveDirectoryDomain
        End With
        Return dest
    End Function

    ''' <summary>
    ''' クラスを設定します. ( Server用 )
    ''' </summary>
    ''' <param name="source">引継元</param>
    ''' <returns></returns>
    Public Overloads Shared Function ConvertList(ByVal source As DataObjectV322.Device.UserAuth.Parameter.CServerSetting) As DataObjectV52.Device.UserAuth.Parameter.CAuthenticationServerInfo

        Dim objAuthenticationServerInfo As New DataObjectV52.Device.UserAuth.Parameter.CAuthenticationServerInfo

        With objAuthenticationServerInfo
            ' Each supported server type yields slot "1" marked as an entry, with ServerName taken
            ' from the domain, the NDS tree or the NTLM domain respectively. Any other ServerType
            ' returns the new object untouched.
            Select Case source.ServerType
                Case "ActiveDirectory"
                    .Index = "1"
                    .IsEntryInfo = True
                    .ServerName = source.ActiveDirectoryDomain
                    .ServerType = "ActiveDirectory"
                    .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain

                    ' EditFlag is a property passed ByRef, so VB copies its value in and writes
                    ' the possibly changed value back after SetEditFlag returns.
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

        Return objAuthenticationServerInfo

    End Function

    ''' <summary>
    ''' クラスを設定します. ( ActiveDirectory用 )
    ''' </summary>
    ''' <param name="source">引継元</param>
    ''' <returns></returns>
    Public Overloads Shared Function ConvertList(ByVal source As DataObjectV322.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectV52.Device.UserAuth.Parameter.CAuthenticationServerInfo

        Dim objAuthenticationServerInfo As New DataObjectV52.Device.UserAuth.Parameter.CAuthenticationServerInfo

        With objAuthenticationServerInfo
            ' Unlike the server-setting overload, Index comes from the source and IsEntryInfo from
            ' its Entry string, so an empty Entry gives False.
            .Index = source.Index
            .IsEntryInfo = Common.CCommon.ChengeBoolean(source.Entry)
            .ServerType = "ActiveDirectory"
            .ServerName = source.ActiveDirectoryDomain
            .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain

            SetEditFlag(.EditFlag)

        End With

        Return objAuthenticationServerInfo

    End Function

    ''' <summary>
    ''' EditFlagの設定に関して、Addで送られた場合は、Editに設定を行う内容。
    ''' </summary>
    ''' <param name="enmEditFlag"></param>
    ''' <remarks></remarks>
    Private Shared Sub SetEditFlag(ByRef enmEditFlag As DataObjectV52.Device.Common.CEnumDefine.EEditFlag)

        ' Only Appended is rewritten, to Modified; every other flag is left as it came in.
        Select Case enmEditFlag
            Case DataObjectV52.Device.Common.CEnumDefine.EEditFlag.Appended

                enmEditFlag = DataObjectV52.Device.Common.CEnumDefine.EEditFlag.Modified

        End Select

    End Sub

End Class
End Namespace
