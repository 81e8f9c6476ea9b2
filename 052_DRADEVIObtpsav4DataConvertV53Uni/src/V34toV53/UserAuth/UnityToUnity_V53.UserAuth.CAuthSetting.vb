' Converts V34 user-authentication settings into the V53 model. ConvertItem copies the scalar
' fields and turns V34 string flags into Booleans through CCommon.ChengeBoolean. It derives the
' newer All/BlackOnly/Off function modes and rebuilds two lists. One list holds the Active
' Directory domains. The other holds up to 20 authentication-server entries: the old single server
' setting first, then the domain entries, then blank entries numbered up to 20. The three
' ConvertList overloads build the individual list items. SetEditFlag changes a Modified flag to
' Appended on each server entry they create.
Imports DRADEVIO.bt.psa.v4.DataObjectV53
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataConvertV53.UnityToUnity.V34toV53.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common
Namespace V34toV53.UserAuth
    Public Class CAuthSetting
        ''' <summary>
        ''' 認証設定を変換する
        ''' </summary>
        ''' <param name="source"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DataObjectV34.Device.UserAuth.CAuthSetting, _
                                          ByRef dest As DataObjectV53.Device.UserAuth.CAuthSetting) As DataObjectV53.Device.UserAuth.CAuthSetting

            If dest Is Nothing Then
                dest = New DataObjectV53.Device.UserAuth.CAuthSetting
            End If

            Dim strAuthType As String

            With dest
                .EditFlag = CCommon.GetEditFlag(source.EditFlag)
                .CommonMode.LimitAction = source.CommonMode.LimitAction
                .CommonMode.IsNoAuthPrintOn = CCommon.ChengeBoolean(source.CommonMode.NoAuthPrintOn)
                .CommonMode.IsNoAuthPullScanOn = CCommon.ChengeBoolean(source.CommonMode.NoAuthPullScanOn)
                ' The auth type is kept in a local because it later decides whether the server
                ' list is built from the old server setting.
                strAuthType = source.AuthMode.AuthType
                .AuthMode.AuthType = source.AuthMode.AuthType
                .AuthMode.IsListOn = CCommon.ChengeBoolean(source.AuthMode.ListOn)
                .AuthMode.AssignedAuthUser = source.AuthMode.AssignedAuthUser
                .AuthMode.IsPublicUser = CCommon.ChengeBoolean(source.AuthMode.PublicUser)
                .AuthMode.IsBoxAdmin = CCommon.ChengeBoolean(source.AuthMode.BoxAdmin)
                With .AuthMode.ServerSetting
                    With .FunctionLimit
                        ' Each Is* value comes from a V34 string field. An empty string gives
                        ' False, "True"/"False" convert directly, and other text fails in
                        ' ChengeBoolean.
                        .IsEnablePrint = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrint)
                        .IsEnableScan = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableScan)
                        .IsEnableFaxSend = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend)
                        .IsEnableCopy = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableCopy)
                        .IsEnablePrintSend = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend)
                        .IsEnableBox = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableBox)
                        ' These two are assigned straight across without ChengeBoolean.
                        .IsEnableAddressManualInput = source.AuthMode.ServerSetting.FunctionLimit.IsEnableAddressManualInput
                        .IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb

                        ' The "2" modes are derived from the source's IsEnable* properties, not
                        ' from the string fields converted above. For the server setting they can
                        ' only be "All" or "Off". For example, IsEnableCopy True gives EnableCopy2
                        ' = "All".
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


                    ' A new list replaces whatever dest held. Each domain is copied into a new
                    ' item because ConvertList receives Nothing. An empty source list leaves this
                    ' list empty.
                    .ActiveDirectoryDomainInfoList = New CActiveDirectoryDomainInfoList

                    For i As Integer = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                        .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(i), _
                                                                       Nothing))
                    Next

                    ' intAccount is the next server index to fill. It stays 1 when no entry is
                    ' built from the server setting.
                    Dim intAccount As Integer = 1


                    .AuthenticationServerInfoList = New CAuthenticationServerInfoList
                    ' Only the "Server" auth type adds entries. Any other auth type, or a
                    ' ServerType outside the three cases, leaves the list empty with intAccount at
                    ' 1. The padding below then adds 20 blank entries, numbered 1 to 20.
                    If strAuthType = "Server" Then
                        Select Case source.AuthMode.ServerSetting.ServerType
                            Case "ActiveDirectory"
                                ' For Active Directory the default server is the default domain
                                ' string itself, while Nds and Ntlm point at index "1".
                                .DefaultServer = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain

                                ' This overload always produces index "1", so the main domain
                                ' becomes the first list entry.
                                .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                intAccount = 2

                                For i As Integer = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                                    ' At most 19 domain entries are taken (i from 0 to 18), so
                                    ' together with entry 1 the list never passes 20. Example:
                                    ' with 3 domains intAccount ends at 5 and padding adds 5 to
                                    ' 20, making 20 entries. With 25 domains intAccount ends at 21
                                    ' and padding adds none.
                                    If i < 19 Then

                                        ' These entries keep the Index stored in the V34 domain.
                                        ' The padding numbers from intAccount, which counts
                                        ' entries rather than reading those indexes.
                                        .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(i)))
                                        intAccount += 1
                                    End If
                                Next
                            Case "Nds"
                                ' Nds and Ntlm contribute a single entry, index "1", which
                                ' DefaultServer names.
                                .DefaultServer = "1"
                                .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                intAccount = 2
                            Case "Ntlm"
                                .DefaultServer = "1"
                                .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                intAccount = 2
                        End Select
                    End If

                    ' The loop bound is inclusive. Example: Nds leaves intAccount at 2, so blank
                    ' entries with indexes 2 to 20 are added, 20 entries in all. With intAccount
                    ' at 21 or more, nothing is added.
                    If intAccount <= 20 Then
                        For i As Integer = intAccount To 20
                            ' A padding entry gets only its Index. Every other field keeps the
                            ' value the V53 type sets at construction.
                            Dim CServerInfo As CAuthenticationServerInfo
                            CServerInfo = New CAuthenticationServerInfo
                            CServerInfo.Index = i.ToString()
                            .AuthenticationServerInfoList.Add(CServerInfo)
                        Next
                    End If
                End With
                With .TrackMode
                    .TrackType = source.TrackMode.TrackType
                End With

                ' The public-user fields are copied as they are, apart from the string flags
                ' converted with ChengeBoolean below.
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
                        .IsEnablePrint = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrint)
                        .IsEnableScan = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableScan)
                        .IsEnablePrintSend = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrintSend)
                        .IsEnableCopy = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableCopy)
                        .IsEnableFaxSend = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableFaxSend)
                        .IsEnableBox = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableBox)
                        .IsEnableAddressManualInput = source.PublicUserSetting.FunctionLimit.IsEnableAddressManualInput
                        .IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb
                        ' Print, PrintSend and Copy combine the function switch with the source's
                        ' print permissions. Color allowed gives "All". Otherwise black-and-white
                        ' allowed gives "BlackOnly". The switch off gives "Off". Example:
                        ' IsEnablePrint True with ColorPrint.IsPrint False and BwPrint.IsPrint
                        ' True gives "BlackOnly". With both permissions False the mode is not
                        ' assigned and keeps dest's earlier value.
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
                        ' Scan and FaxSend look only at ColorSend.IsSend. When it is False they
                        ' fall back to "BlackOnly" without checking any black-and-white
                        ' permission.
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
                    ' Limits are copied unchanged. Only the on/off strings are converted to
                    ' Booleans.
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
                        ' Only the send permission is carried for color sending. It is read from
                        ' the V34 string field Send, while the mode logic above reads the V34
                        ' IsSend property.
                        .IsSend = CCommon.ChengeBoolean(source.PublicUserSetting.ColorSend.Send)
                    End With
                End With
            End With
            Return dest
        End Function
        ''' <summary>
        ''' ActiveDirectoryのドメイン情報を設定する
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertList(ByVal source As DataObjectV34.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, _
                                           ByRef dest As CActiveDirectoryDomainInfo) As CActiveDirectoryDomainInfo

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
        ''' サーバーリスト用の旧ｻｰﾊﾞｰ情報を設定
        ''' </summary>
        ''' <param name="source"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertList(ByVal source As DataObjectV34.Device.UserAuth.Parameter.CServerSetting) As CAuthenticationServerInfo
            Dim dest As New CAuthenticationServerInfo
            With dest
                Select Case source.ServerType
                    Case "ActiveDirectory"
                        .Index = "1"
                        .IsEntryInfo = True
                        .ServerName = source.ActiveDirectoryDomain
                        .ServerType = "ActiveDirectory"
                        .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
                        ' dest.EditFlag is a property passed ByRef. VB copies the changed value
                        ' back after the call, so the Modified-to-Appended change lands on dest.
                        SetEditFlag(dest.EditFlag)
                    Case "Nds"
                        .Index = "1"
                        .IsEntryInfo = True
                        .ServerType = "Nds"
                        .ServerName = source.NdsTree
                        .NdsInfo.NdsTree = source.NdsTree
                        .NdsInfo.NdsContext = source.NdsContext
                        SetEditFlag(dest.EditFlag)
                    Case "Ntlm"
                        .Index = "1"
                        .IsEntryInfo = True
                        .ServerType = "Ntlm"
                        .ServerName = source.NtlmDomain
                        .NtlmInfo.NtlmDomain = source.NtlmDomain
                        SetEditFlag(dest.EditFlag)
                End Select
            End With
            Return dest
        End Function
        ''' <summary>
        ''' ActiveDirectoryのｻｰﾊﾞｰ情報を設定する
        ''' </summary>
        ''' <param name="source"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertList(ByVal source As DataObjectV34.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As CAuthenticationServerInfo
            Dim dest As New CAuthenticationServerInfo
            With dest
                .Index = source.Index
                .IsEntryInfo = CCommon.ChengeBoolean(source.Entry)
                .ServerType = "ActiveDirectory"
                .ServerName = source.ActiveDirectoryDomain
                .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
                SetEditFlag(dest.EditFlag)
            End With
            Return dest

        End Function

        ''' <summary>
        ''' Only Modified is changed, to Appended. Every other flag value is left as it is.
        ''' </summary>
        Private Shared Sub SetEditFlag(ByRef enmEditFlag As CEnumDefine.EEditFlag)
            Select Case enmEditFlag
                Case CEnumDefine.EEditFlag.Modified
                    enmEditFlag = CEnumDefine.EEditFlag.Appended
            End Select
        End Sub

    End Class
End Namespace
