' Converts a V30 user authentication setting into the V612 form, field by field through nested
' With blocks. String flags become Booleans through ChengeBoolean, and the edit state goes through
' GetEditFlag from the imported CCommon. Besides straight copies, it derives the newer
' string-valued function limits ("All", "BlackOnly", "Off") from the source's enable and color
' flags. It also builds the authentication server list with exactly 20 entries. ConvertItem is the
' entry point; the ConvertList overloads turn a domain entry or the server setting into list
' items, and SetEditFlag adjusts the edit flag of the server items they build.
Imports DRADEVIO.bt.psa.v4.DataConvertV612.UnityToUnity.V30toV612.Common.CCommon
Imports DRADEVIO.bt.psa.v4.DataObjectV612.Device.UserAuth.Parameter

Namespace V30toV612.UserAuth
Public Class CAuthSetting
    ''' <summary>
    ''' dest is ByRef and is created when Nothing, so a caller can pass Nothing and use either the
    ''' return value or its own variable. IsMonochrome affects only the public user's Print,
    ''' PrintSend and Copy limits.
    ''' </summary>
    Public Shared Function ConvertItem(source As v3.DataObjectV30.Device.UserAuth.CAuthSetting, ByRef dest As v4.DataObjectV612.Device.UserAuth.CAuthSetting, ByVal IsMonochrome As Boolean) As v4.DataObjectV612.Device.UserAuth.CAuthSetting

        If dest Is Nothing Then dest = New v4.DataObjectV612.Device.UserAuth.CAuthSetting

        With dest

            ' EditFlag
            .EditFlag = GetEditFlag(source.EditFlag)

            ' CommonMode
            With .CommonMode

                .LimitAction = source.CommonMode.LimitAction
                .IsNoAuthPrintOn = ChengeBoolean(source.CommonMode.NoAuthPrintOn)
                .IsNoAuthPullScanOn = ChengeBoolean(source.CommonMode.NoAuthPullScanOn)

            End With

            ' AuthMode
            With .AuthMode

                ' The auth type is read once here and tested later, inside ServerSetting, to
                ' decide whether real server entries are added.
                Dim authType As String = source.AuthMode.AuthType
                .AuthType = source.AuthMode.AuthType

                .IsListOn = ChengeBoolean(source.AuthMode.ListOn)
                .AssignedAuthUser = source.AuthMode.AssignedAuthUser
                .IsPublicUser = ChengeBoolean(source.AuthMode.PublicUser)
                .IsBoxAdmin = ChengeBoolean(source.AuthMode.BoxAdmin)

                ' ServerSetting
                With .ServerSetting

                    ' FunctionLimit
                    With .FunctionLimit

                        .IsEnablePrint = ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrint)
                        .IsEnableScan = ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableScan)
                        .IsEnableFaxSend = ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend)
                        .IsEnableCopy = ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableCopy)
                        .IsEnablePrintSend = ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend)
                        .IsEnableBox = ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableBox)

                        ' The ...2 fields come from the source's Boolean IsEnable... properties,
                        ' not from the string fields converted above. At server level only "All"
                        ' or "Off" is produced, never "BlackOnly".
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

                    ' A fresh list replaces whatever dest held, so reusing a dest object does not
                    ' pile up entries. Each source domain entry is copied through the first
                    ' ConvertList overload.
                    .ActiveDirectoryDomainInfoList = New v4.DataObjectV612.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList

                    Dim cnt_array As Integer = 0
                    Dim i As Integer = 0
                    For cnt_array = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1

                        ' destInfo is reset to Nothing on each pass so ConvertList creates a
                        ' separate object per entry instead of overwriting one.
                        Dim destInfo As v4.DataObjectV612.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo = Nothing
                        .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(cnt_array), destInfo))

                    Next
                    ' cntAuth is the next free 1-based slot in the 20-entry server list. It starts
                    ' at 1 for the case where no server entry is added.
                    Dim cntAuth As Integer = 1
                    .AuthenticationServerInfoList = New v4.DataObjectV612.Device.UserAuth.Parameter.CAuthenticationServerInfoList
                    ' Real entries are added only for "Server" authentication with one of the
                    ' three server types listed. Any other combination leaves cntAuth at 1 and
                    ' gives 20 blank slots.
                    If authType = "Server" Then
                        Select Case source.AuthMode.ServerSetting.ServerType
                            Case "ActiveDirectory"
                                ' The default server from the setting itself takes the first slot,
                                ' since ConvertList sets its Index to "1" for ActiveDirectory.
                                .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                cntAuth = 2
                                For i = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                                    ' The i < 19 test caps the extra domains at 19, so together
                                    ' with the default server the list holds at most 20 real
                                    ' entries. For example, 25 domains add only the first 19 and
                                    ' leave cntAuth at 21.
                                    If i < 19 Then
                                        .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(i)))
                                        cntAuth += 1
                                    End If

                                Next
                            Case "Nds"
                                ' For Nds the server item gets only IsEntryInfo False and the
                                ' edit-flag adjustment, so its Index, ServerName and ServerType
                                ' keep the new object's defaults.
                                .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                cntAuth = 2
                            Case "Ntlm"
                                .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                cntAuth = 2
                        End Select
                    End If

                    ' Pads the list with blank entries numbered cntAuth to 20, so it always ends
                    ' with 20 items. For example, ActiveDirectory with 3 domains gives cntAuth 5
                    ' and adds slots 5 to 20 (16 entries); with cntAuth 21 nothing is added.
                    If cntAuth <= 20 Then
                        For i = cntAuth To 20
                            Dim _destlist As New v4.DataObjectV612.Device.UserAuth.Parameter.CAuthenticationServerInfo
                            ' Padding entries use their slot number as text for Index, while the
                            ' real domain entries above keep the Index from the source.
                            _destlist.Index = i.ToString
                            .AuthenticationServerInfoList.Add(_destlist)
                        Next
                    End If
                End With

            End With

            ' TrackMode
            With .TrackMode

                .TrackType = source.TrackMode.TrackType

            End With

            ' PublicUserSetting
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

                ' FunctionLimit
                With .FunctionLimit

                    .IsEnablePrint = ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrint)

                    .IsEnableScan = ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableScan)

                    .IsEnablePrintSend = ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrintSend)

                    .IsEnableCopy = ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableCopy)

                    .IsEnableFaxSend = ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableFaxSend)

                    .IsEnableBox = ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableBox)

                    ' Fax and scan limits read the source's ColorSend.IsSend, not the converted
                    ' value set further down. If the function is enabled, color send gives "All"
                    ' and no color send gives "BlackOnly"; if it is disabled the limit is "Off".
                    ' These limits are set whatever IsMonochrome is.
                    If source.PublicUserSetting.FunctionLimit.IsEnableFaxSend = True Then
                        If source.PublicUserSetting.ColorSend.IsSend = True Then
                            .EnableFaxSend2 = "All"
                        Else
                            .EnableFaxSend2 = "BlackOnly"
                        End If
                    Else
                        .EnableFaxSend2 = "Off"
                    End If

                    If source.PublicUserSetting.FunctionLimit.IsEnableScan = True Then
                        If source.PublicUserSetting.ColorSend.IsSend = True Then
                            .EnableScan2 = "All"
                        Else
                            .EnableScan2 = "BlackOnly"
                        End If
                    Else
                        .EnableScan2 = "Off"
                    End If

                    ' On color devices, each enabled function gets "All" when color printing is
                    ' allowed, or else "BlackOnly" when black-and-white printing is allowed. For
                    ' example, IsEnablePrint True, ColorPrint.IsPrint False and BwPrint.IsPrint
                    ' True give "BlackOnly". If neither print flag is set, the field is not
                    ' assigned and keeps dest's existing value.
                    If IsMonochrome = False Then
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

                        If source.PublicUserSetting.FunctionLimit.IsEnableCopy = True Then
                            If source.PublicUserSetting.ColorPrint.IsPrint = True Then
                                .EnableCopy2 = "All"
                            ElseIf source.PublicUserSetting.BwPrint.IsPrint = True Then
                                .EnableCopy2 = "BlackOnly"
                            End If
                        Else
                            .EnableCopy2 = "Off"
                        End If
                    Else
                        ' On monochrome devices the color and black-and-white print flags are
                        ' ignored, and only "All" or "Off" is produced.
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

                ' TotalPrint
                With .TotalPrint

                    ' Limits are copied as they are; only the on/off flags pass through
                    ' ChengeBoolean.
                    .Limit = source.PublicUserSetting.TotalPrint.Limit
                    .IsLimitOn = ChengeBoolean(source.PublicUserSetting.TotalPrint.LimitOn)

                End With

                ' BwPrint
                With .BwPrint

                    .IsLimitOn = ChengeBoolean(source.PublicUserSetting.BwPrint.LimitOn)
                    .IsPrint = ChengeBoolean(source.PublicUserSetting.BwPrint.Print)
                    .Limit = source.PublicUserSetting.BwPrint.Limit

                End With

                ' ColorPrint
                With .ColorPrint

                    .IsLimitOn = ChengeBoolean(source.PublicUserSetting.ColorPrint.LimitOn)
                    .IsPrint = ChengeBoolean(source.PublicUserSetting.ColorPrint.Print)
                    .Limit = source.PublicUserSetting.ColorPrint.Limit

                End With

                ' ColorSend
                With .ColorSend

                    .IsSend = ChengeBoolean(source.PublicUserSetting.ColorSend.Send)

                End With

            End With

        End With

        Return dest

    End Function


    ''' <summary>
    ''' デフォルトサーバ以外リスト　コンバートメソッド
    ''' </summary>
    ''' <param name="source">デフォルトサーバーから</param>
    ''' <param name="dest">To v612</param>
    ''' <returns>デフォルトサーバ以外の情報を返す</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertList(source As v3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, ByRef dest As v4.DataObjectV612.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As v4.DataObjectV612.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
        ' Index, Entry and the domain name are copied unchanged. dest is ByRef and is created when
        ' Nothing.
        If dest Is Nothing Then dest = New v4.DataObjectV612.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
        With dest

            .Index = source.Index
            .Entry = source.Entry
            .ActiveDirectoryDomain = source.ActiveDirectoryDomain

        End With
        Return dest

    End Function

    ''' <summary>
    ''' ServerSettingのリスト　コンバートメソッド
    ''' </summary>
    ''' <param name="source">ServerSettingから</param>
    ''' <returns> 
    ''' ADサーバー情報(ServerType=ActiveDirectory：ADサーバー,)
    ''' </returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertList(source As v3.DataObjectV30.Device.UserAuth.Parameter.CServerSetting) As v4.DataObjectV612.Device.UserAuth.Parameter.CAuthenticationServerInfo
        Dim ret As New v4.DataObjectV612.Device.UserAuth.Parameter.CAuthenticationServerInfo
        With ret
            ' Index is set to "1" only for ActiveDirectory and Ntlm; Nds sets just IsEntryInfo.
            ' Any other ServerType returns a new object with nothing set and no SetEditFlag call.
            Select Case source.ServerType
                Case "ActiveDirectory"
                    .Index = "1"
                    .IsEntryInfo = True
                    .ServerName = source.ActiveDirectoryDomain
                    .ServerType = "ActiveDirectory"
                    'Ver3.0のデータ移行の「ServerInfo」が無いため現状は無理
                    .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
                    ' EditFlag is passed ByRef, so any change SetEditFlag makes is stored back
                    ' into the new item.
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
                    'Ver3.0のデータ移行の「ServerInfo」が無いため現状は無理

                    SetEditFlag(.EditFlag)
            End Select
        End With
        Return ret
    End Function

    ''' <summary>
    ''' Builds one server list item per extra ActiveDirectory domain. Index keeps the source value,
    ''' the string Entry becomes IsEntryInfo through ChengeBoolean, and the domain name serves as
    ''' both ServerName and the ActiveDirectory domain.
    ''' </summary>
    Public Shared Function ConvertList(source As v3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As v4.DataObjectV612.Device.UserAuth.Parameter.CAuthenticationServerInfo
        Dim ret As New v4.DataObjectV612.Device.UserAuth.Parameter.CAuthenticationServerInfo
        With ret
            .Index = source.Index
            .IsEntryInfo = ChengeBoolean(source.Entry)
            .ServerType = "ActiveDirectory"
            .ServerName = source.ActiveDirectoryDomain

            'Ver3.0のデータ移行の「ServerInfo」が無いため現状は無理
            .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
            SetEditFlag(.EditFlag)
        End With
        Return ret

    End Function

    ''' <summary>
    ''' Only Modified is rewritten, to Appended; every other value is left as it is. It is applied
    ''' to items just created, so the result depends on the EditFlag a new item starts with.
    ''' </summary>
    Private Shared Sub SetEditFlag(ByRef enmEditFlag As v4.DataObjectV612.Device.Common.CEnumDefine.EEditFlag)
        Select Case enmEditFlag
            Case DataObjectV612.Device.Common.CEnumDefine.EEditFlag.Modified
                enmEditFlag = DataObjectV612.Device.Common.CEnumDefine.EEditFlag.Appended
        End Select
    End Sub

End Class
End Namespace
