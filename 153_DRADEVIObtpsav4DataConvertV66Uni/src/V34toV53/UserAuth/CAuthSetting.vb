' Converts a V34 authentication-setting object into its V53 form. ConvertItem walks the common,
' authentication-mode, track and public-user sections in order, turning V34 string switches into
' Booleans through CCommon.ChengeBoolean and deriving the newer All, BlackOnly or Off permission
' strings from the source's Boolean flags. It also builds the V53 authentication-server table,
' using the ConvertList overloads to turn the main server setting and each Active Directory domain
' into entries and padding the remaining slots with blank ones. SetEditFlag then marks each built
' server entry as Appended when it arrives as Modified.
Imports DRADEVIO.bt.psa.v4.DataConvertV66.UnityToUnity.V34toV53.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV34
Imports DRADEVIO.bt.psa.v4.DataObjectV53
Imports V34 = DRADEVIO.bt.psa.v4.DataObjectV34
Imports V53 = DRADEVIO.bt.psa.v4.DataObjectV53

Namespace V34toV53.UserAuth
    Public Class CAuthSetting

        ''' <summary>
        ''' CAuthSetting間の変換を行っていく
        ''' </summary>
        ''' <param name="source">変換前オブジェクト</param>
        ''' <param name="dest">変換後オブジェクト</param>
        ''' <returns>変換後オブジェクト</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As V34.Device.UserAuth.CAuthSetting, ByRef dest As V53.Device.UserAuth.CAuthSetting) As V53.Device.UserAuth.CAuthSetting
            'For文用変数
            Dim i As Integer = 0
            ' dest is ByRef, so a caller passing a variable gets the new object back in it as well
            ' as in the return value; CConvertDevice passes Nothing, so a new object is always
            ' built for that call.
            If dest Is Nothing Then
                dest = New V53.Device.UserAuth.CAuthSetting()
            End If

            With dest
                ' source must be non-null, as must every section read below (CommonMode, AuthMode
                ' with its ServerSetting and FunctionLimit, TrackMode, PublicUserSetting and its
                ' sub-parts); none of them is checked.
                .EditFlag = CCommon.GetEditFlag(source.EditFlag)

                '変数宣言
                Dim strAuthType As String  '後で使用の為、再度利用。
                ' intCount is the 1-based position of the next server slot to fill; it decides
                ' where the blank padding starts.
                Dim intCount As Integer '後で使用の為、再度利用。
                Dim destAuthenticationServerInfo As V53.Device.UserAuth.Parameter.CAuthenticationServerInfo

                '共通
                With .CommonMode
                    .LimitAction = source.CommonMode.LimitAction
                    ' V34 holds these switches as strings; ChengeBoolean makes an empty value
                    ' False and throws on text CBool cannot read.
                    .IsNoAuthPrintOn = CCommon.ChengeBoolean(source.CommonMode.NoAuthPrintOn)
                    .IsNoAuthPullScanOn = CCommon.ChengeBoolean(source.CommonMode.NoAuthPullScanOn)
                End With

                With .AuthMode
                    ' strAuthType keeps the source type for the server-list decision further down,
                    ' inside the nested With blocks.
                    strAuthType = source.AuthMode.AuthType
                    .AuthType = source.AuthMode.AuthType
                    .IsListOn = CCommon.ChengeBoolean(source.AuthMode.ListOn)
                    .AssignedAuthUser = source.AuthMode.AssignedAuthUser
                    .IsPublicUser = CCommon.ChengeBoolean(source.AuthMode.PublicUser)
                    .IsBoxAdmin = CCommon.ChengeBoolean(source.AuthMode.BoxAdmin)
                    With .ServerSetting
                        With .FunctionLimit
                            .IsEnablePrint = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrint)
                            .IsEnableScan = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableScan)
                            .IsEnableFaxSend = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend)
                            .IsEnableCopy = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableCopy)
                            .IsEnablePrintSend = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend)
                            .IsEnableBox = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableBox)
                            ' These two are already Boolean in V34 and are copied as they are.
                            .IsEnableAddressManualInput = source.AuthMode.ServerSetting.FunctionLimit.IsEnableAddressManualInput
                            .IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb
                            'V42からの場所から追記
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
                        ' The domain list is copied entry for entry through the two-argument
                        ' ConvertList, keeping Index, Entry and domain text. The source list must
                        ' exist; an empty one leaves the new list empty.
                        .ActiveDirectoryDomainInfoList = New V53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList()
                        For i = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                            .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(i), Nothing))
                        Next

                        ' Start value for the no-server case: when AuthType is not Server, or
                        ' ServerType matches none of the three cases, slots 1 to 20 all become
                        ' blank entries.
                        intCount = 1

                        '後で使用する為、消しちゃだめです。
                        .AuthenticationServerInfoList = New V53.Device.UserAuth.Parameter.CAuthenticationServerInfoList()

                        ' Each matched server type adds the main server as slot 1 through the
                        ' one-argument CServerSetting overload and moves intCount to 2.
                        If strAuthType = "Server" Then
                            Select Case source.AuthMode.ServerSetting.ServerType
                                Case "ActiveDirectory"
                                    ' For Active Directory the default server is the default
                                    ' domain name, while Nds and Ntlm use "1", the slot of their
                                    ' single entry.
                                    .DefaultServer = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
                                    .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                    intCount = 2
                                    ' At most 19 domains (i from 0 to 18) follow the main entry,
                                    ' so this part never exceeds 20 entries; each keeps the
                                    ' source's own Index, and intCount reaches 21 when 19 or more
                                    ' domains exist.
                                    For i = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                                        If i < 19 Then
                                            .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(i)))
                                            intCount = intCount + 1
                                        End If
                                    Next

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
                        ' Padding fills every slot from intCount to 20 with an empty entry
                        ' numbered by position, so the list always ends with 20 entries. Example:
                        ' Active Directory with 3 domains gives slot 1, three domain entries,
                        ' intCount 5, then blanks 5 to 20; with 25 domains intCount is 21 and
                        ' nothing is padded.
                        If intCount <= 20 Then
                            For i = intCount To 20
                                destAuthenticationServerInfo = New DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo()
                                destAuthenticationServerInfo.Index = i.ToString()
                                .AuthenticationServerInfoList.Add(destAuthenticationServerInfo)
                            Next
                        End If

                    End With
                End With

                With .TrackMode
                    .TrackType = source.TrackMode.TrackType
                End With

                '公開ユーザー
                With .PublicUserSetting
                    ' Public-user identity fields are copied unchanged, including Password and
                    ' OverWritePassword.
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
                        '形式が微妙に異なる。
                        .IsEnablePrint = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrint)
                        .IsEnableScan = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableScan)
                        .IsEnablePrintSend = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrintSend)
                        .IsEnableCopy = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableCopy)
                        .IsEnableFaxSend = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableFaxSend)
                        .IsEnableBox = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableBox)
                        .IsEnableAddressManualInput = source.PublicUserSetting.FunctionLimit.IsEnableAddressManualInput
                        .IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb
                        'V42からの場所から追記
                        If source.PublicUserSetting.FunctionLimit.IsEnablePrint = True Then
                            If source.PublicUserSetting.ColorPrint.IsPrint = True Then
                                .EnablePrint2 = "All"
                            ElseIf source.PublicUserSetting.BwPrint.IsPrint = True Then
                                .EnablePrint2 = "BlackOnly"
                            Else
                                .EnablePrint2 = "Off"
                            End If
                        Else
                            .EnablePrint2 = "Off"
                        End If
                        If source.PublicUserSetting.FunctionLimit.IsEnablePrintSend = True Then
                            If source.PublicUserSetting.ColorPrint.IsPrint = True Then
                                .EnablePrintSend2 = "All"
                            ElseIf source.PublicUserSetting.BwPrint.IsPrint = True Then
                                .EnablePrintSend2 = "BlackOnly"
                            Else
                                .EnablePrintSend2 = "Off"
                            End If
                        Else
                            .EnablePrintSend2 = "Off"
                        End If

                        ' Scan and fax send have no black-only source flag: when enabled they give
                        ' All if ColorSend.IsSend is set and BlackOnly otherwise. Example:
                        ' IsEnableScan True with IsSend False yields BlackOnly.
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
                            Else
                                .EnableCopy2 = "Off"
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

                    ' Limit values are copied as they are; only the on/off switches go through
                    ' ChengeBoolean.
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
                    With .ColorSend
                        .IsSend = CCommon.ChengeBoolean(source.PublicUserSetting.ColorSend.Send)
                    End With
                End With

            End With

            Return dest

        End Function

        ''' <summary>
        ''' Copies one domain entry into the V53 domain type with Entry unchanged, unlike the
        ''' server-entry overload below, which turns Entry into a Boolean. The ByRef dest works as
        ''' in ConvertItem.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As V34.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, ByRef dest As V53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As V53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            If dest Is Nothing Then
                dest = New V53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo()
            End If

            With dest
                .Index = source.Index
                .Entry = source.Entry
                .ActiveDirectoryDomain = source.ActiveDirectoryDomain
            End With
            Return dest

        End Function

        ''' <summary>
        ''' Builds server slot 1 from the main server setting, taking ServerName from the domain,
        ''' the tree or the NTLM domain according to the type. Any other ServerType matches no case
        ''' and returns an entry holding only constructor defaults; ConvertItem calls this only for
        ''' the three handled types.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As V34.Device.UserAuth.Parameter.CServerSetting) As V53.Device.UserAuth.Parameter.CAuthenticationServerInfo
            Dim destResult As New V53.Device.UserAuth.Parameter.CAuthenticationServerInfo()

            With destResult
                Select Case source.ServerType
                    Case "ActiveDirectory"
                        .Index = "1"
                        .IsEntryInfo = True
                        .ServerName = source.ActiveDirectoryDomain
                        .ServerType = "ActiveDirectory"
                        .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
                        ' Passing .EditFlag ByRef lets SetEditFlag replace the value; if EditFlag
                        ' is a property, VB copies the new value back after the call.
                        SetEditFlag(.EditFlag) '////////EditFlag

                    Case "Nds"
                        .Index = "1"
                        .IsEntryInfo = True
                        .ServerType = "Nds"
                        .ServerName = source.NdsTree
                        .NdsInfo.NdsTree = source.NdsTree
                        .NdsInfo.NdsContext = source.NdsContext
                        SetEditFlag(.EditFlag) '////////EditFlag

                    Case "Ntlm"
                        .Index = "1"
                        .IsEntryInfo = True
                        .ServerType = "Ntlm"
                        .ServerName = source.NtlmDomain
                        .NtlmInfo.NtlmDomain = source.NtlmDomain
                        SetEditFlag(.EditFlag) '////////EditFlag

                End Select

            End With
            Return destResult

        End Function

        ''' <summary>
        ''' Builds an extra Active Directory server entry from one domain entry. Entry goes through
        ''' ChengeBoolean, so an empty string reads as False.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As V34.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As V53.Device.UserAuth.Parameter.CAuthenticationServerInfo
            Dim destResult As New V53.Device.UserAuth.Parameter.CAuthenticationServerInfo()

            With destResult
                ' Index is taken from the source rather than the slot position, so it is what
                ' ConvertItem stores for each domain entry after slot 1.
                .Index = source.Index
                .IsEntryInfo = CCommon.ChengeBoolean(source.Entry)
                .ServerType = "ActiveDirectory"
                .ServerName = source.ActiveDirectoryDomain
                .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
                SetEditFlag(.EditFlag) '////////EditFlag
            End With
            Return destResult
        End Function
        ''' <summary>
        ''' Only Modified changes, becoming Appended; every other value, including the enum's
        ''' default, passes through unchanged.
        ''' </summary>
        Private Shared Sub SetEditFlag(ByRef enmEditFlag As V53.Device.Common.CEnumDefine.EEditFlag)
            Select Case enmEditFlag
                Case V53.Device.Common.CEnumDefine.EEditFlag.Modified
                    enmEditFlag = V53.Device.Common.CEnumDefine.EEditFlag.Appended
            End Select
        End Sub

    End Class
End Namespace
