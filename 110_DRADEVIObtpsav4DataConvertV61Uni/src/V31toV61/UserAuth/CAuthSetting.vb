' Converts a V31 user-authentication setting into its V61 counterpart, field by field. ConvertItem
' is the entry point: it fills an existing or new destination, turns V31 string flags into
' Booleans through CCommon.ChengeBoolean, maps the edit flag through CCommon.GetEditFlag, and
' derives the GUI-control strings ending in 2 from the source's Boolean flags. It also builds the
' V61 authentication server list from the ConvertList overloads. One overload copies Active
' Directory domain entries, and two others create server-info entries from the server setting and
' from each domain entry, with SetEditFlag adjusting their edit flags. No level of either source
' or destination is checked for Nothing, so every nested object must already be in place.
Namespace V31toV61.UserAuth
    Public Class CAuthSetting
        ''' <summary>
        ''' Each With block dereferences nested objects without a check, so source must be non-null
        ''' with every nested part present, and so must the objects under dest. A Nothing dest is
        ''' replaced by a new instance, and the same object is both returned and left in the ByRef
        ''' argument.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As v3.DataObjectV31.Device.UserAuth.CAuthSetting, ByRef dest As v4.DataObjectV61.Device.UserAuth.CAuthSetting) As v4.DataObjectV61.Device.UserAuth.CAuthSetting
            If (dest Is Nothing) Then
                dest = New v4.DataObjectV61.Device.UserAuth.CAuthSetting
            End If
            With dest
                .EditFlag = V31toV61.Common.CCommon.GetEditFlag(source.EditFlag)
                With .CommonMode
                    .LimitAction = source.CommonMode.LimitAction
                    ' The V31 side stores these flags as strings. ChengeBoolean turns an empty or
                    ' Nothing string into False and otherwise parses it, so text such as "True" or
                    ' "1" gives True.
                    .IsNoAuthPrintOn = V31toV61.Common.CCommon.ChengeBoolean(source.CommonMode.NoAuthPrintOn)
                    .IsNoAuthPullScanOn = V31toV61.Common.CCommon.ChengeBoolean(source.CommonMode.NoAuthPullScanOn)
                End With
                Dim authenticationType As String
                With .AuthMode
                    ' authenticationType keeps the source AuthType so that the server-list build
                    ' below can test it for "Server" from inside the nested ServerSetting block.
                    authenticationType = source.AuthMode.AuthType
                    .AuthType = source.AuthMode.AuthType
                    .IsListOn = V31toV61.Common.CCommon.ChengeBoolean(source.AuthMode.ListOn)
                    .AssignedAuthUser = source.AuthMode.AssignedAuthUser
                    .IsPublicUser = V31toV61.Common.CCommon.ChengeBoolean(source.AuthMode.PublicUser)
                    .IsBoxAdmin = V31toV61.Common.CCommon.ChengeBoolean(source.AuthMode.BoxAdmin)
                    With .ServerSetting
                        With .FunctionLimit
                            .IsEnablePrint = V31toV61.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrint)
                            .IsEnableScan = V31toV61.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableScan)
                            .IsEnableFaxSend = V31toV61.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend)
                            .IsEnableCopy = V31toV61.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableCopy)
                            .IsEnablePrintSend = V31toV61.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend)
                            .IsEnableBox = V31toV61.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableBox)
                            ' GUI制御用
                            If (source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = True) Then
                                .EnableCopy2 = "All"
                            Else
                                .EnableCopy2 = "Off"
                            End If
                            If (source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = True) Then
                                .EnableScan2 = "All"
                            Else
                                .EnableScan2 = "Off"
                            End If
                            If (source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = True) Then
                                .EnablePrintSend2 = "All"
                            Else
                                .EnablePrintSend2 = "Off"
                            End If
                            If (source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = True) Then
                                .EnableFaxSend2 = "All"
                            Else
                                .EnableFaxSend2 = "Off"
                            End If
                            If (source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = True) Then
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
                        .ActiveDirectoryDomainInfoList = New v4.DataObjectV61.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList
                        Dim i As Integer
                        ' Every source domain entry is copied in order, with no limit on the
                        ' count. ConvertList gets Nothing as dest, so each entry becomes a new
                        ' object. A Nothing source list fails here.
                        For i = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                            .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(i), Nothing))
                        Next
                        ' startCount is the next index to be padded in the 20-slot server list. It
                        ' stays 1 when no default server entry is added.
                        Dim startCount As Integer
                        startCount = 1
                        Dim addcount As Integer
                        .AuthenticationServerInfoList = New v4.DataObjectV61.Device.UserAuth.Parameter.CAuthenticationServerInfoList()
                        If (authenticationType = "Server") Then
                            Dim serverType As String
                            serverType = source.AuthMode.ServerSetting.ServerType
                            ' For Active Directory, the default domain becomes DefaultServer, the
                            ' first entry is built from the server setting itself, and at most the
                            ' first 19 domain entries follow, so there are at most 20 entries
                            ' before padding. Example: 3 domain entries give 1 + 3 entries and
                            ' leave startCount at 5.
                            If (serverType = "ActiveDirectory") Then
                                .DefaultServer = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
                                ' Adding Default Server
                                .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                startCount = 2
                                For i = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                                    ' Entries from the twentieth onward are skipped, although the
                                    ' loop still runs through them.
                                    If (i < 19) Then
                                        ' Adding Server List
                                        .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(i)))
                                        startCount += 1
                                    End If
                                Next
                            ElseIf (serverType = "Nds") Then
                                ' For Nds, and likewise Ntlm, only the single default entry is
                                ' added. ConvertList gives that entry Index "1", which is the
                                ' value stored here as DefaultServer.
                                .DefaultServer = "1"
                                ' Adding Default Server
                                .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                startCount = 2
                            ElseIf (serverType = "Ntlm") Then
                                .DefaultServer = "1"
                                ' Adding Default Server
                                .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                startCount = 2
                            End If
                        End If
                        ' Padding adds empty entries with indices from startCount through 20, so
                        ' the list ends with 20 items. Example: a startCount of 5 adds indices 5
                        ' to 20, which is 16 entries. With 19 or more domain entries, startCount
                        ' reaches 21 and nothing is added. For non-Server authentication or any
                        ' other server type, all 20 slots are blank, with indices 1 to 20.
                        If (startCount <= 20) Then
                            Dim authserInfo As v4.DataObjectV61.Device.UserAuth.Parameter.CAuthenticationServerInfo
                            For addcount = startCount To 20
                                authserInfo = New v4.DataObjectV61.Device.UserAuth.Parameter.CAuthenticationServerInfo
                                authserInfo.Index = addcount.ToString()
                                .AuthenticationServerInfoList.Add(authserInfo)
                            Next

                        End If
                    End With
                End With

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
                    With .FunctionLimit
                        .IsEnablePrint = V31toV61.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrint)
                        .IsEnableScan = V31toV61.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableScan)
                        .IsEnablePrintSend = V31toV61.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrintSend)
                        .IsEnableCopy = V31toV61.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableCopy)
                        .IsEnableFaxSend = V31toV61.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableFaxSend)
                        .IsEnableBox = V31toV61.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableBox)
                        ' GUI制御用.
                        If (source.PublicUserSetting.FunctionLimit.IsEnablePrint = True) Then
                            If (source.PublicUserSetting.ColorPrint.IsPrint = True) Then
                                .EnablePrint2 = "All"
                            ElseIf (source.PublicUserSetting.BwPrint.IsPrint = True) Then
                                .EnablePrint2 = "BlackOnly"
                            End If
                        Else
                            .EnablePrint2 = "Off"
                        End If
                        If (source.PublicUserSetting.FunctionLimit.IsEnablePrintSend = True) Then
                            If (source.PublicUserSetting.ColorPrint.IsPrint = True) Then
                                .EnablePrintSend2 = "All"
                            ElseIf (source.PublicUserSetting.BwPrint.IsPrint = True) Then
                                .EnablePrintSend2 = "BlackOnly"
                            End If
                        Else
                            .EnablePrintSend2 = "Off"
                        End If
                        ' Scan and fax send follow the colour-send flag and have no
                        ' black-and-white check, so an enabled function without colour send always
                        ' gives "BlackOnly".
                        If (source.PublicUserSetting.FunctionLimit.IsEnableScan = True) Then
                            If (source.PublicUserSetting.ColorSend.IsSend = True) Then
                                .EnableScan2 = "All"
                            Else
                                .EnableScan2 = "BlackOnly"
                            End If
                        Else
                            .EnableScan2 = "Off"
                        End If
                        If (source.PublicUserSetting.FunctionLimit.IsEnableCopy = True) Then
                            If (source.PublicUserSetting.ColorPrint.IsPrint = True) Then
                                .EnableCopy2 = "All"
                            ElseIf (source.PublicUserSetting.BwPrint.IsPrint = True) Then
                                .EnableCopy2 = "BlackOnly"
                            End If
                        Else
                            .EnableCopy2 = "Off"
                        End If
                        If (source.PublicUserSetting.FunctionLimit.IsEnableFaxSend = True) Then
                            If (source.PublicUserSetting.ColorSend.IsSend = True) Then
                                .EnableFaxSend2 = "All"
                            Else
                                .EnableFaxSend2 = "BlackOnly"
                            End If
                        Else
                            .EnableFaxSend2 = "Off"
                        End If

                    End With
                    ' The GUI strings above read the print and send flags from the source, so
                    ' assigning these dest objects afterwards does not change them.
                    With .TotalPrint
                        .Limit = source.PublicUserSetting.TotalPrint.Limit
                        .IsLimitOn = V31toV61.Common.CCommon.ChengeBoolean(source.PublicUserSetting.TotalPrint.LimitOn)
                    End With
                    With .BwPrint
                        .IsLimitOn = V31toV61.Common.CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.LimitOn)
                        .IsPrint = V31toV61.Common.CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.Print)
                        .Limit = source.PublicUserSetting.BwPrint.Limit
                    End With
                    With .ColorPrint
                        .IsLimitOn = V31toV61.Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.LimitOn)
                        .IsPrint = V31toV61.Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.Print)
                        .Limit = source.PublicUserSetting.ColorPrint.Limit
                    End With
                    With .ColorSend
                        .IsSend = V31toV61.Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorSend.Send)
                    End With
                End With
            End With
            Return dest
        End Function

        ''' <summary>
        ''' データ変換
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <param name="dest">変換先</param>
        ''' <remarks></remarks>
        Public Shared Function ConvertList(ByVal source As v3.DataObjectV31.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, ByRef dest As v4.DataObjectV61.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As v4.DataObjectV61.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            ' Copies one Active Directory domain entry as it is, and creates dest when it is
            ' Nothing.
            If (dest Is Nothing) Then
                dest = New v4.DataObjectV61.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            End If

            With dest
                .Index = source.Index
                .Entry = source.Entry
                .ActiveDirectoryDomain = source.ActiveDirectoryDomain
            End With
            Return dest
        End Function


        ''' <summary>
        ''' Builds the default server entry from the server setting: Index "1", marked as an entry,
        ''' with the server name taken from the AD domain, the NDS tree or the NTLM domain,
        ''' depending on ServerType. Any other ServerType returns a new entry with none of these
        ''' set. The nested ActiveDirectoryInfo, NdsInfo and NtlmInfo objects must already exist on
        ''' a new instance.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As v3.DataObjectV31.Device.UserAuth.Parameter.CServerSetting) As v4.DataObjectV61.Device.UserAuth.Parameter.CAuthenticationServerInfo
            Dim authserInfo As New v4.DataObjectV61.Device.UserAuth.Parameter.CAuthenticationServerInfo()

            With authserInfo
                Select Case source.ServerType
                    Case "ActiveDirectory"
                        .Index = "1"
                        .IsEntryInfo = True
                        .ServerName = source.ActiveDirectoryDomain
                        .ServerType = "ActiveDirectory"
                        .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
                        ' EditFlag is passed ByRef, so whether it is a field or a property, Visual
                        ' Basic writes SetEditFlag's result back into the entry.
                        SetEditFlag(.EditFlag)
                    Case "Nds"
                        .Index = "1"
                        .IsEntryInfo = True
                        .ServerType = "Nds"
                        .ServerName = source.NdsTree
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
            Return authserInfo
        End Function

        ''' <summary>
        ''' Turns one Active Directory domain entry into a server-list entry. It keeps the source
        ''' Index and parses the Entry string into IsEntryInfo, so an empty Entry gives False.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As v3.DataObjectV31.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As v4.DataObjectV61.Device.UserAuth.Parameter.CAuthenticationServerInfo
            Dim authserInfo As New v4.DataObjectV61.Device.UserAuth.Parameter.CAuthenticationServerInfo()
            With authserInfo
                .Index = source.Index
                .IsEntryInfo = V31toV61.Common.CCommon.ChengeBoolean(source.Entry)
                .ServerType = "ActiveDirectory"
                .ServerName = source.ActiveDirectoryDomain
                .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
                SetEditFlag(.EditFlag)
            End With
            Return authserInfo
        End Function

        ''' <summary>
        ''' Changes only Registered to Appended, and leaves every other value as it was.
        ''' </summary>
        Private Shared Sub SetEditFlag(ByRef enmEditFlag As v4.DataObjectV61.Device.Common.CEnumDefine.EEditFlag)
            Select Case enmEditFlag
                Case v4.DataObjectV61.Device.Common.CEnumDefine.EEditFlag.Registered
                    enmEditFlag = v4.DataObjectV61.Device.Common.CEnumDefine.EEditFlag.Appended
                Case Else
            End Select
        End Sub
    End Class

End Namespace
