' Converts the V31 user-authentication setting into the V611 one. ConvertItem copies the common,
' authentication, track and public-user parts field by field. It turns string flags into Booleans
' through CCommon.ChengeBoolean and derives the "All", "BlackOnly" or "Off" function-limit strings
' from the source's Boolean properties. It rebuilds two lists: the Active Directory domain list,
' with one entry per source domain made by the first ConvertList overload, and the authentication
' server list. The other two overloads fill the server list, which is then padded with placeholder
' entries to 20. SetEditFlag is run on the edit flag of each server entry those overloads build.
Imports DRADEVIO.bt.psa.v4.DataConvertV611.UnityToUnity.V31toV611.Common.CCommon
Imports DRADEVIO.bt.psa.v4.DataObjectV611.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV611.Device.UserAuth.Parameter


Namespace V31toV611.UserAuth
Public Class CAuthSetting

    ''' <summary>
    '''  AuthSettingを変換します.
    ''' </summary>
    ''' <param name="dest"></param>
    ''' <param name="source"></param>
    ''' <remarks></remarks>

    Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.CAuthSetting,
                                        ByRef dest As DataObjectV611.Device.UserAuth.CAuthSetting) As DataObjectV611.Device.UserAuth.CAuthSetting

        Dim strAuth As String
        Dim iCnt As Integer = 0

        ' dest is ByRef: when the caller passes Nothing, the new object is also written back to
        ' the caller's variable, and the same instance is returned.
        If dest Is Nothing Then
            dest = New DataObjectV611.Device.UserAuth.CAuthSetting
        End If

        ' The nested With blocks write straight into CommonMode, AuthMode, ServerSetting,
        ' FunctionLimit, TrackMode and PublicUserSetting of dest and never create them, so they
        ' must already exist on dest; the matching source parts are read without null checks.
        With dest
            ' Each V31 edit flag maps to the V611 member of the same name.
            .EditFlag = GetEditFlag(source.EditFlag)

            With .CommonMode
                .LimitAction = source.CommonMode.LimitAction
                .IsNoAuthPrintOn = ChengeBoolean(source.CommonMode.NoAuthPrintOn)
                .IsNoAuthPullScanOn = ChengeBoolean(source.CommonMode.NoAuthPullScanOn)

            End With

            With .AuthMode
                ' strAuth keeps the source AuthType so the server-list branch further down can
                ' test it from inside the nested With blocks.
                strAuth = source.AuthMode.AuthType
                .AuthType = source.AuthMode.AuthType

                .IsListOn = ChengeBoolean(source.AuthMode.ListOn)

                .AssignedAuthUser = source.AuthMode.AssignedAuthUser
                .IsPublicUser = ChengeBoolean(source.AuthMode.PublicUser)
                .IsBoxAdmin = ChengeBoolean(source.AuthMode.BoxAdmin)

                With .ServerSetting
                    With .FunctionLimit
                        ' The Is* Booleans come from the source's string fields, while the *2
                        ' strings below come from the source's Boolean Is* properties: "All" when
                        ' true and "Off" when false.
                        .IsEnablePrint = ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrint)
                        .IsEnableScan = ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableScan)
                        .IsEnableFaxSend = ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend)
                        .IsEnableCopy = ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableCopy)
                        .IsEnablePrintSend = ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend)
                        .IsEnableBox = ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableBox)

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

                    ' The domain list is replaced, not appended to, and each ConvertList call gets
                    ' Nothing as dest, so every entry is a new object.
                    .ActiveDirectoryDomainInfoList = New DataObjectV611.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList

                    For iCnt = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                        .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(iCnt), Nothing))
                    Next
                    '1件目から格納
                    Dim iIndex As Integer = 1
                    ' iIndex is the Index the first placeholder will get and ends one past the
                    ' last real entry; the padding then always brings the list to exactly 20
                    ' entries.
                    .AuthenticationServerInfoList = New DataObjectV611.Device.UserAuth.Parameter.CAuthenticationServerInfoList


                    '認証種別で分ける
                    If strAuth = "Server" Then
                        Select Case source.AuthMode.ServerSetting.ServerType
                            Case "ActiveDirectory"
                                ' The first entry comes from the server setting itself and carries
                                ' Index "1", so iIndex counts on from 2.
                                .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                iIndex = 2
                                For iCnt = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                                    ' iCnt < 19 caps the domain entries at 19, so with the first
                                    ' entry the list holds at most 20. For example, 25 source
                                    ' domains add 19 entries and leave iIndex at 21, so no padding
                                    ' follows. These entries keep their source Index strings;
                                    ' iIndex only counts them.
                                    If iCnt < 19 Then
                                        .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(iCnt)))
                                        iIndex = iIndex + 1
                                    End If
                                Next
                            Case "Nds"
                                ' Nds and Ntlm add a single entry from the server setting and skip
                                ' the domain list, so 19 placeholders follow.
                                .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                iIndex = 2
                            Case "Ntlm"
                                .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                iIndex = 2
                        End Select
                    End If

                    'まだ20件分詰まっていない場合
                    If iIndex <= 20 Then
                        For iCnt = iIndex To 20
                            ' Each placeholder sets only Index; every other field keeps the new
                            ' object's initial value.
                            Dim tmp As New CAuthenticationServerInfo
                            tmp.Index = iCnt.ToString
                            .AuthenticationServerInfoList.Add(tmp)
                        Next

                    End If


                End With
            End With

            With .TrackMode
                .TrackType = source.TrackMode.TrackType
            End With

            With .PublicUserSetting
                ' Public-user fields are copied as they stand, Password included, without
                ' conversion.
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
                    .IsEnablePrint = ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrint)
                    .IsEnableScan = ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableScan)
                    .IsEnablePrintSend = ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrintSend)
                    .IsEnableCopy = ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableCopy)
                    .IsEnableFaxSend = ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableFaxSend)
                    .IsEnableBox = ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableBox)

                    ' Print, print-send and copy use the source's colour and black-and-white print
                    ' permissions. Colour allowed gives "All"; otherwise black-and-white allowed
                    ' gives "BlackOnly". If neither is allowed, the *2 value is not assigned and
                    ' keeps what dest already held.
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

                    ' Scan and fax send depend only on the source's colour-send permission: "All"
                    ' when it is allowed, "BlackOnly" otherwise, and "Off" when the function
                    ' itself is disabled.
                    If source.PublicUserSetting.FunctionLimit.IsEnableScan Then
                        If source.PublicUserSetting.ColorSend.IsSend Then
                            .EnableScan2 = "All"
                        Else
                            .EnableScan2 = "BlackOnly"
                        End If
                    Else
                        .EnableScan2 = "Off"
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
                ' These limits are converted after the *2 strings above; that order does not
                ' matter, because those strings read the source's permissions, not these dest
                ' fields.
                With .TotalPrint
                    .Limit = source.PublicUserSetting.TotalPrint.Limit
                    .IsLimitOn = ChengeBoolean(source.PublicUserSetting.TotalPrint.LimitOn)
                End With
                With .BwPrint
                    .IsLimitOn = ChengeBoolean(source.PublicUserSetting.BwPrint.LimitOn)
                    .IsPrint = ChengeBoolean(source.PublicUserSetting.BwPrint.Print)
                    .Limit = source.PublicUserSetting.BwPrint.Limit
                End With
                With .ColorPrint
                    .IsLimitOn = ChengeBoolean(source.PublicUserSetting.ColorPrint.LimitOn)
                    .IsPrint = ChengeBoolean(source.PublicUserSetting.ColorPrint.Print)
                    .Limit = source.PublicUserSetting.ColorPrint.Limit
                End With
                With .ColorSend
                    .IsSend = ChengeBoolean(source.PublicUserSetting.ColorSend.Send)
                End With
            End With
        End With

        Return dest

    End Function
    ''' <summary>
    ''' Active Directory Listの変換
    ''' </summary>
    ''' <param name="source"></param>
    ''' <param name="dest"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>

    Public Overloads Shared Function ConvertList(ByVal source As v3.DataObjectV31.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, _
                       ByRef dest As DataObjectV611.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) _
                             As DataObjectV611.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

        ' ConvertItem calls this with dest as Nothing, so each call makes a new entry; a
        ' caller-supplied dest would be overwritten in place and returned.
        If dest Is Nothing Then
            dest = New DataObjectV611.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
        End If

        With dest
            .Index = source.Index                                           'Index
            .Entry = source.Entry                                           'Entry
            .ActiveDirectoryDomain = source.ActiveDirectoryDomain
        End With
        Return dest

    End Function

    ''' <summary>
    ''' 型違いの変換（ActiveDirectory用)
    ''' </summary>
    ''' <param name="source"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Overloads Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.Parameter.CServerSetting) As DataObjectV611.Device.UserAuth.Parameter.CAuthenticationServerInfo

        ' ConvertItem calls this only for the three server types handled below; any other
        ' ServerType returns the new object with nothing set.
        Dim dest As New DataObjectV611.Device.UserAuth.Parameter.CAuthenticationServerInfo

        With dest
            Select Case source.ServerType
                Case "ActiveDirectory"
                    ' ActiveDirectory and Ntlm entries both take Index "1" and use their domain as
                    ' ServerName. The nested ActiveDirectoryInfo and NtlmInfo objects are written
                    ' into directly, so a new CAuthenticationServerInfo must already hold them.
                    .Index = "1"
                    .IsEntryInfo = True
                    .ServerName = source.ActiveDirectoryDomain
                    .ServerType = "ActiveDirectory"
                    .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
                    SetEditFlag(.EditFlag)
                Case "Nds"
                    ' The Nds case sets only IsEntryInfo and the edit flag, so Index, ServerName
                    ' and ServerType keep their initial values.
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
        Return dest

    End Function

    Public Overloads Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectV611.Device.UserAuth.Parameter.CAuthenticationServerInfo

        ' Turns one source domain entry into a server entry. Index is copied as text, and the
        ' Entry string becomes IsEntryInfo through ChengeBoolean, so an empty Entry gives False.
        Dim dest As New DataObjectV611.Device.UserAuth.Parameter.CAuthenticationServerInfo

        With dest
            .Index = source.Index
            .IsEntryInfo = ChengeBoolean(source.Entry)
            .ServerType = "ActiveDirectory"
            .ServerName = source.ActiveDirectoryDomain
            .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
            SetEditFlag(.EditFlag)
        End With
        Return dest

    End Function

    ''' <summary>
    ''' 編集フラグをセットする
    ''' </summary>
    Private Shared Sub SetEditFlag(ByRef enmEditFlag As DataObjectV611.Device.Common.CEnumDefine.EEditFlag)

        ' enmEditFlag is ByRef; passing a property such as .EditFlag makes Visual Basic copy the
        ' value in and write it back after the call. Only Registered has a case, and it assigns
        ' Registered again; any other value is left as passed.
        Select Case enmEditFlag
            Case v4.DataObjectV611.Device.Common.CEnumDefine.EEditFlag.Registered
                enmEditFlag = v4.DataObjectV611.Device.Common.CEnumDefine.EEditFlag.Registered
        End Select

    End Sub

End Class


End Namespace
