' Converts a v3 authentication setting into its v4 form. ConvertItem walks the source section by
' section: common mode, auth mode with its server settings, track mode, then public user. Strings
' are copied as they are, string flags become Booleans through CCommon.ChengeBoolean, and the new
' "2" function-limit strings are derived from the source's Boolean flags. The ConvertList
' overloads convert single entries: one copies an Active Directory domain entry, and two build
' authentication-server slots, either from the single-server settings or from a domain entry. Each
' server slot passes its edit flag through SetEditFlag, and ConvertItem always fills the server
' list to exactly twenty slots.
Namespace V31toV65.UserAuth
    Public Class CAuthSetting

#Region "method"

        '''<summary>CAuthSetting型の値を、CAuthSetting型に詰め直す関数</summary>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.CAuthSetting _
                                           , ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV65.Device.UserAuth.CAuthSetting) As DRADEVIO.bt.psa.v4.DataObjectV65.Device.UserAuth.CAuthSetting
            ' Because dest is ByRef, the caller's variable also receives the new object. Every
            ' part of source used below is read without a null check, so source and its
            ' CommonMode, AuthMode, ServerSetting, FunctionLimit, ActiveDirectoryDomainInfoList,
            ' TrackMode and PublicUserSetting must all be set.
            If (dest Is Nothing) Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV65.Device.UserAuth.CAuthSetting()
            End If
            ' The auth type is kept here so the server-slot section can test it while it sits
            ' inside the nested With on the server setting.
            Dim strAuthType As String

            With dest
                ' A v3 flag outside GetEditFlag's seven cases arrives as the v4 enum's zero value.
                .EditFlag = DataConvertV65.UnityToUnity.V31toV65.Common.CCommon.GetEditFlag(source.EditFlag)

                '----------Common-1-----------
                With .CommonMode
                    .LimitAction = source.CommonMode.LimitAction
                    ' ChengeBoolean turns "" into False and "True" into True, so an unset v3 flag
                    ' becomes a disabled v4 flag.
                    .IsNoAuthPrintOn = DataConvertV65.UnityToUnity.V31toV65.Common.CCommon.ChengeBoolean(source.CommonMode.NoAuthPrintOn)
                    .IsNoAuthPullScanOn = DataConvertV65.UnityToUnity.V31toV65.Common.CCommon.ChengeBoolean(source.CommonMode.NoAuthPullScanOn)
                End With

                '----------Common-2-----------
                With .AuthMode
                    strAuthType = source.AuthMode.AuthType
                    .AuthType = source.AuthMode.AuthType
                    .IsListOn = DataConvertV65.UnityToUnity.V31toV65.Common.CCommon.ChengeBoolean(source.AuthMode.ListOn)
                    .AssignedAuthUser = source.AuthMode.AssignedAuthUser
                    .IsPublicUser = DataConvertV65.UnityToUnity.V31toV65.Common.CCommon.ChengeBoolean(source.AuthMode.PublicUser)
                    .IsBoxAdmin = DataConvertV65.UnityToUnity.V31toV65.Common.CCommon.ChengeBoolean(source.AuthMode.BoxAdmin)

                    With .ServerSetting
                        With .FunctionLimit
                            .IsEnablePrint = DataConvertV65.UnityToUnity.V31toV65.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrint)
                            .IsEnableScan = DataConvertV65.UnityToUnity.V31toV65.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableScan)
                            .IsEnableFaxSend = DataConvertV65.UnityToUnity.V31toV65.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend)
                            .IsEnableCopy = DataConvertV65.UnityToUnity.V31toV65.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableCopy)
                            .IsEnablePrintSend = DataConvertV65.UnityToUnity.V31toV65.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend)
                            .IsEnableBox = DataConvertV65.UnityToUnity.V31toV65.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableBox)

                            ' The server-mode "2" strings are taken from the source's Boolean
                            ' IsEnable properties, not from the string Enable values converted
                            ' above. They only ever become "All" or "Off": for example,
                            ' IsEnableCopy True gives EnableCopy2 "All", and anything else gives
                            ' "Off".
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

                        ' The domain list is replaced with a fresh list in source order. Passing
                        ' Nothing as dest makes ConvertList create a new object for each entry.
                        .ActiveDirectoryDomainInfoList = New DataObjectV65.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList
                        For i As Integer = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                            .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(i), Nothing))
                        Next

                        '----------Common-3-----------
                        Dim intCount As Integer = 1
                        .AuthenticationServerInfoList = New DataObjectV65.Device.UserAuth.Parameter.CAuthenticationServerInfoList
                        ' Only server authentication fills real slots; every other auth type ends
                        ' up with twenty blank slots.
                        If strAuthType = "Server" Then

                            Select Case source.AuthMode.ServerSetting.ServerType
                                Case "ActiveDirectory"
                                    ' For Active Directory, the default server is the default
                                    ' domain name, whereas Nds and Ntlm point at slot "1".
                                    .DefaultServer = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
                                    .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                    intCount = 2
                                    ' Only the first 19 domains (i = 0 to 18) become slots after
                                    ' slot 1. With 25 domains, intCount therefore ends at 21 and
                                    ' the list holds exactly 20 entries. Domain slots take their
                                    ' Index from the source entry, not from intCount.
                                    For i As Integer = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                                        If i < 19 Then
                                            .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(i)))
                                            intCount += 1
                                        End If
                                    Next
                                Case "Nds"
                                    ' Nds and Ntlm each produce a single real slot, built from the
                                    ' server settings.
                                    .DefaultServer = "1"
                                    .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                    intCount = 2
                                Case "Ntlm"
                                    .DefaultServer = "1"
                                    .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                    intCount = 2
                            End Select
                        End If

                        ' Padding example: Active Directory with 3 domains has 4 slots and
                        ' intCount 5, so the loop adds 16 blank entries indexed "5" to "20". With
                        ' no server slot, it adds 20 blank entries indexed "1" to "20". The loop
                        ' is skipped only when intCount has reached 21.
                        If intCount <= 20 Then
                            Dim objNewCAuthenticationServerInfo As DataObjectV65.Device.UserAuth.Parameter.CAuthenticationServerInfo
                            For i As Integer = intCount To 20
                                objNewCAuthenticationServerInfo = New DataObjectV65.Device.UserAuth.Parameter.CAuthenticationServerInfo
                                objNewCAuthenticationServerInfo.Index = i.ToString
                                .AuthenticationServerInfoList.Add(objNewCAuthenticationServerInfo)
                            Next

                        End If
                    End With
                End With

                '----------TrackMode-1-----------
                .TrackMode.TrackType = source.TrackMode.TrackType

                '----------Public User-----------
                With .PublicUserSetting
                    ' Public user identity and track fields, including the password, are copied
                    ' unchanged.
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
                        .IsEnablePrint = DataConvertV65.UnityToUnity.V31toV65.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrint)
                        .IsEnableScan = DataConvertV65.UnityToUnity.V31toV65.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableScan)
                        .IsEnablePrintSend = DataConvertV65.UnityToUnity.V31toV65.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrintSend)
                        .IsEnableCopy = DataConvertV65.UnityToUnity.V31toV65.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableCopy)
                        .IsEnableFaxSend = DataConvertV65.UnityToUnity.V31toV65.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableFaxSend)
                        .IsEnableBox = DataConvertV65.UnityToUnity.V31toV65.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableBox)
                        ' For print, print-send and copy, an enabled function gives "All" when the
                        ' source allows color print, otherwise "BlackOnly" when it allows
                        ' black-and-white print. Example: IsEnablePrint True, ColorPrint.IsPrint
                        ' False and BwPrint.IsPrint True give EnablePrint2 "BlackOnly". If both
                        ' are False, the field is not assigned and keeps its prior value in dest.
                        ' These checks read the source's Boolean properties, so they do not depend
                        ' on the ColorPrint and BwPrint blocks below.
                        If source.PublicUserSetting.FunctionLimit.IsEnablePrint = True Then
                            If source.PublicUserSetting.ColorPrint.IsPrint Then
                                .EnablePrint2 = "All"
                            ElseIf source.PublicUserSetting.BwPrint.IsPrint Then
                                .EnablePrint2 = "BlackOnly"
                            End If
                        Else
                            .EnablePrint2 = "Off"
                        End If
                        If source.PublicUserSetting.FunctionLimit.IsEnablePrintSend = True Then
                            If source.PublicUserSetting.ColorPrint.IsPrint Then
                                .EnablePrintSend2 = "All"
                            ElseIf source.PublicUserSetting.BwPrint.IsPrint Then
                                .EnablePrintSend2 = "BlackOnly"
                            End If
                        Else
                            .EnablePrintSend2 = "Off"
                        End If
                        ' Scan and fax check only color send, so an enabled function without color
                        ' send always becomes "BlackOnly".
                        If source.PublicUserSetting.FunctionLimit.IsEnableScan = True Then
                            If source.PublicUserSetting.ColorSend.IsSend Then
                                .EnableScan2 = "All"
                            Else
                                .EnableScan2 = "BlackOnly"
                            End If
                        Else
                            .EnableScan2 = "Off"
                        End If
                        If source.PublicUserSetting.FunctionLimit.IsEnableCopy = True Then
                            If source.PublicUserSetting.ColorPrint.IsPrint Then
                                .EnableCopy2 = "All"
                            ElseIf source.PublicUserSetting.BwPrint.IsPrint Then
                                .EnableCopy2 = "BlackOnly"
                            End If
                        Else
                            .EnableCopy2 = "Off"
                        End If
                        If source.PublicUserSetting.FunctionLimit.IsEnableFaxSend = True Then
                            If source.PublicUserSetting.ColorSend.IsSend Then
                                .EnableFaxSend2 = "All"
                            Else
                                .EnableFaxSend2 = "BlackOnly"
                            End If
                        Else
                            .EnableFaxSend2 = "Off"
                        End If
                    End With

                    With .TotalPrint
                        ' Limits are copied unchanged; only the On/Off strings are converted.
                        .Limit = source.PublicUserSetting.TotalPrint.Limit
                        .IsLimitOn = DataConvertV65.UnityToUnity.V31toV65.Common.CCommon.ChengeBoolean(source.PublicUserSetting.TotalPrint.LimitOn)
                    End With

                    With .BwPrint
                        .IsLimitOn = DataConvertV65.UnityToUnity.V31toV65.Common.CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.LimitOn)
                        .IsPrint = DataConvertV65.UnityToUnity.V31toV65.Common.CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.Print)
                        .Limit = source.PublicUserSetting.BwPrint.Limit
                    End With

                    With .ColorPrint
                        .IsLimitOn = DataConvertV65.UnityToUnity.V31toV65.Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.LimitOn)
                        .IsPrint = DataConvertV65.UnityToUnity.V31toV65.Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.Print)
                        .Limit = source.PublicUserSetting.ColorPrint.Limit
                    End With

                    With .ColorSend
                        .IsSend = DataConvertV65.UnityToUnity.V31toV65.Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorSend.Send)
                    End With

                End With
            End With
            Return dest
        End Function

        ''' <summary>
        ''' Plain copy of Index, Entry and domain into a domain-info object, creating dest when it
        ''' is Nothing. Here Entry stays a string, unlike in the server-slot overload.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, _
                                           ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV65.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DRADEVIO.bt.psa.v4.DataObjectV65.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            If (dest Is Nothing) Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV65.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo()
            End If
            With dest
                .Index = source.Index
                .Entry = source.Entry
                .ActiveDirectoryDomain = source.ActiveDirectoryDomain
            End With
            Return dest
        End Function

#End Region
        ''' <summary>
        ''' Builds a server slot from the single-server settings. Active Directory and Ntlm set slot
        ''' "1" with the domain as the server name. Nds sets only IsEntryInfo False and leaves Index
        ''' and the names untouched. A server type outside the three cases returns the new object as
        ''' constructed, but ConvertItem calls this only for the three handled types.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.Parameter.CServerSetting) As DRADEVIO.bt.psa.v4.DataObjectV65.Device.UserAuth.Parameter.CAuthenticationServerInfo
            Dim Dest As New DRADEVIO.bt.psa.v4.DataObjectV65.Device.UserAuth.Parameter.CAuthenticationServerInfo
            With Dest
                Select Case source.ServerType
                    Case "ActiveDirectory"
                        .Index = "1"
                        .IsEntryInfo = True
                        .ServerName = source.ActiveDirectoryDomain
                        .ServerType = "ActiveDirectory"
                        .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain

                        ' .EditFlag is a property passed ByRef, so VB copies it into a temporary
                        ' and writes it back after the call, and any change lands on the slot.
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
            Return Dest
        End Function


        ''' <summary>
        ''' Turns one Active Directory domain entry into a server slot and keeps the source Index.
        ''' Entry goes through ChengeBoolean, so an empty Entry gives IsEntryInfo False.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DRADEVIO.bt.psa.v4.DataObjectV65.Device.UserAuth.Parameter.CAuthenticationServerInfo
            Dim Dest As New DRADEVIO.bt.psa.v4.DataObjectV65.Device.UserAuth.Parameter.CAuthenticationServerInfo
            With Dest
                .Index = source.Index
                .IsEntryInfo = DataConvertV65.UnityToUnity.V31toV65.Common.CCommon.ChengeBoolean(source.Entry)
                .ServerType = "ActiveDirectory"
                .ServerName = source.ActiveDirectoryDomain
                .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain

                SetEditFlag(.EditFlag)

            End With
            Return Dest
        End Function

        ''' <summary>
        ''' Promotes Registered to Appended and leaves every other value as it is, so a slot changes
        ''' only if its EditFlag already holds Registered.
        ''' </summary>
        Private Shared Sub SetEditFlag(ByRef enmEditFlag As DRADEVIO.bt.psa.v4.DataObjectV65.Device.Common.CEnumDefine.EEditFlag)

            Select Case enmEditFlag
                Case DRADEVIO.bt.psa.v4.DataObjectV65.Device.Common.CEnumDefine.EEditFlag.Registered
                    enmEditFlag = DRADEVIO.bt.psa.v4.DataObjectV65.Device.Common.CEnumDefine.EEditFlag.Appended
            End Select

        End Sub
    End Class
End Namespace
