' Converts the V40 user authentication setting into the V422 form. ConvertItem walks the common
' mode, authentication mode, track mode and public user parts, turning string flags into Booleans
' through CCommon.ChengeBoolean and copying other values as they are. For server authentication it
' builds the V422 server list with the ConvertList overloads: one copies Active Directory domain
' entries, one makes the first server entry from the server setting, and one turns each domain
' entry into a server entry. The server list is then padded with blank entries so that it always
' holds twenty items.
Namespace V40toV422.UserAuth
    ''' --------------------------------------------------------------
    ''' <summary>
    '''   CAuthSetting クラスを変換
    ''' </summary>
    ''' <remarks>
    ''' </remarks>
    ''' --------------------------------------------------------------
    Public Class CAuthSetting


        ''' <summary>
        ''' Reuses dest when the caller passes one and otherwise creates it, and the object is both
        ''' written back through ByRef and returned. Nested parts such as CommonMode and AuthMode
        ''' are written in place, so they must already exist on dest.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As v4.DataObjectV40.Device.UserAuth.CAuthSetting, _
                    ByRef dest As v4.DataObjectV422.Device.UserAuth.CAuthSetting) As v4.DataObjectV422.Device.UserAuth.CAuthSetting


            Dim k As Integer = 0


            If (dest Is Nothing) Then
                dest = New v4.DataObjectV422.Device.UserAuth.CAuthSetting
            End If

            With dest
                ' 編集フラグ
                .EditFlag = v4.DataConvertV422.UnityToUnity.V40toV422.Common.CCommon.GetEditFlag(source.EditFlag)

                With .CommonMode
                    .LimitAction = source.CommonMode.LimitAction
                    .IsNoAuthPrintOn = v4.DataConvertV422.UnityToUnity.V40toV422.Common.CCommon.ChengeBoolean(source.CommonMode.NoAuthPrintOn)
                    .IsNoAuthPullScanOn = v4.DataConvertV422.UnityToUnity.V40toV422.Common.CCommon.ChengeBoolean(source.CommonMode.NoAuthPullScanOn)
                End With

                Dim strAuthType As String

                With .AuthMode
                    ' AuthType is kept in a local because, inside the nested ServerSetting block
                    ' below, it decides whether the server list is filled from the source.
                    strAuthType = source.AuthMode.AuthType
                    .AuthType = source.AuthMode.AuthType    ' AuthType
                    .IsListOn = v4.DataConvertV422.UnityToUnity.V40toV422.Common.CCommon.ChengeBoolean(source.AuthMode.ListOn)
                    .AssignedAuthUser = source.AuthMode.AssignedAuthUser
                    .IsPublicUser = v4.DataConvertV422.UnityToUnity.V40toV422.Common.CCommon.ChengeBoolean(source.AuthMode.PublicUser)
                    .IsBoxAdmin = v4.DataConvertV422.UnityToUnity.V40toV422.Common.CCommon.ChengeBoolean(source.AuthMode.BoxAdmin)
                    With .ServerSetting

                        With .FunctionLimit
                            .IsEnablePrint = v4.DataConvertV422.UnityToUnity.V40toV422.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrint)
                            .IsEnableScan = v4.DataConvertV422.UnityToUnity.V40toV422.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableScan)
                            .IsEnableFaxSend = v4.DataConvertV422.UnityToUnity.V40toV422.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend)
                            .IsEnableCopy = v4.DataConvertV422.UnityToUnity.V40toV422.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableCopy)
                            .IsEnablePrintSend = v4.DataConvertV422.UnityToUnity.V40toV422.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend)
                            .IsEnableBox = v4.DataConvertV422.UnityToUnity.V40toV422.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableBox)
                            ' These two flags are copied directly, while the others in this block
                            ' go through ChengeBoolean, which maps empty strings to False.
                            .IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb
                            .IsEnableAddressManualInput = source.AuthMode.ServerSetting.FunctionLimit.IsEnableAddressManualInput
                        End With

                        .ServerType = source.AuthMode.ServerSetting.ServerType
                        .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
                        .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
                        .NdsTree = source.AuthMode.ServerSetting.NdsTree
                        .NdsContext = source.AuthMode.ServerSetting.NdsContext
                        .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword
                        .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain

                        ' Every source domain entry is copied into the new V422 domain list with
                        ' no upper bound, and an empty source list leaves it empty.
                        .ActiveDirectoryDomainInfoList = New v4.DataObjectV422.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList

                        For k = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                            .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(k), Nothing))
                        Next

                        ' j is the next free slot number in the twenty-slot server list, starting
                        ' at 1, and each branch below sets it to one past the entries it adds.
                        Dim j As Integer = 1
                        Dim x As Integer = 0

                        .AuthenticationServerInfoList = New v4.DataObjectV422.Device.UserAuth.Parameter.CAuthenticationServerInfoList

                        ' When the mode is not "Server", or the server type matches none of the
                        ' three cases, j stays 1 and the list ends up with twenty blank entries.
                        If (strAuthType = "Server") Then

                            Select Case (source.AuthMode.ServerSetting.ServerType)

                                Case "ActiveDirectory"
                                    ' For Active Directory the default server is the default
                                    ' domain taken from the source, while Nds and Ntlm below point
                                    ' it at "1", the Index of the single entry they add.
                                    .DefaultServer = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain

                                    ' The first entry, with Index "1", comes from the server
                                    ' setting itself, and the domain entries follow from slot 2.
                                    .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                    j = 2

                                    ' ActiveDirectory情報を登録

                                    For k = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1

                                        ' At most 19 domain entries are taken so the list stays
                                        ' within twenty slots. With 25 domains, entries for k from
                                        ' 0 to 18 are added and j ends at 21, so no padding
                                        ' follows. These entries carry the source Index, not the
                                        ' slot number j.
                                        If (k < 19) Then
                                            .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(k)))
                                            j = j + 1
                                        End If

                                    Next

                                Case "Nds"

                                    .DefaultServer = "1"
                                    .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                    j = 2

                                Case "Ntlm"
                                    .DefaultServer = "1"
                                    .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                    j = 2

                            End Select

                        End If

                        ' Padding fills slots j to 20 with entries that hold only an Index. With
                        ' Active Directory and 3 domains, 4 entries are added and j is left at 5,
                        ' so blanks with Index "5" to "20" follow and the list holds 20; with Nds,
                        ' j is 2 and 19 blanks follow.
                        If j <= 20 Then
                            Dim auth_list As v4.DataObjectV422.Device.UserAuth.Parameter.CAuthenticationServerInfo
                            For x = j To 20
                                auth_list = New v4.DataObjectV422.Device.UserAuth.Parameter.CAuthenticationServerInfo
                                auth_list.Index = x.ToString
                                .AuthenticationServerInfoList.Add(auth_list)
                            Next
                        End If

                    End With

                End With

                ' Track mode
                With .TrackMode
                    ' Track mode and the public user values below are copied from the source, and
                    ' only the Boolean-like string flags pass through ChengeBoolean.
                    .TrackType = source.TrackMode.TrackType
                End With

                ' Pbulic User Setting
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
                    .IconID = source.PublicUserSetting.IconID

                    With .FunctionLimit
                        .IsEnablePrint = v4.DataConvertV422.UnityToUnity.V40toV422.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrint)
                        .IsEnableScan = v4.DataConvertV422.UnityToUnity.V40toV422.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableScan)
                        .IsEnablePrintSend = v4.DataConvertV422.UnityToUnity.V40toV422.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrintSend)
                        .IsEnableCopy = v4.DataConvertV422.UnityToUnity.V40toV422.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableCopy)
                        .IsEnableFaxSend = v4.DataConvertV422.UnityToUnity.V40toV422.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableFaxSend)
                        .IsEnableBox = v4.DataConvertV422.UnityToUnity.V40toV422.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableBox)
                        ' As in the server function limits, the USB scan flag and the manual
                        ' address input flag are copied directly rather than converted from text.
                        .IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb
                        .IsEnableAddressManualInput = source.PublicUserSetting.FunctionLimit.IsEnableAddressManualInput
                    End With


                    With .TotalPrint
                        .Limit = source.PublicUserSetting.TotalPrint.Limit
                        .IsLimitOn = v4.DataConvertV422.UnityToUnity.V40toV422.Common.CCommon.ChengeBoolean(source.PublicUserSetting.TotalPrint.LimitOn)
                    End With

                    With .BwPrint
                        .IsLimitOn = v4.DataConvertV422.UnityToUnity.V40toV422.Common.CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.LimitOn)
                        .IsPrint = v4.DataConvertV422.UnityToUnity.V40toV422.Common.CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.Print)
                        .Limit = source.PublicUserSetting.BwPrint.Limit
                    End With

                    With .ColorPrint
                        .IsLimitOn = v4.DataConvertV422.UnityToUnity.V40toV422.Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.LimitOn)
                        .IsPrint = v4.DataConvertV422.UnityToUnity.V40toV422.Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.Print)
                        .Limit = source.PublicUserSetting.ColorPrint.Limit
                    End With

                    ' Only the send flag of ColorSend is converted, and the V422 ColorSend object
                    ' must already exist on dest.
                    .ColorSend.IsSend = v4.DataConvertV422.UnityToUnity.V40toV422.Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorSend.Send)

                End With

            End With

            Return dest

        End Function

        ''' <summary>
        ''' Copies one Active Directory domain entry field by field, keeping Entry as text, unlike
        ''' the server-list overload that turns it into a Boolean. A Nothing dest makes it create
        ''' the V422 object.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source as v4.DataObjectV40.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, _
                ByRef dest as v4.DataObjectV422.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As v4.DataObjectV422.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

            If(dest is   Nothing) Then
                dest = new v4.DataObjectV422.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            End If

            With dest
                .Index = source.Index
                .Entry = source.Entry
                .ActiveDirectoryDomain = source.ActiveDirectoryDomain
            End With

            return dest

        End Function

        ''' <summary>
        ''' Builds slot 1 of the server list from the server setting. For each of the three known
        ''' server types it sets Index "1", marks the entry as filled, and puts the type's domain or
        ''' tree name in ServerName and in the type-specific info part. Any other type returns a new
        ''' entry with none of these set.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As v4.DataObjectV40.Device.UserAuth.Parameter.CServerSetting) _
                As v4.DataObjectV422.Device.UserAuth.Parameter.CAuthenticationServerInfo

            Dim copySource As New v4.DataObjectV422.Device.UserAuth.Parameter.CAuthenticationServerInfo

            With copySource

                Select Case (source.ServerType)

                    Case "ActiveDirectory"
                        .Index = "1"
                        .IsEntryInfo = True
                        .ServerName = source.ActiveDirectoryDomain
                        .ServerType = "ActiveDirectory"
                        ' The type-specific info objects are written in place, so the new entry
                        ' must already provide them.
                        .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
                        SetEditFlag( .EditFlag  )

                    Case "Nds"
                        .Index = "1"
                        .IsEntryInfo = True
                        .ServerType = "Nds"
                        .ServerName = source.NdsTree
                        .NdsInfo.NdsTree = source.NdsTree
                        .NdsInfo.NdsContext = source.NdsContext
                        SetEditFlag( .EditFlag  )

                    Case "Ntlm"
                        .Index = "1"
                        .IsEntryInfo = True
                        .ServerType = "Ntlm"
                        .ServerName = source.NtlmDomain
                        .NtlmInfo.NtlmDomain = source.NtlmDomain
                        SetEditFlag( .EditFlag  )

                End Select
            End With

            return copySource
        End Function


        ''' <summary>
        ''' Turns one Active Directory domain entry into a server list entry, keeping the domain's
        ''' own Index and always setting the server type to Active Directory.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source as v4.DataObjectV40.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) _
                As v4.DataObjectV422.Device.UserAuth.Parameter.CAuthenticationServerInfo

                Dim copySource As New v4.DataObjectV422.Device.UserAuth.Parameter.CAuthenticationServerInfo
                With copySource
                    .Index = source.Index
                    ' ChengeBoolean reads an empty Entry as False.
                    .IsEntryInfo = v4.DataConvertV422.UnityToUnity.V40toV422.Common.CCommon.ChengeBoolean(source.Entry)
                    .ServerType = "ActiveDirectory"
                    .ServerName = source.ActiveDirectoryDomain
                    .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
                    SetEditFlag( .EditFlag )
                End With

            return copySource
        End Function

        ''' <summary>
        ''' 編集フラグの設定
        ''' </summary>
        ''' <param name="enmEditFlag"></param>
        ''' <remarks></remarks>
        Private Shared Sub SetEditFlag( ByRef enmEditFlag As v4.DataObjectV422.Device.Common.CEnumDefine.EEditFlag )
            Select Case ( enmEditFlag )
                Case v4.DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Registered
                    enmEditFlag = v4.DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Registered
            End Select
        End Sub

    End Class

End Namespace
