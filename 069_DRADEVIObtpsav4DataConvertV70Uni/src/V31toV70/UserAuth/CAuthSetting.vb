' Converts a v3.1 user authentication setting into its v7.0 form. ConvertItem walks the source
' section by section, turning text flags into Booleans through CCommon and deriving new text limit
' fields from the source's Boolean switches. It rebuilds the domain list and a twenty-slot
' authentication server list, calling the ConvertList overloads for single entries. The overloads
' that build server entries pass each new entry's edit flag through SetEditFlag.
Imports DRADEVIO.bt.psa.v4.DataObjectV70.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV70.Device.Common

Namespace V31toV70.UserAuth
Public Class CAuthSetting

    ''' <summary>
    ''' Fills dest in place and returns the same instance; when dest is Nothing a new one is
    ''' created, and being ByRef the caller's variable gets it. Nested sections such as CommonMode,
    ''' AuthMode.ServerSetting and PublicUserSetting are written through dest's own objects, so they
    ''' must already exist on the target.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As v3.DataObjectV31.Device.UserAuth.CAuthSetting, ByRef dest As v4.DataObjectV70.Device.UserAuth.CAuthSetting) As v4.DataObjectV70.Device.UserAuth.CAuthSetting

        If dest Is Nothing Then
            dest = New v4.DataObjectV70.Device.UserAuth.CAuthSetting
        End If
        ' One counter serves the domain copy, the server entry loop and the padding loop; each For
        ' resets it before use.
        Dim count As Integer = 0
        With dest

            .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
            With .CommonMode
                .LimitAction = source.CommonMode.LimitAction
                .IsNoAuthPrintOn = Common.CCommon.ChengeBoolean(source.CommonMode.NoAuthPrintOn)
                .IsNoAuthPullScanOn = Common.CCommon.ChengeBoolean(source.CommonMode.NoAuthPullScanOn)
            End With

            ' Kept outside the AuthMode block so the server list step further down can decide
            ' whether real server entries apply.
            Dim AuthType As String
            With .AuthMode
                AuthType = source.AuthMode.AuthType
                .AuthType = source.AuthMode.AuthType
                .IsListOn = Common.CCommon.ChengeBoolean(source.AuthMode.ListOn)
                .AssignedAuthUser = source.AuthMode.AssignedAuthUser
                .IsPublicUser = Common.CCommon.ChengeBoolean(source.AuthMode.PublicUser)
                .IsBoxAdmin = Common.CCommon.ChengeBoolean(source.AuthMode.BoxAdmin)
                Dim index As Integer
                With .ServerSetting
                    With .FunctionLimit
                        .IsEnablePrint = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrint)
                        .IsEnableScan = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableScan)
                        .IsEnableFaxSend = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend)
                        .IsEnableCopy = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableCopy)
                        .IsEnablePrintSend = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend)
                        .IsEnableBox = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableBox)
                        ' Here the v7.0 text limits take only "All" or "Off", chosen from the
                        ' source's Boolean IsEnable switches rather than the text EnableX values
                        ' converted just above.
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

                    ' A new list replaces whatever dest held, so no stale domains survive; each
                    ' entry is copied into a fresh object because ConvertList receives Nothing as
                    ' dest.
                    .ActiveDirectoryDomainInfoList = New v4.DataObjectV70.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList
                    For count = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1

                        .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(count), Nothing))

                    Next
                    ' index is the number of the first slot the padding step fills; 1 means no
                    ' real server entry has been added.
                    index = 1
                    ' AuthenticationServerInfoList
                    .AuthenticationServerInfoList = New v4.DataObjectV70.Device.UserAuth.Parameter.CAuthenticationServerInfoList
                    ' Real entries are built only when the authentication type is "Server";
                    ' otherwise, or for a server type not listed, index stays 1 and all twenty
                    ' slots are blank.
                    If AuthType = "Server" Then
                        Select Case source.AuthMode.ServerSetting.ServerType
                            Case "ActiveDirectory"
                                ' Slot 1 is the main domain taken from the server setting; the
                                ' domain entries follow it.
                                .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                index = 2
                                ' At most 19 domain entries are added, so real entries never pass
                                ' 20. For example, 7 domains leave index at 9 and padding adds 12
                                ' slots; 25 domains stop at 19, index reaches 21 and nothing is
                                ' padded. Domain entries keep their own source Index text, while
                                ' padded slots are numbered from index.
                                For count = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                                    ' The loop still visits every source domain; those past the
                                    ' 19th are skipped, not cut off by leaving the loop.
                                    If count < 19 Then
                                        .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(count)))
                                        index += 1
                                    End If
                                Next
                            ' Nds and Ntlm add only the single entry built from the server
                            ' setting, so padding fills slots 2 to 20 with 19 blank entries.
                            Case "Nds"
                                .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                index = 2
                            Case "Ntlm"
                                .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                index = 2
                        End Select
                    End If


                    ' Pads with blank entries numbered index through 20, each carrying only its
                    ' Index as text. For example, index 5 adds slots 5 to 20, which is 16 entries,
                    ' for 20 in total. Once index reaches 21, nothing is added.
                    If index <= 20 Then
                        For count = index To 20
                            Dim AuthenticationServerInfo As New v4.DataObjectV70.Device.UserAuth.Parameter.CAuthenticationServerInfo
                            AuthenticationServerInfo.Index = count.ToString
                            .AuthenticationServerInfoList.Add(AuthenticationServerInfo)
                        Next
                    End If
                End With
            End With

            .TrackMode.TrackType = source.TrackMode.TrackType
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
                ' Unlike the server setting, the public user's limits can also be "BlackOnly".
                ' Colour is decided by the source's ColorPrint, BwPrint and ColorSend Boolean
                ' switches, read from source and not from the dest values set further down.
                With .FunctionLimit
                    .IsEnablePrint = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrint)
                    .IsEnableScan = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableScan)
                    .IsEnablePrintSend = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrintSend)
                    .IsEnableCopy = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableCopy)
                    .IsEnableFaxSend = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableFaxSend)
                    .IsEnableBox = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableBox)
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

                    ' Scan and fax send have only two enabled outcomes: colour send gives "All",
                    ' anything else gives "BlackOnly".
                    If source.PublicUserSetting.FunctionLimit.IsEnableScan Then
                        If source.PublicUserSetting.ColorSend.IsSend Then
                            .EnableScan2 = "All"
                        Else
                            .EnableScan2 = "BlackOnly"
                        End If
                    Else
                        .EnableScan2 = "Off"
                    End If

                    ' Copy follows the print switches, not the send switches.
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
                ' Limits are copied unchanged; only the on/off text flags are converted to
                ' Booleans.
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
                .ColorSend.IsSend = Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorSend.Send)
            End With

        End With

        Return dest
    End Function


    ''' <summary>
    ''' Copies one domain entry field by field, keeping Index and Entry as text; used to rebuild
    ''' ActiveDirectoryDomainInfoList. With dest Nothing a new object is created, and the ByRef dest
    ''' receives it.
    ''' </summary>
    Public Shared Function ConvertList(ByVal source As v3.DataObjectV31.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, ByRef dest As v4.DataObjectV70.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As v4.DataObjectV70.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
        If dest Is Nothing Then

            dest = New v4.DataObjectV70.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
        End If
        With dest
            .Index = source.Index
            .Entry = source.Entry
            .ActiveDirectoryDomain = source.ActiveDirectoryDomain

        End With
        Return dest
    End Function

    ''' <summary>
    ''' Builds slot 1 of the server list from the main server setting. Active Directory and Ntlm
    ''' entries get Index "1", are marked as entries and are named after their domain. An Nds entry
    ''' is only marked as not an entry and gets no Index or server name. Any other server type
    ''' returns a new entry with no fields set.
    ''' </summary>
    Public Shared Function ConvertList(ByVal source As v3.DataObjectV31.Device.UserAuth.Parameter.CServerSetting) As v4.DataObjectV70.Device.UserAuth.Parameter.CAuthenticationServerInfo

        Dim target As New v4.DataObjectV70.Device.UserAuth.Parameter.CAuthenticationServerInfo
        With target
            Select Case source.ServerType
                Case "ActiveDirectory"
                    .Index = "1"
                    .IsEntryInfo = True
                    .ServerName = source.ActiveDirectoryDomain
                    .ServerType = "ActiveDirectory"
                    .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
                    ' Passing the EditFlag property ByRef copies it in and writes the result back
                    ' after the call, so a new entry that is still NotRegistered becomes Appended.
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

        Return target
    End Function

    ''' <summary>
    ''' Turns one Active Directory domain into a server list entry placed after slot 1. Its Index
    ''' text comes from the source, and the Entry text becomes IsEntryInfo, so an empty Entry gives
    ''' an entry marked off.
    ''' </summary>
    Public Shared Function ConvertList(ByVal source As v3.DataObjectV31.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As v4.DataObjectV70.Device.UserAuth.Parameter.CAuthenticationServerInfo
        Dim dest As New v4.DataObjectV70.Device.UserAuth.Parameter.CAuthenticationServerInfo()
        With dest
            .Index = source.Index
            .IsEntryInfo = Common.CCommon.ChengeBoolean(source.Entry)
            .ServerType = "ActiveDirectory"
            .ServerName = source.ActiveDirectoryDomain
            .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
            SetEditFlag(.EditFlag)
        End With
        Return dest
    End Function

    ''' <summary>
    ''' Only NotRegistered changes, to Appended; every other flag is left as it is.
    ''' </summary>
    Private Shared Sub SetEditFlag(ByRef enmEditFlag As v4.DataObjectV70.Device.Common.CEnumDefine.EEditFlag)
        Select Case enmEditFlag
            Case v4.DataObjectV70.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                enmEditFlag = v4.DataObjectV70.Device.Common.CEnumDefine.EEditFlag.Appended
            Case Else
                Return
        End Select
    End Sub

End Class
End Namespace
