' Converts the V32 user authentication settings into the V65 model. ConvertItem fills a
' caller-supplied or new V65 CAuthSetting section by section, turning V32 string flags into
' Booleans through CCommon.ChengeBoolean and deriving the newer All, BlackOnly and Off function
' levels from V32 Boolean flags. For server authentication it also builds the fixed-size V65
' authentication server list from the V32 server setting and domain list, through ConvertList
' overloads that are chosen by argument types. SetEditFlag is applied to each generated server
' entry so that an entry constructed as Registered is reported as Modified.
Imports DataObjectV65 = DRADEVIO.bt.psa.v4.DataObjectV65
Imports DataObjectV32 = DRADEVIO.bt.psa.v3.DataObjectV32
Imports DataObjectV65Param = DRADEVIO.bt.psa.v4.DataObjectV65.Device.UserAuth.Parameter

Namespace V32toV65.UserAuth
    Public Class CAuthSetting

        ''' <summary>
        ''' Reads every V32 sub-object without null checks, so source and all of its nested settings
        ''' and lists must be present; each nested V65 section of dest, such as CommonMode, AuthMode
        ''' and ServerSetting, must already exist, since it is written through With without being
        ''' created here.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DataObjectV32.Device.UserAuth.CAuthSetting, _
        ByRef dest As DataObjectV65.Device.UserAuth.CAuthSetting) As DataObjectV65.Device.UserAuth.CAuthSetting

            If dest Is Nothing Then
                dest = New DataObjectV65.Device.UserAuth.CAuthSetting
            End If

            ' Loop index reused by the domain copy, the capped server copy and the placeholder
            ' fill below.
            Dim iServerInfoNum As Integer = 0

            With dest
                ' Mapped by member name; an unknown V32 flag becomes the V65 enum's default value.
                .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
                With .CommonMode
                    .LimitAction = source.CommonMode.LimitAction
                    .IsNoAuthPrintOn = Common.CCommon.ChengeBoolean(source.CommonMode.NoAuthPrintOn)
                    .IsNoAuthPullScanOn = Common.CCommon.ChengeBoolean(source.CommonMode.NoAuthPullScanOn)
                End With


                With .AuthMode
                    ' Captured once so the server list branch further down can test the V32
                    ' authentication type.
                    Dim strUserAuthType As String = source.AuthMode.AuthType

                    .AuthType = source.AuthMode.AuthType
                    .IsListOn = Common.CCommon.ChengeBoolean(source.AuthMode.ListOn)
                    .AssignedAuthUser = source.AuthMode.AssignedAuthUser
                    .IsPublicUser = Common.CCommon.ChengeBoolean(source.AuthMode.PublicUser)
                    .IsBoxAdmin = Common.CCommon.ChengeBoolean(source.AuthMode.BoxAdmin)

                    With .ServerSetting
                        With .FunctionLimit
                            ' These Is* Booleans come from the V32 string fields, where an empty
                            ' string counts as off and non-Boolean text throws.
                            .IsEnablePrint = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrint)
                            .IsEnableScan = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableScan)
                            .IsEnableFaxSend = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend)
                            .IsEnableCopy = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableCopy)
                            .IsEnablePrintSend = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend)
                            .IsEnableBox = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableBox)
                            ' This flag is already Boolean in V32 and is copied as it is.
                            .IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb
                            ' The V65 level fields are derived from the V32 Boolean Is* members,
                            ' not from the string fields converted above; the server function
                            ' limits only ever get "All" or "Off", never "BlackOnly".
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
                        ' The domain list is rebuilt from scratch and copied in full, with no cap,
                        ' through the two-argument ConvertList overload; passing Nothing makes it
                        ' create each V65 entry.
                        .ActiveDirectoryDomainInfoList = New DataObjectV65Param.CActiveDirectoryDomainInfoList
                        For iServerInfoNum = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                            .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(iServerInfoNum), Nothing))
                        Next

                        ' icount is the next server slot to fill; every slot from icount to 20 is
                        ' padded below, so the finished list always holds exactly 20 entries.
                        Dim icount As Integer = 1

                        ' A fresh list replaces any list dest already had, so a repeated call on
                        ' the same dest does not accumulate entries.
                        .AuthenticationServerInfoList = New DataObjectV65.Device.UserAuth.Parameter.CAuthenticationServerInfoList()

                        ' Outside server authentication, or for a server type not matched below,
                        ' no real entry is added and icount stays 1, giving 20 placeholders
                        ' numbered "1" to "20".
                        If strUserAuthType = "Server" Then
                            Dim strServerType As String

                            strServerType = source.AuthMode.ServerSetting.ServerType

                            If strServerType = "ActiveDirectory" Then
                                ' For ActiveDirectory the default server comes from the V32
                                ' default domain, and the primary entry built from the
                                ' CServerSetting overload takes Index "1".
                                .DefaultServer = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
                                .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                icount = 2
                                For iServerInfoNum = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                                    ' At most 19 domains follow the primary entry, keeping the
                                    ' total at 20: with 3 domains icount ends at 5 and
                                    ' placeholders 5 to 20 follow; with 25 domains icount reaches
                                    ' 21 and no placeholder is added.
                                    If iServerInfoNum < 19 Then
                                        ' These entries keep the Index from the V32 domain data,
                                        ' while the placeholders below take positional indexes.
                                        .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(iServerInfoNum)))
                                        icount = icount + 1
                                    End If
                                Next
                            ElseIf strServerType = "Nds" Then
                                'V4では「なし」の場合１が入る
                                .DefaultServer = "1"
                                ' The Nds primary entry is built with only IsEntryInfo set, so its
                                ' Index, type and name stay as constructed.
                                .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                icount = 2
                            ElseIf strServerType = "Ntlm" Then
                                'V4では「なし」の場合１が入る
                                .DefaultServer = "1"
                                ' The Ntlm primary entry takes Index "1" and the NTLM domain as
                                ' its server name; icount 2 leaves 19 placeholder slots.
                                .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                icount = 2
                            End If

                        End If

                        ' Pads the remaining slots with empty entries whose Index is their
                        ' position as a string, for example "2" to "20" after a single primary
                        ' entry.
                        If icount <= 20 Then
                            For iServerInfoNum = icount To 20
                                Dim sServerInfo As New DataObjectV65.Device.UserAuth.Parameter.CAuthenticationServerInfo
                                sServerInfo.Index = iServerInfoNum.ToString
                                .AuthenticationServerInfoList.Add(sServerInfo)
                            Next
                        End If

                    End With

                End With

                With .TrackMode

                    .TrackType = source.TrackMode.TrackType
                End With

                '公開ユーザ
                With .PublicUserSetting

                    ' Public user identity fields, including the password, are copied without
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

                    With .FunctionLimit
                        ' As with the server limits, the public user Is* flags are converted from
                        ' the V32 strings.
                        .IsEnablePrint = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrint)
                        .IsEnableScan = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableScan)
                        .IsEnablePrintSend = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrintSend)
                        .IsEnableCopy = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableCopy)
                        .IsEnableFaxSend = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableFaxSend)
                        .IsEnableBox = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableBox)
                        .IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb

                        ' Print, print-send and copy levels use the V32 Boolean colour and
                        ' black-and-white print permissions: colour gives "All", otherwise
                        ' black-and-white gives "BlackOnly". When the function is on but neither
                        ' permission is, nothing is assigned and dest keeps its existing level.
                        ' These checks read the source, so they do not depend on the dest print
                        ' sections set further down.
                        If source.PublicUserSetting.FunctionLimit.IsEnablePrint Then
                            If source.PublicUserSetting.ColorPrint.IsPrint Then
                                .EnablePrint2 = "All"
                            ElseIf source.PublicUserSetting.BwPrint.IsPrint Then
                                .EnablePrint2 = "BlackOnly"
                            End If
                        Else
                            .EnablePrint2 = "Off"
                        End If
                        If source.PublicUserSetting.FunctionLimit.IsEnablePrintSend Then
                            If source.PublicUserSetting.ColorPrint.IsPrint Then
                                .EnablePrintSend2 = "All"
                            ElseIf source.PublicUserSetting.BwPrint.IsPrint Then
                                .EnablePrintSend2 = "BlackOnly"
                            End If
                        Else
                            .EnablePrintSend2 = "Off"
                        End If
                        ' Scan and fax levels look only at the colour send permission, so an
                        ' enabled function without colour sending becomes "BlackOnly".
                        If source.PublicUserSetting.FunctionLimit.IsEnableScan Then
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
                            ElseIf source.PublicUserSetting.BwPrint.IsPrint Then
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

                    ' Limits are copied as they are; only the on/off strings are converted.
                    With .TotalPrint
                        .Limit = source.PublicUserSetting.TotalPrint.Limit
                        .IsLimitOn = Common.CCommon.ChengeBoolean(source.PublicUserSetting.TotalPrint.LimitOn)
                    End With

                    With .BwPrint
                        .IsLimitOn = Common.CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.LimitOn)
                        .IsPrint = Common.CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.Print)
                        .Limit = source.PublicUserSetting.BwPrint.Limit

                    End With

                    With .ColorPrint
                        .IsLimitOn = Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.LimitOn)
                        .IsPrint = Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.Print)
                        .Limit = source.PublicUserSetting.ColorPrint.Limit
                    End With

                    With .ColorSend
                        .IsSend = Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorSend.Send)
                    End With
                End With

            End With

            ' Returns the same object that is left in dest, so callers may use either.
            Return dest

        End Function


        ''' <summary>
        ''' 変換先データに変換元データの値を設定して返す
        ''' </summary>
        ''' <param name="source">変換スルデータ</param>
        ''' <param name="dest">変換先データ(Nothing可)</param>
        ''' <returns>変換後データ</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertList(ByVal source As DataObjectV32.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, _
        ByRef dest As DataObjectV65.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectV65.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

            ' dest is ByRef; when it is Nothing, the new entry also reaches the caller's variable.
            If dest Is Nothing Then
                dest = New DataObjectV65.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            End If

            With dest
                ' Entry is copied as given, unlike the server list overload, which converts it to
                ' a Boolean.
                .Index = source.Index
                .Entry = source.Entry
                .ActiveDirectoryDomain = source.ActiveDirectoryDomain
            End With

            Return dest

        End Function


        ''' <summary>
        ''' 変換先データに変換元データの値を設定して返す
        ''' </summary>
        ''' <param name="source">変換スルデータ</param>
        ''' <returns>変換後データ</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertList(ByVal source As DataObjectV32.Device.UserAuth.Parameter.CServerSetting) As DataObjectV65.Device.UserAuth.Parameter.CAuthenticationServerInfo

            ' Builds the primary server entry from the V32 server setting; a server type other
            ' than the three listed leaves the new entry as constructed, with SetEditFlag not
            ' applied.
            Dim sServerInfo As New DataObjectV65.Device.UserAuth.Parameter.CAuthenticationServerInfo

            With sServerInfo

                Select Case source.ServerType
                    Case "ActiveDirectory"
                        .Index = "1"
                        .IsEntryInfo = True
                        .ServerName = source.ActiveDirectoryDomain
                        .ServerType = "ActiveDirectory"
                        ' The ActiveDirectory entry is named after ActiveDirectoryDomain, not
                        ' DefaultActiveDirectoryDomain, which ConvertItem uses for DefaultServer.
                        .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
                        ' EditFlag starts at whatever the constructor gives; SetEditFlag turns
                        ' Registered into Modified and keeps any other value, and when a property
                        ' is passed ByRef Visual Basic writes the updated value back after the
                        ' call.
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

            Return sServerInfo

        End Function

        ''' <summary>
        ''' 変換先データに変換元データの値を設定して返す
        ''' </summary>
        ''' <param name="source">変換スルデータ(V32)</param>
        ''' <returns>変換後データ(V65)</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertList(ByVal source As DataObjectV32.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectV65.Device.UserAuth.Parameter.CAuthenticationServerInfo

            ' Turns one V32 domain entry into an ActiveDirectory entry for the authentication
            ' server list, keeping the source Index.
            Dim sServerInfo As New DataObjectV65.Device.UserAuth.Parameter.CAuthenticationServerInfo

            With sServerInfo

                .Index = source.Index
                ' An empty or Nothing Entry string gives False; text that is not a Boolean or a
                ' number throws.
                .IsEntryInfo = Common.CCommon.ChengeBoolean(source.Entry)
                .ServerType = "ActiveDirectory"
                .ServerName = source.ActiveDirectoryDomain
                .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
                SetEditFlag(.EditFlag)
            End With

            Return sServerInfo

        End Function

        ''' <summary>
        ''' サーバー情報の編集フラグを設定
        ''' </summary>
        ''' <param name="enmEditFlag">編集フラグ</param>
        ''' <remarks></remarks>
        Private Shared Sub SetEditFlag(ByRef enmEditFlag As DataObjectV65.Device.Common.CEnumDefine.EEditFlag)

            ' Only Registered changes; every other flag, including Appended and Deleted, is left
            ' as it is.
            Select Case enmEditFlag
                Case DataObjectV65.Device.Common.CEnumDefine.EEditFlag.Registered
                    enmEditFlag = DataObjectV65.Device.Common.CEnumDefine.EEditFlag.Modified
            End Select

        End Sub

    End Class
End Namespace
