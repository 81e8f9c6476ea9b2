' Converts a v3.0 user authentication setting into the v5.0 shape. ConvertItem walks the source
' section by section: common mode, auth mode with its server settings, track mode and the public
' user. Along the way it copies plain values, turns string flags into Booleans through
' CCommon.ChengeBoolean, and derives the v5.0 "All", "BlackOnly" or "Off" function limit strings.
' The server setting is reshaped into a list of exactly 20 authentication server entries. The
' ConvertList overloads build the configured entries from the server setting and the Active
' Directory domain list, and placeholder entries fill the remaining indexes. SetEditFlag turns a
' Registered flag on each built entry into Modified.
Imports DRADEVIO.bt.psa.v4.DataConvertV66.UnityToUnity.V30toV50.Common
Imports obj30 = DRADEVIO.bt.psa.v3.DataObjectV30
Imports obj50 = DRADEVIO.bt.psa.v4.DataObjectV50

Namespace V30toV50.UserAuth
    ''' <summary>
    ''' User authentication setting conversion
    ''' </summary>
    Public Class CAuthSetting
        ''' <summary>
        ''' Object change(V30->V50)
        ''' </summary>
        ''' <param name="source">CAuthSetting V30</param>
        ''' <param name="dest">CAuthSetting V50</param>
        ''' <returns>CAuthSetting V50</returns>
        Public Shared Function ConvertItem(ByVal source As obj30.Device.UserAuth.CAuthSetting, ByRef dest As obj50.Device.UserAuth.CAuthSetting) As obj50.Device.UserAuth.CAuthSetting
            ' Passing Nothing, as DataDataToV50 does, creates a new v5.0 object, and because dest
            ' is ByRef the caller's variable receives it too; a supplied dest is filled in place.
            ' The nested objects reached through With (CommonMode, AuthMode and the rest) are not
            ' created here, so dest must already carry them.
            If dest Is Nothing Then
                dest = New obj50.Device.UserAuth.CAuthSetting
            End If

            With dest
                'EditFlag
                .EditFlag = CCommon.GetEditFlag(source.EditFlag)

                'CommonMode
                With .CommonMode
                    ' LimitAction is copied as is, while the string flags become Booleans through
                    ' ChengeBoolean.
                    .LimitAction = source.CommonMode.LimitAction
                    .IsNoAuthPrintOn = CCommon.ChengeBoolean(source.CommonMode.NoAuthPrintOn)
                    .IsNoAuthPullScanOn = CCommon.ChengeBoolean(source.CommonMode.NoAuthPullScanOn) '#2722
                End With

                'AuthMode
                With .AuthMode
                    ' strAuthType keeps the source auth type for the "Server" test further down,
                    ' which is made while inside the ServerSetting With block; AuthType itself is
                    ' copied unchanged.
                    Dim strAuthType As String = source.AuthMode.AuthType
                    .AuthType = source.AuthMode.AuthType
                    .IsListOn = CCommon.ChengeBoolean(source.AuthMode.ListOn)
                    .AssignedAuthUser = source.AuthMode.AssignedAuthUser
                    .IsPublicUser = CCommon.ChengeBoolean(source.AuthMode.PublicUser)
                    .IsBoxAdmin = CCommon.ChengeBoolean(source.AuthMode.BoxAdmin) '#1725

                    'ServerSetting
                    With .ServerSetting
                        'ServerSetting.Common
                        'FunctionLimit
                        With .FunctionLimit
                            ' The IsEnable* Booleans come from the v3.0 Enable* strings. The *2
                            ' strings that follow are decided separately, from the source's
                            ' IsEnable* properties rather than from these results.
                            .IsEnablePrint = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrint)
                            .IsEnableScan = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableScan)
                            .IsEnableFaxSend = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend)
                            .IsEnableCopy = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableCopy)
                            .IsEnablePrintSend = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend)
                            .IsEnableBox = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableBox)

                            'If true then "All" else "Off"
                            If source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = True Then .EnableCopy2 = "All" Else .EnableCopy2 = "Off"
                            ' For the server function limit each *2 string is only ever "All" or
                            ' "Off": True gives "All" and anything else gives "Off". Copy is
                            ' handled the same way on the line above.
                            If source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = True Then .EnableScan2 = "All" Else .EnableScan2 = "Off"
                            If source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = True Then .EnablePrintSend2 = "All" Else .EnablePrintSend2 = "Off"
                            If source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = True Then .EnableFaxSend2 = "All" Else .EnableFaxSend2 = "Off"
                            If source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = True Then .EnablePrint2 = "All" Else .EnablePrint2 = "Off"

                        End With
                        'End With FunctionLimit

                        .ServerType = source.AuthMode.ServerSetting.ServerType
                        .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
                        .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
                        .NdsTree = source.AuthMode.ServerSetting.NdsTree
                        .NdsContext = source.AuthMode.ServerSetting.NdsContext
                        .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword
                        .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
                        ' A fresh domain info list is created each time, and every v3.0 domain
                        ' entry is copied into it through the two-argument ConvertList with
                        ' Nothing as dest, so each entry is a new object. No cap applies here,
                        ' unlike the server list below. The source list's Count is read, so that
                        ' list must not be Nothing.
                        .ActiveDirectoryDomainInfoList = New obj50.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList
                        For i As Integer = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                            .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(i), Nothing))
                        Next
                        'End With Server Common

                        Dim intCount As Integer = 1
                        ' intCount is the first index the placeholder loop will use. It stays 1
                        ' unless a server entry is added. So when AuthType is not "Server", or
                        ' ServerType is none of the three names below, the list becomes 20
                        ' placeholders indexed "1" to "20".
                        .AuthenticationServerInfoList = New obj50.Device.UserAuth.Parameter.CAuthenticationServerInfoList
                        If strAuthType = "Server" Then
                            Select Case source.AuthMode.ServerSetting.ServerType
                                Case "ActiveDirectory"
                                    ' For Active Directory the default server is the default
                                    ' domain string. Nds and Ntlm below set it to "1", the index
                                    ' ConvertList gives their single entry.
                                    .DefaultServer = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
                                    ' The primary entry built from the server setting takes index
                                    ' "1", which setting intCount to 2 then accounts for.
                                    .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                    intCount = 2
                                    For i As Integer = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                                        ' Only the first 19 domains (i from 0 to 18) become server
                                        ' entries, so together with the primary entry the list
                                        ' holds at most 20 built entries; intCount counts each
                                        ' one. Example: 3 domains give 1 + 3 entries and intCount
                                        ' 5, then placeholders "5" to "20" bring the total to 20.
                                        ' Domain entries keep the Index from the source rather
                                        ' than taking intCount.
                                        If i < 19 Then
                                            .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(i)))
                                            intCount += 1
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
                        ' Pads the list with blank entries numbered intCount through 20, so every
                        ' branch ends with exactly 20 entries; with 19 or more domains intCount
                        ' reaches 21 and the loop is skipped. Placeholders only get an Index and
                        ' do not pass through SetEditFlag.
                        If intCount <= 20 Then
                            Dim objAddItem As obj50.Device.UserAuth.Parameter.CAuthenticationServerInfo
                            For i As Integer = intCount To 20
                                objAddItem = New obj50.Device.UserAuth.Parameter.CAuthenticationServerInfo
                                objAddItem.Index = i.ToString
                                .AuthenticationServerInfoList.Add(objAddItem)
                            Next
                        End If
                    End With
                    'End With AuthMode.ServerSetting
                End With
                'End With AuthMode

                'TrackMode
                With .TrackMode
                    .TrackType = source.TrackMode.TrackType
                End With

                'PublicUserSetting
                With .PublicUserSetting
                    ' The public user's identity and track fields are copied unchanged.
                    .AuthNo = source.PublicUserSetting.AuthNo
                    .UserType = source.PublicUserSetting.UserType
                    .Address = source.PublicUserSetting.Address
                    .UserName = source.PublicUserSetting.UserName
                    .OverWritePassword = source.PublicUserSetting.OverWritePassword
                    'vユニバーサルVの場合は暗号化のまま通す
                    .Password = source.PublicUserSetting.Password
                    .TargetTrackType = source.PublicUserSetting.TargetTrackType
                    .TrackID = source.PublicUserSetting.TrackID
                    .TrackName = source.PublicUserSetting.TrackName

                    'FunctionLimit
                    With .FunctionLimit
                        ' As with the server limits, the v3.0 Enable* strings become IsEnable*
                        ' Booleans, and the *2 strings below are decided from the source's
                        ' IsEnable* properties.
                        .IsEnablePrint = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrint)
                        .IsEnableScan = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableScan)
                        .IsEnablePrintSend = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrintSend)
                        .IsEnableCopy = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableCopy)
                        .IsEnableFaxSend = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableFaxSend)
                        .IsEnableBox = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableBox)

                        ' Print is "Off" unless the source enables it. When enabled, colour
                        ' permission gives "All" and black-and-white alone gives "BlackOnly". If
                        ' the source allows neither, EnablePrint2 is not assigned and keeps
                        ' whatever dest already held. These checks read the source's ColorPrint
                        ' and BwPrint IsPrint properties, so the v5.0 BwPrint and ColorPrint
                        ' filled further down do not affect them.
                        If source.PublicUserSetting.FunctionLimit.IsEnablePrint = True Then
                            If source.PublicUserSetting.ColorPrint.IsPrint = True Then
                                .EnablePrint2 = "All"
                            Else
                                If source.PublicUserSetting.BwPrint.IsPrint Then
                                    .EnablePrint2 = "BlackOnly"
                                End If
                            End If
                        Else
                            .EnablePrint2 = "Off"
                        End If

                        ' Print send follows the same three-way rule as print, including leaving
                        ' EnablePrintSend2 unassigned when neither colour nor black-and-white
                        ' printing is allowed.
                        If source.PublicUserSetting.FunctionLimit.IsEnablePrintSend = True Then
                            If source.PublicUserSetting.ColorPrint.IsPrint = True Then
                                .EnablePrintSend2 = "All"
                            Else
                                If source.PublicUserSetting.BwPrint.IsPrint Then
                                    .EnablePrintSend2 = "BlackOnly"
                                End If
                            End If
                        Else
                            .EnablePrintSend2 = "Off"
                        End If

                        ' Scan is always assigned. When enabled it is "All" if colour sending is
                        ' allowed and "BlackOnly" otherwise, without consulting BwPrint.
                        If source.PublicUserSetting.FunctionLimit.IsEnableScan = True Then
                            'If IsSend = True then "All" else "BlackOnly"
                            If source.PublicUserSetting.ColorSend.IsSend = True Then
                                .EnableScan2 = "All"
                            Else
                                .EnableScan2 = "BlackOnly"
                            End If
                        Else
                            .EnableScan2 = "Off"
                        End If

                        ' Copy uses the print permissions and leaves EnableCopy2 unassigned when
                        ' neither colour nor black-and-white printing is allowed.
                        If source.PublicUserSetting.FunctionLimit.IsEnableCopy = True Then
                            If source.PublicUserSetting.ColorPrint.IsPrint = True Then
                                .EnableCopy2 = "All"
                            Else
                                If source.PublicUserSetting.BwPrint.IsPrint Then
                                    .EnableCopy2 = "BlackOnly"
                                End If
                            End If
                        Else
                            .EnableCopy2 = "Off"
                        End If

                        ' Fax send mirrors scan, keyed on colour sending.
                        If source.PublicUserSetting.FunctionLimit.IsEnableFaxSend = True Then
                            'If IsSend = True then "All" else "BlackOnly"
                            If source.PublicUserSetting.ColorSend.IsSend = True Then
                                .EnableFaxSend2 = "All"
                            Else
                                .EnableFaxSend2 = "BlackOnly"
                            End If
                        Else
                            .EnableFaxSend2 = "Off"
                        End If
                    End With
                    'End With FunctionLimit

                    'TotalPrint
                    With .TotalPrint
                        ' Limit values are copied as stored; only the on/off strings go through
                        ' ChengeBoolean.
                        .Limit = source.PublicUserSetting.TotalPrint.Limit
                        .IsLimitOn = CCommon.ChengeBoolean(source.PublicUserSetting.TotalPrint.LimitOn)
                    End With

                    'BwPrint
                    With .BwPrint
                        .IsLimitOn = CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.LimitOn)
                        .IsPrint = CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.Print)
                        .Limit = source.PublicUserSetting.BwPrint.Limit
                    End With

                    'ColorPrint
                    With .ColorPrint
                        .IsLimitOn = CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.LimitOn)
                        .IsPrint = CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.Print)
                        .Limit = source.PublicUserSetting.ColorPrint.Limit
                    End With

                    'ColorSend
                    With .ColorSend
                        .IsSend = CCommon.ChengeBoolean(source.PublicUserSetting.ColorSend.Send)
                    End With
                End With
                'End With PublicUserSetting
            End With
            ' The returned object is the same one now held by the ByRef dest.
            Return dest
        End Function

        ''' <summary>
        ''' Object change(V30->V50)
        ''' </summary>
        ''' <param name="source">CActiveDirectoryDomainInfo V30</param>
        ''' <param name="dest">CActiveDirectoryDomainInfo V50</param>
        ''' <returns>CActiveDirectoryDomainInfo V50</returns>
        Public Shared Function ConvertList(ByVal source As obj30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, ByRef dest As obj50.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As obj50.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            ' Fills a v5.0 domain info entry, creating it when dest is Nothing; since dest is
            ' ByRef the caller sees the new object. Entry is copied as a string here, whereas the
            ' server info overload below turns Entry into a Boolean.
            If dest Is Nothing Then
                dest = New obj50.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            End If

            With dest
                .Index = source.Index
                .Entry = source.Entry
                .ActiveDirectoryDomain = source.ActiveDirectoryDomain
            End With

            Return dest
        End Function

        ''' <summary>
        ''' Builds the primary server entry, always at index "1", for the three server type names.
        ''' ServerName comes from the domain, the NDS tree or the NTLM domain respectively. For any
        ''' other ServerType the new object is returned with nothing set and without a SetEditFlag
        ''' call. ActiveDirectoryInfo, NdsInfo and NtlmInfo are written to but not created here, so
        ''' the v5.0 object must supply them.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As obj30.Device.UserAuth.Parameter.CServerSetting) As obj50.Device.UserAuth.Parameter.CAuthenticationServerInfo
            Dim objDest As New obj50.Device.UserAuth.Parameter.CAuthenticationServerInfo

            With objDest
                Select Case source.ServerType
                    Case "ActiveDirectory"
                        .Index = "1"
                        .IsEntryInfo = True 'true固定
                        .ServerName = source.ActiveDirectoryDomain
                        .ServerType = "ActiveDirectory"
                        .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
                        SetEditFlag(.EditFlag)
                    Case "Nds"
                        .Index = "1"
                        .IsEntryInfo = True 'true固定
                        .ServerType = "Nds"
                        .ServerName = source.NdsTree
                        .NdsInfo.NdsTree = source.NdsTree
                        .NdsInfo.NdsContext = source.NdsContext
                        SetEditFlag(.EditFlag)
                    Case "Ntlm"
                        .Index = "1"
                        .IsEntryInfo = True 'true固定
                        .ServerType = "Ntlm"
                        .ServerName = source.NtlmDomain
                        .NtlmInfo.NtlmDomain = source.NtlmDomain
                        SetEditFlag(.EditFlag)
                End Select
            End With

            Return objDest
        End Function

        ''' <summary>
        ''' Turns one v3.0 domain into an Active Directory server entry, keeping the source's Index
        ''' and using the domain as the server name. IsEntryInfo comes from the Entry string through
        ''' ChengeBoolean, so an empty Entry gives False.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As obj30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As obj50.Device.UserAuth.Parameter.CAuthenticationServerInfo
            Dim objDest As New obj50.Device.UserAuth.Parameter.CAuthenticationServerInfo

            With objDest
                .Index = source.Index
                .IsEntryInfo = CCommon.ChengeBoolean(source.Entry)
                .ServerType = "ActiveDirectory"
                .ServerName = source.ActiveDirectoryDomain
                .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
                SetEditFlag(.EditFlag)
            End With

            Return objDest
        End Function
        ''' <summary>
        ''' Changes the flag only when it is Registered, which becomes Modified; every other value
        ''' is left as it was. For example, a new entry whose flag starts as Registered leaves the
        ''' converter marked Modified.
        ''' </summary>
        Private Shared Sub SetEditFlag(ByRef enmEditFlag As obj50.Device.Common.CEnumDefine.EEditFlag)
            Select Case enmEditFlag
                Case obj50.Device.Common.CEnumDefine.EEditFlag.Registered
                    enmEditFlag = obj50.Device.Common.CEnumDefine.EEditFlag.Modified
            End Select
        End Sub
    End Class
    'End Class
End Namespace
'End Namespace
