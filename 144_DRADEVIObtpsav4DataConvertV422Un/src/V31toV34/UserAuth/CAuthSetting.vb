' Converts v31 user-authentication settings into the v34 model. ConvertItem copies each section
' field by field and turns the v31 string flags into Booleans through CCommon. It also builds two
' lists: a one-to-one copy of the Active Directory domain list, and an authentication-server list
' padded to Index 20. The server rows come from the ConvertList overloads: one row from the server
' setting when the auth type is Server, plus up to 19 domain rows for Active Directory, then blank
' indexed rows. SetEditFlag is applied to each row that ConvertList generates.
Imports v31_COMMON = DRADEVIO.bt.psa.v3.DataObjectV31.Device.Common.CEnumDefine
Imports v31 = DRADEVIO.bt.psa.v3
Imports v34 = DRADEVIO.bt.psa.v4
Imports v41_CCOMMON = DRADEVIO.bt.psa.v4.DataConvertV422.UnityToUnity.V31toV34.Common.CCommon

Namespace V31toV34.UserAuth

    Public Class CAuthSetting
        ''' -----------------------------------------------------------------------------
        ''' <summary>
        '''     AuthSettingのデータの変換を行う（AuthSetting(V31)->AuthSetting(V34)）
        ''' </summary>
        ''' <returns>
        '''     <list type="bullet">
        '''         <listheader>戻り値：</listheader>
        '''         <item>AuthSettingのデータ</item>
        '''     </list>
        ''' </returns>
        ''' -----------------------------------------------------------------------------
        Public Shared Function ConvertItem( _
            ByVal source As DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.CAuthSetting, _
            ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.CAuthSetting) _
        As DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.CAuthSetting

            Dim i As Integer = 0
            Dim strAuthType As String

            ' Callers may pass Nothing to get a fresh v34 object; the new instance is written back
            ' through the ByRef dest as well as returned.
            If (dest Is Nothing) Then
                dest = New v34.DataObjectV34.Device.UserAuth.CAuthSetting
            End If

            ' The nested With blocks read and write sub-objects of dest and source (CommonMode,
            ' AuthMode, ServerSetting, FunctionLimit, TrackMode, PublicUserSetting and its groups)
            ' without creating them. Each must already be non-Nothing, or a NullReferenceException
            ' stops the conversion partway and leaves dest partly filled.
            With dest
                ' j is the Index the next padding row will take. It is 1 when no server row was
                ' built, 2 after the row from the server setting, and one more for each domain row
                ' added.
                Dim j As Integer
                Dim objCAuthenticationServerInfo As v34.DataObjectV34.Device.UserAuth.Parameter.CAuthenticationServerInfo

                '**********************************************************************
                '*  <<SECTION::AuthSetting>>
                '**********************************************************************

                ' * * * * * * * * * * * * * * * * * * * * * * * * * * * * * * * * * * * * * *
                '(1) EditFlag 
                ' * * * * * * * * * * * * * * * * * * * * * * * * * * * * * * * * * * * * * *
                .EditFlag = v41_CCOMMON.GetEditFlag(source.EditFlag)

                ' In v31 these flags are strings. ChengeBoolean turns empty text into False, so a
                ' missing value becomes a cleared flag, while text that CBool cannot parse throws.
                With .CommonMode
                    .LimitAction = source.CommonMode.LimitAction
                    .IsNoAuthPrintOn = v41_CCOMMON.ChengeBoolean(source.CommonMode.NoAuthPrintOn)
                    .IsNoAuthPullScanOn = v41_CCOMMON.ChengeBoolean(source.CommonMode.NoAuthPullScanOn)
                End With

                With .AuthMode
                    ' strHolds the same value as the copied AuthType; it decides below whether any
                    ' server rows are taken from the source.
                    strAuthType = source.AuthMode.AuthType
                    .AuthType = source.AuthMode.AuthType
                    .IsListOn = v41_CCOMMON.ChengeBoolean(source.AuthMode.ListOn)
                    .AssignedAuthUser = source.AuthMode.AssignedAuthUser
                    .IsPublicUser = v41_CCOMMON.ChengeBoolean(source.AuthMode.PublicUser)
                    .IsBoxAdmin = v41_CCOMMON.ChengeBoolean(source.AuthMode.BoxAdmin)

                    With .ServerSetting
                        With .FunctionLimit
                            .IsEnablePrint = v41_CCOMMON.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrint)
                            .IsEnableScan = v41_CCOMMON.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableScan)
                            .IsEnableFaxSend = v41_CCOMMON.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend)
                            .IsEnableCopy = v41_CCOMMON.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableCopy)
                            .IsEnablePrintSend = v41_CCOMMON.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend)
                            .IsEnableBox = v41_CCOMMON.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableBox)
                        End With

                        ' The server fields, including the password-related setting, are copied as
                        ' is with no validation of their text.
                        .ServerType = source.AuthMode.ServerSetting.ServerType
                        .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
                        .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
                        .NdsTree = source.AuthMode.ServerSetting.NdsTree
                        .NdsContext = source.AuthMode.ServerSetting.NdsContext
                        .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword
                        .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
                        ' A new list replaces whatever dest held, so converting into an existing
                        ' dest does not append duplicates.
                        .ActiveDirectoryDomainInfoList = New v34.DataObjectV34.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList
                        For i = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                            ' Passing Nothing makes ConvertList create a new v34 entry for each
                            ' v31 entry, copying its Index, Entry and domain text.
                            .ActiveDirectoryDomainInfoList.Add(V31toV34.UserAuth.CAuthSetting.ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(i), Nothing))
                        Next


                        ' If the auth type is not Server, or the server type matches none of the
                        ' three cases, j stays 1 and padding fills Index 1 to 20.
                        j = 1

                        ' This list is also rebuilt from scratch, so its row count depends only on
                        ' the source, not on what dest held before.
                        .AuthenticationServerInfoList = New v34.DataObjectV34.Device.UserAuth.Parameter.CAuthenticationServerInfoList

                        If strAuthType = "Server" Then

                            Select Case source.AuthMode.ServerSetting.ServerType

                                Case "ActiveDirectory"


                                    ' For Active Directory the default server is the default
                                    ' domain text itself. The Nds and Ntlm cases use "1" instead,
                                    ' the Index of the row built from the server setting.
                                    .DefaultServer = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain

                                    ' Row 1 comes from the server setting's primary domain; the
                                    ' overload used here sets Index to "1".
                                    .AuthenticationServerInfoList.Add(V31toV34.UserAuth.CAuthSetting.ConvertList(source.AuthMode.ServerSetting))

                                    j = 2

                                    ' Only entries with i from 0 to 18 are added, so no more than
                                    ' 19 domain rows are taken; later entries still appear in
                                    ' ActiveDirectoryDomainInfoList. Domain rows keep their own
                                    ' v31 Index, while padding numbers continue from j. Example: 3
                                    ' domains give row 1 plus three domain rows, j ends at 5, and
                                    ' padding adds Index 5 to 20, for 20 rows. With 19 or more
                                    ' domains, j reaches 21 and nothing is padded.
                                    For i = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                                        If i < 19 Then
                                            .AuthenticationServerInfoList.Add(V31toV34.UserAuth.CAuthSetting.ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(i)))
                                            j = j + 1
                                        End If
                                    Next

                                Case "Nds"

                                    .DefaultServer = "1"

                                    .AuthenticationServerInfoList.Add(V31toV34.UserAuth.CAuthSetting.ConvertList(source.AuthMode.ServerSetting))

                                    ' Nds and Ntlm produce exactly one row, so padding adds Index
                                    ' 2 to 20.
                                    j = 2

                                Case "Ntlm"

                                    .DefaultServer = "1"

                                    .AuthenticationServerInfoList.Add(V31toV34.UserAuth.CAuthSetting.ConvertList(source.AuthMode.ServerSetting))

                                    j = 2

                            End Select

                        End If

                        ' 20行に満たない場合には不足分を追加
                        If j <= 20 Then
                            ' Padding rows are new default objects with only Index set, numbered
                            ' as strings from j up to 20.
                            For i = j To 20
                                objCAuthenticationServerInfo = New v34.DataObjectV34.Device.UserAuth.Parameter.CAuthenticationServerInfo
                                objCAuthenticationServerInfo.Index = i.ToString()
                                .AuthenticationServerInfoList.Add(objCAuthenticationServerInfo)
                            Next
                        End If
                    End With
                End With

                ' TrackMode and the PublicUserSetting text fields, including Password, are copied
                ' as is; only flag fields go through ChengeBoolean.
                With .TrackMode
                    .TrackType = source.TrackMode.TrackType
                End With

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

                    '(2)グループ（2.FunctionLimit）
                    With .FunctionLimit
                        .IsEnablePrint = v41_CCOMMON.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrint)
                        .IsEnableScan = v41_CCOMMON.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableScan)
                        .IsEnablePrintSend = v41_CCOMMON.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrintSend)
                        .IsEnableCopy = v41_CCOMMON.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableCopy)
                        .IsEnableFaxSend = v41_CCOMMON.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableFaxSend)
                        .IsEnableBox = v41_CCOMMON.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableBox)
                    End With
                    '(3)グループ（3.TotalPrint）
                    With .TotalPrint
                        ' Limit values pass through unchanged and their on/off flags are converted
                        ' on their own, so a limit value is kept even when IsLimitOn becomes
                        ' False.
                        .Limit = source.PublicUserSetting.TotalPrint.Limit
                        .IsLimitOn = v41_CCOMMON.ChengeBoolean(source.PublicUserSetting.TotalPrint.LimitOn)
                    End With
                    '(4)グループ（4.BwPrint）
                    With .BwPrint
                        .IsLimitOn = v41_CCOMMON.ChengeBoolean(source.PublicUserSetting.BwPrint.LimitOn)
                        .IsPrint = v41_CCOMMON.ChengeBoolean(source.PublicUserSetting.BwPrint.Print)
                        .Limit = source.PublicUserSetting.BwPrint.Limit
                    End With
                    '(5)グループ（5.ColorPrint）
                    With .ColorPrint
                        .IsLimitOn = v41_CCOMMON.ChengeBoolean(source.PublicUserSetting.ColorPrint.LimitOn)
                        .IsPrint = v41_CCOMMON.ChengeBoolean(source.PublicUserSetting.ColorPrint.Print)
                        .Limit = source.PublicUserSetting.ColorPrint.Limit
                    End With
                    '(6)グループ（6.ColorSend）
                    With .ColorSend
                        .IsSend = v41_CCOMMON.ChengeBoolean(source.PublicUserSetting.ColorSend.Send)
                    End With
                End With
            End With

            Return dest

        End Function

        ''' <summary>
        ''' Copies one v31 Active Directory domain entry into a v34 domain entry. It reuses the
        ''' ByRef target when one is given and creates it when Nothing. The fields are assigned
        ''' directly, without ChengeBoolean.
        ''' </summary>
        Public Shared Function ConvertList( _
        ByVal objV31ActiveDirectoryDomainInfo As v31.DataObjectV31.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, _
        ByRef objV34ActiveDirectoryDomainInfo As v34.DataObjectV34.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) _
        As v34.DataObjectV34.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

            If (objV34ActiveDirectoryDomainInfo Is Nothing) Then
                objV34ActiveDirectoryDomainInfo = New v34.DataObjectV34.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            End If

            With objV34ActiveDirectoryDomainInfo
                .Index = objV31ActiveDirectoryDomainInfo.Index
                .Entry = objV31ActiveDirectoryDomainInfo.Entry
                .ActiveDirectoryDomain = objV31ActiveDirectoryDomainInfo.ActiveDirectoryDomain
            End With

            Return objV34ActiveDirectoryDomainInfo
        End Function

        ''' <summary>
        ''' Builds the first server row from the v31 server setting: Index "1", marked as an entry.
        ''' The server name comes from the field that type uses (Active Directory domain, NDS tree
        ''' or NTLM domain) and is also stored in the matching info object, which must already exist
        ''' on a new row. For any other server type the row keeps only its default values;
        ''' ConvertItem calls this only for the three handled types.
        ''' </summary>
        Public Shared Function ConvertList( _
        ByVal objV30ServerSetting As v31.DataObjectV31.Device.UserAuth.Parameter.CServerSetting) _
         As v34.DataObjectV34.Device.UserAuth.Parameter.CAuthenticationServerInfo

            Dim retval As New v34.DataObjectV34.Device.UserAuth.Parameter.CAuthenticationServerInfo

            With retval
                Select Case objV30ServerSetting.ServerType
                    Case "ActiveDirectory"
                        ' データが新しいタグに入ることへの注意
                        .Index = "1"
                        .IsEntryInfo = True
                        .ServerName = objV30ServerSetting.ActiveDirectoryDomain
                        .ServerType = "ActiveDirectory"
                        .ActiveDirectoryInfo.ActiveDirectoryDomain = objV30ServerSetting.ActiveDirectoryDomain
                        SetEditFlag(.EditFlag)
                    Case "Nds"
                        ' データが新しいタグに入ることへの注意
                        .Index = "1"
                        .IsEntryInfo = True
                        .ServerType = "Nds"
                        .ServerName = objV30ServerSetting.NdsTree
                        .NdsInfo.NdsTree = objV30ServerSetting.NdsTree
                        .NdsInfo.NdsContext = objV30ServerSetting.NdsContext
                        SetEditFlag(.EditFlag)
                    Case "Ntlm"
                        ' データが新しいタグに入ることへの注意
                        .Index = "1"
                        .IsEntryInfo = True
                        .ServerType = "Ntlm"
                        .ServerName = objV30ServerSetting.NtlmDomain
                        .NtlmInfo.NtlmDomain = objV30ServerSetting.NtlmDomain
                        SetEditFlag(.EditFlag)
                End Select
            End With

            Return retval

        End Function

        ''' <summary>
        ''' Builds an Active Directory server row from one domain entry. It keeps the v31 Index and
        ''' converts Entry with ChengeBoolean, so an empty Entry gives IsEntryInfo False, while the
        ''' row built from the server setting is always True.
        ''' </summary>
        Public Shared Function ConvertList( _
                ByVal objV30ActiveDirectoryDomainInfo As v31.DataObjectV31.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) _
         As v34.DataObjectV34.Device.UserAuth.Parameter.CAuthenticationServerInfo

            Dim retval As New v34.DataObjectV34.Device.UserAuth.Parameter.CAuthenticationServerInfo

            With retval
                .Index = objV30ActiveDirectoryDomainInfo.Index
                .IsEntryInfo = v41_CCOMMON.ChengeBoolean(objV30ActiveDirectoryDomainInfo.Entry)
                .ServerType = "ActiveDirectory"
                .ServerName = objV30ActiveDirectoryDomainInfo.ActiveDirectoryDomain
                .ActiveDirectoryInfo.ActiveDirectoryDomain = objV30ActiveDirectoryDomainInfo.ActiveDirectoryDomain
                ' EditFlag is a property, so VB passes a temporary ByRef and copies it back after
                ' SetEditFlag returns.
                SetEditFlag(.EditFlag)
            End With

            Return retval

        End Function

        ''' <summary>
        ''' Writes Appended back only when the flag is already Appended and leaves every other value
        ''' unchanged. Each generated row therefore keeps the EditFlag it had when constructed.
        ''' </summary>
        Private Shared Sub SetEditFlag(ByRef enmEditFlag As v34.DataObjectV34.Device.Common.CEnumDefine.EEditFlag)
            Select Case enmEditFlag
                Case v34.DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Appended
                    enmEditFlag = v34.DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Appended
            End Select
        End Sub

    End Class
End Namespace
