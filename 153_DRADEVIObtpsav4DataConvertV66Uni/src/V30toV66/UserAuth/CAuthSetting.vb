' Converts the v3 user-authentication setting into the v66 form. ConvertItem walks the v3 common
' mode, auth mode, track mode and public-user setting. It turns string flags into Booleans through
' CCommon and derives the v66 limits (All, BlackOnly, Off) from the v3 Boolean flags and colour
' settings. The three ConvertList overloads build list entries: domain records copied as they are,
' the primary authentication server taken from the server setting, and one server entry per extra
' Active Directory domain. ConvertItem pads the server list with blank entries up to slot 20.
Imports DRADEVIO.bt.psa.v4.DataConvertV66.UnityToUnity.V30toV66.Common

Namespace V30toV66.UserAuth
    Public Class CAuthSetting

        '*****************************************************************************
        '機能： 認証設定情報を変換します。
        '
        '返り値：変換後認証設定情報
        '引数:
        '   source
        '
        '備考:
        '*****************************************************************************
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CAuthSetting _
                            , ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV66.Device.UserAuth.CAuthSetting, ByVal IsMonochrome As Boolean) As DRADEVIO.bt.psa.v4.DataObjectV66.Device.UserAuth.CAuthSetting
            ' source and every nested object read below must be set. dest is created when it is
            ' Nothing, as DataDatatoV66 passes, and is both written back through ByRef and
            ' returned.
            Dim i As Integer = 0
            ' strType keeps the v3 auth type so that the server list below gets real entries only
            ' when that type is "Server".
            Dim strType As String = Nothing
            Dim intCount As Integer
            Dim objAuthenticationServerInfo As DRADEVIO.bt.psa.v4.DataObjectV66.Device.UserAuth.Parameter.CAuthenticationServerInfo
            If dest Is Nothing Then dest = New DRADEVIO.bt.psa.v4.DataObjectV66.Device.UserAuth.CAuthSetting
            With dest
                '編集フラグを変換します。
                .EditFlag = CCommon.GetEditFlag(source.EditFlag)

                ' CommonMode, AuthMode and the other sub-objects are filled in place on dest, so
                ' they must already exist on it.
                With .CommonMode
                    .LimitAction = source.CommonMode.LimitAction
                    .IsNoAuthPrintOn = CCommon.ChengeBoolean(source.CommonMode.NoAuthPrintOn)
                    .IsNoAuthPullScanOn = CCommon.ChengeBoolean(source.CommonMode.NoAuthPullScanOn)
                End With
                With .AuthMode
                    strType = source.AuthMode.AuthType
                    .AuthType = source.AuthMode.AuthType
                    .IsListOn = CCommon.ChengeBoolean(source.AuthMode.ListOn)
                    .AssignedAuthUser = source.AuthMode.AssignedAuthUser
                    .IsPublicUser = CCommon.ChengeBoolean(source.AuthMode.PublicUser)
                    .IsBoxAdmin = CCommon.ChengeBoolean(source.AuthMode.BoxAdmin)
                    With .ServerSetting
                        With .FunctionLimit
                            ' The v66 Booleans come from the v3 string flags through
                            ' ChengeBoolean. The *2 fields below come from the v3 Boolean
                            ' properties instead, so each form is read from its own source value.
                            .IsEnablePrint = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrint)
                            .IsEnableScan = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableScan)
                            .IsEnableFaxSend = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend)
                            .IsEnableCopy = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableCopy)
                            .IsEnablePrintSend = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend)
                            .IsEnableBox = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableBox)

                            ' Server-side limits have no colour split, so each *2 field here is
                            ' only "All" or "Off".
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
                        ' Server type, domains and the password option are copied unchanged; only
                        ' the flags above are converted.
                        .ServerType = source.AuthMode.ServerSetting.ServerType
                        .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
                        .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
                        .NdsTree = source.AuthMode.ServerSetting.NdsTree
                        .NdsContext = source.AuthMode.ServerSetting.NdsContext
                        .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword

                        .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
                        ' A fresh list replaces whatever dest held, so converting into an existing
                        ' dest does not append duplicates. The same holds for the server list
                        ' below.
                        .ActiveDirectoryDomainInfoList = New DRADEVIO.bt.psa.v4.DataObjectV66.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList
                        ' Every v3 domain record is copied through the two-argument overload.
                        ' Passing Nothing gives each record a new object; the server list below
                        ' uses the one-argument overload instead.
                        For i = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                            .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(i), Nothing))
                        Next

                        ' intCount is the slot number of the next free place in the server list; a
                        ' value of 1 means the list is still empty.
                        intCount = 1
                        .AuthenticationServerInfoList = New DRADEVIO.bt.psa.v4.DataObjectV66.Device.UserAuth.Parameter.CAuthenticationServerInfoList()
                        ' Only a "Server" auth type adds real server entries. Any other auth type,
                        ' or a server type matching no case, leaves intCount at 1, so the list
                        ' becomes twenty blank slots.
                        If strType = "Server" Then
                            Select Case source.AuthMode.ServerSetting.ServerType
                                Case "ActiveDirectory"
                                    ' Active Directory takes its default from the v3 default
                                    ' domain, while Nds and Ntlm below use "1", the primary entry.
                                    .DefaultServer = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
                                    ' The primary entry built from the server setting fills slot
                                    ' 1, and the extra domains follow it.
                                    .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                    intCount = 2
                                    For i = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                                        ' At most 19 extra domains are added, which keeps the list
                                        ' at 20 entries. With 3 domains intCount ends at 5; with
                                        ' 25 domains it ends at 21. These entries take their Index
                                        ' from the v3 records, not from intCount.
                                        If i < 19 Then
                                            .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(i)))
                                            intCount += 1
                                        End If

                                    Next
                                ' Nds and Ntlm have one primary entry and no extra domains, so
                                ' padding starts at slot 2.
                                Case "Nds"
                                    .DefaultServer = "1"
                                    .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                    intCount = 2
                                Case "Ntlm"
                                    .DefaultServer = "1"
                                    .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                    intCount = 2
                            End Select
                        End If
                        ' Blank entries whose Index is the slot number fill slots intCount through
                        ' 20. For Active Directory with 3 domains that is slots 5 to 20, giving 20
                        ' entries in all; when intCount is 21 nothing is added.
                        If intCount <= 20 Then
                            For i = intCount To 20
                                objAuthenticationServerInfo = New DRADEVIO.bt.psa.v4.DataObjectV66.Device.UserAuth.Parameter.CAuthenticationServerInfo
                                objAuthenticationServerInfo.Index = i.ToString
                                .AuthenticationServerInfoList.Add(objAuthenticationServerInfo)
                            Next
                        End If

                    End With

                End With
                With .TrackMode
                    .TrackType = source.TrackMode.TrackType
                End With
                With .PublicUserSetting
                    ' The public user's identity, password and track fields are copied unchanged.
                    .AuthNo = source.PublicUserSetting.AuthNo
                    .UserType = source.PublicUserSetting.UserType
                    .Address = source.PublicUserSetting.Address
                    .UserName = source.PublicUserSetting.UserName
                    .OverWritePassword = source.PublicUserSetting.OverWritePassword
                    .Password = source.PublicUserSetting.Password
                    .TargetTrackType = source.PublicUserSetting.TargetTrackType
                    .TrackID = source.PublicUserSetting.TrackID
                    .TrackName = source.PublicUserSetting.TrackName

                    With .FunctionLimit
                        .IsEnablePrint = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrint)
                        .IsEnableScan = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableScan)
                        .IsEnablePrintSend = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrintSend)
                        .IsEnableCopy = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableCopy)
                        .IsEnableFaxSend = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableFaxSend)
                        .IsEnableBox = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableBox)
                        ' Fax send and scan depend on colour sending. When enabled they are "All"
                        ' if the v3 public user may send in colour, otherwise "BlackOnly",
                        ' whatever IsMonochrome is.
                        If source.PublicUserSetting.FunctionLimit.IsEnableFaxSend Then
                            ' This reads the source's ColorSend, not the dest one filled at the
                            ' end, so the order of these blocks does not change the result.
                            If source.PublicUserSetting.ColorSend.IsSend Then
                                .EnableFaxSend2 = "All"
                            Else
                                .EnableFaxSend2 = "BlackOnly"
                            End If
                        Else
                            .EnableFaxSend2 = "Off"
                        End If
                        If source.PublicUserSetting.FunctionLimit.IsEnableScan Then
                            If source.PublicUserSetting.ColorSend.IsSend Then
                                .EnableScan2 = "All"
                            Else
                                .EnableScan2 = "BlackOnly"
                            End If
                        Else
                            .EnableScan2 = "Off"
                        End If

                        ' On a colour device, print is "All" when colour printing is allowed and
                        ' "BlackOnly" when only black-and-white printing is. When print is enabled
                        ' with neither, the field keeps the value dest already had. Print send and
                        ' copy below follow the same rule.
                        If IsMonochrome = False Then
                            If source.PublicUserSetting.FunctionLimit.IsEnablePrint Then
                                If source.PublicUserSetting.ColorPrint.IsPrint Then
                                    .EnablePrint2 = "All"
                                ElseIf source.PublicUserSetting.BwPrint.IsPrint Then
                                    .EnablePrint2 = "BlackOnly"
                                End If
                            Else
                                .EnablePrint2 = "Off"
                            End If

                            ' Print send follows the colour rule for print, reading ColorPrint and
                            ' BwPrint rather than ColorSend.
                            If source.PublicUserSetting.FunctionLimit.IsEnablePrintSend Then
                                If source.PublicUserSetting.ColorPrint.IsPrint Then
                                    .EnablePrintSend2 = "All"
                                ElseIf source.PublicUserSetting.BwPrint.IsPrint Then
                                    .EnablePrintSend2 = "BlackOnly"
                                End If
                            Else
                                .EnablePrintSend2 = "Off"
                            End If

                            If source.PublicUserSetting.FunctionLimit.IsEnableCopy Then
                                If source.PublicUserSetting.ColorPrint.IsPrint Then
                                    .EnableCopy2 = "All"
                                ElseIf source.PublicUserSetting.BwPrint.IsPrint Then
                                    .EnableCopy2 = "BlackOnly"
                                End If
                            Else
                                .EnableCopy2 = "Off"
                            End If
                        Else
                            ' On a monochrome device the colour and black-and-white print flags
                            ' are ignored, and these three limits are only "All" or "Off".
                            If source.PublicUserSetting.FunctionLimit.IsEnableCopy Then
                                .EnableCopy2 = "All"
                            Else
                                .EnableCopy2 = "Off"
                            End If
                            If source.PublicUserSetting.FunctionLimit.IsEnablePrint Then
                                .EnablePrint2 = "All"
                            Else
                                .EnablePrint2 = "Off"
                            End If
                            If source.PublicUserSetting.FunctionLimit.IsEnablePrintSend Then
                                .EnablePrintSend2 = "All"
                            Else
                                .EnablePrintSend2 = "Off"
                            End If
                        End If

                    End With
                    ' The counters below copy their limits as they are and turn the v3 on/off
                    ' strings into Booleans.
                    With .TotalPrint
                        .Limit = source.PublicUserSetting.TotalPrint.Limit
                        .IsLimitOn = CCommon.ChengeBoolean(source.PublicUserSetting.TotalPrint.LimitOn)
                    End With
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
                    ' ColorSend.IsSend is set here from the v3 Send string, while the fax and scan
                    ' limits above used the v3 IsSend Boolean.
                    With .ColorSend
                        .IsSend = CCommon.ChengeBoolean(source.PublicUserSetting.ColorSend.Send)
                    End With
                End With
            End With

            Return dest

        End Function

        '*****************************************************************************
        '機能： 各リスト情報を変換します。
        '
        '返り値：変換後ドメイン情報
        '引数: 
        '
        '備考:
        '*****************************************************************************
        Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo _
                                           , ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV66.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) _
                                           As DRADEVIO.bt.psa.v4.DataObjectV66.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            ' Copies one v3 domain record, with Entry taken as it is. dest is created when it is
            ' Nothing, which is what ConvertItem always passes.
            If dest Is Nothing Then dest = New DRADEVIO.bt.psa.v4.DataObjectV66.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            With dest
                .Index = source.Index
                .Entry = source.Entry
                .ActiveDirectoryDomain = source.ActiveDirectoryDomain

            End With
            Return dest
        End Function

        '*****************************************************************************
        '機能： 各リスト情報を変換します。
        '
        '返り値：変換後認証サーバ情報
        '引数:  
        '
        '備考:
        '*****************************************************************************
        Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CServerSetting) _
                                            As DRADEVIO.bt.psa.v4.DataObjectV66.Device.UserAuth.Parameter.CAuthenticationServerInfo

            ' Builds the primary server entry from the v3 server setting. Active Directory and
            ' Ntlm get Index "1", the entry turned on and their domain as the server name. Nds
            ' gets only its entry turned off, and any other server type returns a blank entry.
            Dim objAuthenticationServerInfo As New DRADEVIO.bt.psa.v4.DataObjectV66.Device.UserAuth.Parameter.CAuthenticationServerInfo
            With objAuthenticationServerInfo

                Select Case source.ServerType
                    Case "ActiveDirectory"
                        .Index = "1"
                        .IsEntryInfo = True
                        .ServerName = source.ActiveDirectoryDomain
                        .ServerType = "ActiveDirectory"
                        .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
                        ' EditFlag is a property passed ByRef, so VB copies its value into
                        ' SetEditFlag and writes the result back after the call.
                        SetEditFlag(objAuthenticationServerInfo.EditFlag)
                    Case "Nds"
                        .IsEntryInfo = False
                        SetEditFlag(objAuthenticationServerInfo.EditFlag)
                    Case "Ntlm"
                        .Index = "1"
                        .IsEntryInfo = True
                        .ServerType = "Ntlm"
                        .ServerName = source.NtlmDomain
                        .NtlmInfo.NtlmDomain = source.NtlmDomain
                        SetEditFlag(objAuthenticationServerInfo.EditFlag)
                End Select

            End With
            Return objAuthenticationServerInfo

        End Function

        '*****************************************************************************
        '機能： 各リスト情報を変換します。
        '
        '返り値：変換後認証サーバ情報
        '引数: 
        '
        '備考:
        '*****************************************************************************
        Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) _
                                            As DRADEVIO.bt.psa.v4.DataObjectV66.Device.UserAuth.Parameter.CAuthenticationServerInfo

            ' Builds one server entry per extra Active Directory domain. Index is kept from the v3
            ' record, and the Entry text goes through ChengeBoolean, so an empty Entry gives an
            ' entry that is turned off.
            Dim objAuthenticationServerInfo As New DRADEVIO.bt.psa.v4.DataObjectV66.Device.UserAuth.Parameter.CAuthenticationServerInfo
            With objAuthenticationServerInfo
                .Index = source.Index
                .IsEntryInfo = CCommon.ChengeBoolean(source.Entry)
                .ServerType = "ActiveDirectory"
                .ServerName = source.ActiveDirectoryDomain
                .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
                SetEditFlag(objAuthenticationServerInfo.EditFlag)
            End With
            Return objAuthenticationServerInfo
        End Function

        '*****************************************************************************
        '機能： 編集フラグを設定する。
        '
        '返り値：なし
        '引数: 
        '
        '備考:
        '*****************************************************************************
        Private Shared Sub SetEditFlag(ByRef enmEditFlag As DataObjectV66.Device.Common.CEnumDefine.EEditFlag)

            Select Case enmEditFlag
                Case DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Appended
                    enmEditFlag = DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Appended
            End Select

        End Sub

    End Class
End Namespace
