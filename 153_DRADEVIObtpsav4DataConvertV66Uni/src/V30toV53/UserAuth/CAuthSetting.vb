' Converts the V30 user-authentication setting into its V53 form. ConvertItem walks the common,
' auth, track and public-user sections, turning string flags into Booleans through CCommon and
' deriving the newer "All", "BlackOnly" and "Off" function-limit strings. For server
' authentication it builds a 20-slot server list: two ConvertList overloads produce the entries,
' and blank padding entries fill the rest. The remaining ConvertList overload copies Active
' Directory domain entries one to one, and SetEditFlag runs on each server entry built from source
' data.
Namespace V30toV53.UserAuth
    Public Class CAuthSetting
#Region "Convert user auth setting data"
        ''' <summary>
        ''' Fills dest, creating it when the caller passes Nothing, and returns that same object.
        ''' The source and every nested section read here must be non-null, since none is checked:
        ''' CommonMode, AuthMode with ServerSetting and its FunctionLimit, TrackMode, and
        ''' PublicUserSetting with its sub-objects. IsMonochrome changes only how the public user's
        ''' print, print-send and copy limits are derived.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As v3.DataObjectV30.Device.UserAuth.CAuthSetting, ByRef dest As DataObjectV53.Device.UserAuth.CAuthSetting, ByVal IsMonochrome As Boolean) As DataObjectV53.Device.UserAuth.CAuthSetting
            Dim nCountServer As Integer = 0          '[P19]
            Dim strAuthType As String                '[P19]
            ' Holds the next 1-based slot index of the server list; the padding loop starts from
            ' it.
            Dim nCountNum As Integer                 '[P19]
            Dim objAuthenticationServerInfo As DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo        '[P19]

            If dest Is Nothing Then dest = New DataObjectV53.Device.UserAuth.CAuthSetting
            With dest
                ' GetEditFlag returns the V53 enum's zero value for any flag it does not list.
                .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

                With .CommonMode
                    .LimitAction = source.CommonMode.LimitAction
                    .IsNoAuthPrintOn = Common.CCommon.ChengeBoolean(source.CommonMode.NoAuthPrintOn)
                    .IsNoAuthPullScanOn = Common.CCommon.ChengeBoolean(source.CommonMode.NoAuthPullScanOn)

                End With

                With .AuthMode

                    ' Kept because the server list below is filled from source data only when the
                    ' auth type equals "Server".
                    strAuthType = source.AuthMode.AuthType          '[P19]

                    .AuthType = source.AuthMode.AuthType
                    .IsListOn = Common.CCommon.ChengeBoolean(source.AuthMode.ListOn)
                    .AssignedAuthUser = source.AuthMode.AssignedAuthUser
                    .IsPublicUser = Common.CCommon.ChengeBoolean(source.AuthMode.PublicUser)
                    .IsBoxAdmin = Common.CCommon.ChengeBoolean(source.AuthMode.BoxAdmin)

                    With .ServerSetting

                        ' The Boolean IsEnable values come from the source's string Enable fields.
                        ' The newer "2" strings below are derived from the source's own IsEnable
                        ' properties, and in this server section they are only ever "All" or
                        ' "Off".
                        With .FunctionLimit
                            '[P16]>>>

                            .IsEnablePrint = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrint) '[P16]
                            .IsEnableScan = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableScan)
                            .IsEnableFaxSend = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend)
                            .IsEnableCopy = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableCopy)
                            .IsEnablePrintSend = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend)
                            '[P16]                                                                              '[P10]
                            .IsEnableBox = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableBox)

                            ' Example: a source with IsEnableCopy True gives EnableCopy2 "All",
                            ' and False gives "Off". Unlike the public-user section, no colour
                            ' distinction is made here.
                            If (source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = True) Then    '[P16]
                                .EnableCopy2 = "All"
                            Else
                                .EnableCopy2 = "Off"
                            End If

                            If (source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = True) Then    '[P16]
                                .EnableScan2 = "All"
                            Else
                                .EnableScan2 = "Off"
                            End If

                            If (source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = True) Then    '[P16]
                                .EnablePrintSend2 = "All"
                            Else
                                .EnablePrintSend2 = "Off"
                            End If

                            If (source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = True) Then    '[P16]
                                .EnableFaxSend2 = "All"
                            Else
                                .EnableFaxSend2 = "Off"
                            End If

                            If (source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = True) Then    '[P16]
                                .EnablePrint2 = "All"
                            Else
                                .EnablePrint2 = "Off"
                            End If
                            '[P16]<<<
                        End With

                        .ServerType = source.AuthMode.ServerSetting.ServerType
                        .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
                        .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
                        .NdsTree = source.AuthMode.ServerSetting.NdsTree
                        .NdsContext = source.AuthMode.ServerSetting.NdsContext
                        .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword
                        .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain

                        ' Every source domain entry is copied, with no cap, through the ByRef
                        ' ConvertList overload. Passing Nothing makes that overload allocate a new
                        ' entry each time.
                        .ActiveDirectoryDomainInfoList = New DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList
                        For nCount As Integer = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                            .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Item(nCount), Nothing))
                        Next


                        '[P19]>>>
                        nCountNum = 1

                        ' The list is rebuilt on every call, replacing whatever dest held. Each
                        ' path below leaves it with exactly 20 entries.
                        .AuthenticationServerInfoList = New DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfoList

                        ' Any other auth type, or a server type outside the three cases, leaves
                        ' nCountNum at 1. The list then becomes 20 blank entries indexed "1" to
                        ' "20", and DefaultServer is not set.
                        If strAuthType = "Server" Then

                            Select Case source.AuthMode.ServerSetting.ServerType

                                Case "ActiveDirectory"

                                    ' Slot 1 holds the primary domain from the server setting.
                                    ' Here the default server is the source's default domain text,
                                    ' not a slot number as in the Nds and Ntlm cases.
                                    .DefaultServer = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain

                                    ' 1 server Active Directory
                                    .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                    nCountNum = 2

                                    ' Only the first 19 domain entries fit after slot 1, and later
                                    ' ones are skipped. Example: 3 domains leave nCountNum at 5,
                                    ' so padding adds slots 5 to 20. With 25 domains nCountNum
                                    ' ends at 21 and padding is skipped. Domain entries keep the
                                    ' Index carried in the source.
                                    For i As Integer = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                                        ' 19 server Active Directory
                                        If (i < 19) Then
                                            .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Item(i)))
                                            nCountNum += 1
                                        End If
                                    Next

                                Case "Nds"

                                    ' Nds and Ntlm carry a single server, always in slot 1, so the
                                    ' default points at "1" and padding fills slots 2 to 20.
                                    .DefaultServer = "1"

                                    ' 1 server Nds
                                    .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                    nCountNum = 2

                                Case "Ntlm"

                                    ' Same single-slot layout as Nds.
                                    .DefaultServer = "1"

                                    ' 1 server Ntlm
                                    .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                    nCountNum = 2

                            End Select

                        End If

                        ' Pads with blank entries whose Index is the slot number as a string,
                        ' bringing the list to 20 entries.
                        If (nCountNum <= 20) Then
                            For nCount As Integer = nCountNum To 20

                                objAuthenticationServerInfo = New DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo
                                objAuthenticationServerInfo.Index = nCount.ToString
                                .AuthenticationServerInfoList.Add(objAuthenticationServerInfo)

                            Next
                        End If


                        '[P19]<<<
                    End With
                End With

                With .TrackMode
                    .TrackType = source.TrackMode.TrackType
                End With

                ' Public-user identity, password and track fields are copied unchanged before the
                ' limits below are derived.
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

                    ' These "2" strings read the source's IsEnable, ColorSend.IsSend,
                    ' ColorPrint.IsPrint and BwPrint.IsPrint properties, not the values converted
                    ' further down. Their order relative to the TotalPrint, BwPrint, ColorPrint
                    ' and ColorSend blocks therefore does not matter.
                    With .FunctionLimit
                        '[P16]
                        .IsEnablePrint = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrint)                       '[P16]
                        .IsEnableScan = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableScan)
                        .IsEnablePrintSend = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrintSend)
                        .IsEnableCopy = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableCopy)
                        .IsEnableFaxSend = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableFaxSend)
                        .IsEnableBox = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableBox)

                        ' Fax send and scan use the same rule on colour and monochrome devices.
                        ' Disabled gives "Off"; enabled gives "All" when colour sending is allowed
                        ' and "BlackOnly" otherwise.
                        If source.PublicUserSetting.FunctionLimit.IsEnableFaxSend Then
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

                        ' On colour devices, print, print-send and copy get "All" when colour
                        ' printing is allowed, else "BlackOnly" when black-and-white printing is
                        ' allowed. Example: print enabled, ColorPrint.IsPrint False and
                        ' BwPrint.IsPrint True gives "BlackOnly". If the function is enabled but
                        ' neither print flag is set, the value is not assigned and keeps whatever
                        ' dest already held.
                        If (IsMonochrome = False) Then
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
                            '[P2.5]>>>
                            If source.PublicUserSetting.FunctionLimit.IsEnableCopy Then
                                ' On monochrome devices, copy, print and print-send ignore the
                                ' colour and black-and-white print flags and map straight to "All"
                                ' or "Off".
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
                            '[P2.5]<<<
                        End If
                    End With

                    ' TotalPrint, BwPrint and ColorPrint copy their Limit values unchanged and
                    ' convert the string LimitOn and Print flags through ChengeBoolean.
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

                    ' The string Send flag becomes IsSend through ChengeBoolean, so an empty value
                    ' reads as False.
                    With .ColorSend
                        .IsSend = Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorSend.Send)
                    End With

                End With

            End With

            Return dest
        End Function
#End Region

#Region "Convert active directory domain list"
        ''' <summary>
        ''' Copies Index, Entry and the domain name into dest, creating dest when Nothing is passed,
        ''' and returns it. Entry stays a string here, unlike the server-info overload that turns it
        ''' into a Boolean.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As v3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, ByRef dest As DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            If dest Is Nothing Then dest = New DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            With dest
                .Index = source.Index
                .Entry = source.Entry
                .ActiveDirectoryDomain = source.ActiveDirectoryDomain
            End With
            Return dest
        End Function
#End Region

        '[P19]

#Region "Convert ServerSetting"
        ''' <summary>
        ''' Builds the slot-1 server entry from the primary server setting. Index is always "1" and
        ''' IsEntryInfo True, and ServerName repeats the domain or tree that identifies the server.
        ''' A server type outside ActiveDirectory, Nds and Ntlm returns a new entry with none of
        ''' these set; ConvertItem calls this only for those three types.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As v3.DataObjectV30.Device.UserAuth.Parameter.CServerSetting) As DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo

            Dim objAuthenticationServerInfo As New DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo

            With objAuthenticationServerInfo

                Select Case source.ServerType

                    Case "ActiveDirectory"

                        .Index = "1"
                        .IsEntryInfo = True
                        .ServerName = source.ActiveDirectoryDomain

                        .ServerType = "ActiveDirectory"

                        .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain

                        SetEditFlag(.EditFlag)

                    Case "Nds"

                        .Index = "1"
                        .IsEntryInfo = True

                        .ServerType = "Nds"
                        .ServerName = source.NdsTree
                        ' Nds keeps both tree and context, while ServerName uses the tree alone.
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
#End Region

#Region "Convert active directory domain info"
        ''' <summary>
        ''' Turns one additional Active Directory domain into a server entry for slots 2 to 20.
        ''' Index comes from the source, and Entry becomes IsEntryInfo through ChengeBoolean, so an
        ''' empty Entry reads as not entered.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As v3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo


            Dim objAuthenticationServerInfo As New DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo

            With objAuthenticationServerInfo
                .Index = source.Index
                .IsEntryInfo = Common.CCommon.ChengeBoolean(source.Entry)

                .ServerType = "ActiveDirectory"
                .ServerName = source.ActiveDirectoryDomain

                .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain

                SetEditFlag(.EditFlag)

            End With

            Return objAuthenticationServerInfo
        End Function
#End Region

#Region "Set edit flag"
        ''' <summary>
        ''' Changes the flag only when it is already Appended, by assigning that same value; any
        ''' other flag is left as it was.
        ''' </summary>
        Private Shared Sub SetEditFlag(ByRef enmEditFlag As DataObjectV53.Device.Common.CEnumDefine.EEditFlag)
            Select Case enmEditFlag
                Case DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Appended
                    enmEditFlag = DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Appended
            End Select
        End Sub
#End Region

    End Class
End Namespace
