' Converts a v3 user-authentication setting into its v4 form. ConvertItem copies the edit flag,
' common mode, auth mode, track mode and public-user settings field by field, reading v3 text
' flags as Booleans through CConvertCommon.ChengeBoolean. It rebuilds two lists from scratch: the
' Active Directory domain list, filled by the two-argument ConvertList, and a 20-entry
' authentication server list, filled by the one-argument ConvertList overloads and padded with
' blank entries. Each server entry that ConvertList builds passes through SetEditFlag, which turns
' Appended into Registered. The nested With blocks write into sub-objects that dest already holds;
' only those two lists are replaced with new instances.
Imports DRADEVIO.bt.psa.v4.DataObjectV34.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV34.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.Parameter
Imports CConvertCommon = DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V30toV34.Common.CCommon

Namespace V30toV34.UserAuth
    ''' <summary>
    ''' AuthSetting変換クラス
    ''' </summary>
    Public Class CAuthSetting

        ''' <summary>
        ''' AuthSetting変換
        ''' </summary>
        ''' <param name="source">Item</param>
        ''' <param name="dest">dest</param>
        Public Overloads Shared Function ConvertItem(ByVal source As v3.DataObjectV30.Device.UserAuth.CAuthSetting, ByRef dest As DataObjectV34.Device.UserAuth.CAuthSetting) As DataObjectV34.Device.UserAuth.CAuthSetting

            ' i is reused by all three loops below; count holds the next position number in the
            ' server list, with 1 meaning nothing has been added yet.
            Dim i As Integer = 0
            Dim count As Integer
            ' When dest is Nothing a fresh object is created and, since dest is ByRef, it is also
            ' handed back to the caller's variable.
            If (dest Is Nothing) Then
                dest = New DataObjectV34.Device.UserAuth.CAuthSetting
            End If

            With dest

                ' The v3 and v4 edit flags are separate enum types, so the value is translated
                ' through CConvertCommon rather than assigned directly.
                .EditFlag = CConvertCommon.GetEditFlag(source.EditFlag)

                With .CommonMode

                    .LimitAction = source.CommonMode.LimitAction

                    .IsNoAuthPrintOn = CConvertCommon.ChengeBoolean(source.CommonMode.NoAuthPrintOn)

                    .IsNoAuthPullScanOn = CConvertCommon.ChengeBoolean(source.CommonMode.NoAuthPullScanOn)


                End With


                With .AuthMode
                    ' strAuthType keeps the v3 auth type so the server-list step further down can
                    ' test for "Server" from inside the ServerSetting block.
                    Dim strAuthType As String
                    strAuthType = source.AuthMode.AuthType
                    .AuthType = source.AuthMode.AuthType


                    .IsListOn = CConvertCommon.ChengeBoolean(source.AuthMode.ListOn)


                    .AssignedAuthUser = source.AuthMode.AssignedAuthUser


                    .IsPublicUser = CConvertCommon.ChengeBoolean(source.AuthMode.PublicUser)

                    .IsBoxAdmin = CConvertCommon.ChengeBoolean(source.AuthMode.BoxAdmin)

                    With .ServerSetting

                        With .FunctionLimit

                            .IsEnablePrint = CConvertCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrint)

                            .IsEnableScan = CConvertCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableScan)

                            .IsEnableFaxSend = CConvertCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend)

                            .IsEnableCopy = CConvertCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableCopy)

                            .IsEnablePrintSend = CConvertCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend)


                            .IsEnableBox = CConvertCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableBox)

                        End With

                        ' Server type and the domain, tree and context names are copied as plain
                        ' text; the server list below is built from these same v3 values.
                        .ServerType = source.AuthMode.ServerSetting.ServerType

                        .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain


                        .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain

                        .NdsTree = source.AuthMode.ServerSetting.NdsTree


                        .NdsContext = source.AuthMode.ServerSetting.NdsContext


                        .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword

                        .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain


                        ' The domain list is always replaced with a new one, so any entries dest
                        ' held before are dropped rather than merged.
                        .ActiveDirectoryDomainInfoList = New CActiveDirectoryDomainInfoList()


                        For i = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1


                            ' Passing Nothing makes ConvertList create a new v4 domain object for
                            ' each v3 item, keeping its Index, Entry and domain text.
                            .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Item(CType(i, Int32)), Nothing))

                        Next

                        count = 1
                        .AuthenticationServerInfoList = New CAuthenticationServerInfoList
                        ' Only the "Server" auth type puts real server entries in the list; any
                        ' other type leaves count at 1, so the list gets 20 blank entries and
                        ' DefaultServer keeps whatever dest already held.
                        If strAuthType = "Server" Then
                            Select Case source.AuthMode.ServerSetting.ServerType

                                ' DefaultServer takes the default AD domain text here, while the
                                ' Nds and Ntlm cases set "1", the Index of the primary entry.
                                Case "ActiveDirectory"

                                    .DefaultServer = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
                                    ' The primary entry built from ServerSetting takes position 1,
                                    ' so count moves on to 2.
                                    .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                    count = 2
                                    For i = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1

                                        ' The i < 19 test keeps at most 19 domain entries after
                                        ' the primary one: with 25 v3 domains only the first 19
                                        ' are added, count ends at 21 and no padding follows.
                                        ' Domain entries keep their own v3 Index, not count.
                                        If (i < 19) Then
                                            .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Item(CType(i, Int32))))
                                            count = count + 1
                                        End If

                                    Next

                                Case "Nds"

                                    ' Nds and Ntlm get exactly one entry, the primary built from
                                    ' ServerSetting, so count becomes 2 and padding fills
                                    ' positions 2 through 20.
                                    .DefaultServer = "1"

                                    .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))

                                    count = 2

                                Case "Ntlm"

                                    .DefaultServer = "1"

                                    .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))

                                    count = 2

                            End Select
                        End If

                        ' Padding brings the list to exactly 20 entries in every path: with 3 AD
                        ' domains count is 5, so 16 blanks with Index "5" to "20" join the primary
                        ' entry and the 3 domain entries.
                        If count <= 20 Then

                            'TestMode_DefaultServerとADDomainのHost情報の数が19までしか参入されていないから最大20まで追加する
                            For i = count To 20
                                ' Each blank entry gets only its Index as text; every other field
                                ' keeps what a new CAuthenticationServerInfo starts with.
                                Dim objAuthenticationServerInfo As New CAuthenticationServerInfo
                                objAuthenticationServerInfo.Index = CStr(i)
                                .AuthenticationServerInfoList.Add(objAuthenticationServerInfo)
                            Next

                        End If
                    End With


                End With


                With .TrackMode

                    .TrackType = source.TrackMode.TrackType

                End With


                With .PublicUserSetting

                    ' Public-user values are copied as they are, Password included; only the
                    ' function limits and the print and send switches are read from text as
                    ' Booleans.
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

                        .IsEnablePrint = CConvertCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrint)


                        .IsEnableScan = CConvertCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableScan)


                        .IsEnablePrintSend = CConvertCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrintSend)


                        .IsEnableCopy = CConvertCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableCopy)


                        .IsEnableFaxSend = CConvertCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableFaxSend)


                        .IsEnableBox = CConvertCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableBox)


                    End With

                End With


                ' TotalPrint, BwPrint, ColorPrint and ColorSend are reached through dest's
                ' PublicUserSetting, so these blocks fill sub-objects dest already holds rather
                ' than new ones.
                With .PublicUserSetting.TotalPrint

                    .Limit = source.PublicUserSetting.TotalPrint.Limit

                    .IsLimitOn = CConvertCommon.ChengeBoolean(source.PublicUserSetting.TotalPrint.LimitOn)


                End With


                With .PublicUserSetting.BwPrint

                    .IsLimitOn = CConvertCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.LimitOn)


                    .IsPrint = CConvertCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.Print)


                    .Limit = source.PublicUserSetting.BwPrint.Limit

                End With


                With .PublicUserSetting.ColorPrint

                    .IsLimitOn = CConvertCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.LimitOn)


                    .IsPrint = CConvertCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.Print)

                    .Limit = source.PublicUserSetting.ColorPrint.Limit

                End With


                With .PublicUserSetting.ColorSend

                    .IsSend = CConvertCommon.ChengeBoolean(source.PublicUserSetting.ColorSend.Send)

                End With


            End With


            ' Returns the same object dest now points to, so a caller can use either the return
            ' value or the ByRef argument.
            Return dest

        End Function

        ''' <summary>
        ''' ActiveDirectoryDomainInfo情報のコンバート
        ''' </summary>
        Public Overloads Shared Function ConvertList(ByVal objV30ActiveDirectoryDomainInfo As v3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, ByRef objV34ActiveDirectoryDomainInfo As Parameter.CActiveDirectoryDomainInfo) As Parameter.CActiveDirectoryDomainInfo

            ' The ByRef target is filled in place, or created first when Nothing; Entry is copied
            ' as text here, unlike the server-list overload that reads it as a Boolean.
            If (objV34ActiveDirectoryDomainInfo Is Nothing) Then
                objV34ActiveDirectoryDomainInfo = New Parameter.CActiveDirectoryDomainInfo
            End If
            With objV34ActiveDirectoryDomainInfo

                .Index = objV30ActiveDirectoryDomainInfo.Index
                .Entry = objV30ActiveDirectoryDomainInfo.Entry
                .ActiveDirectoryDomain = objV30ActiveDirectoryDomainInfo.ActiveDirectoryDomain

            End With

            Return objV34ActiveDirectoryDomainInfo

        End Function

        ''' <summary>
        ''' AuthenticationServerInfoListを変換します
        ''' </summary>
        Public Overloads Shared Function ConvertList(ByVal objV30ServerSetting As v3.DataObjectV30.Device.UserAuth.Parameter.CServerSetting) As Parameter.CAuthenticationServerInfo
            ' Builds position 1 of the server list from ServerSetting; ConvertItem calls it only
            ' for the three server types handled below, and each case takes ServerName from the
            ' field that names that type's server: AD domain, NDS tree or NTLM domain.
            Dim objNewAuthenticationServerInfo As New Parameter.CAuthenticationServerInfo
            With objNewAuthenticationServerInfo

                Select Case objV30ServerSetting.ServerType

                    Case "ActiveDirectory"

                        .Index = "1"
                        .IsEntryInfo = True
                        .ServerName = objV30ServerSetting.ActiveDirectoryDomain

                        .ServerType = "ActiveDirectory"

                        .ActiveDirectoryInfo.ActiveDirectoryDomain = objV30ServerSetting.ActiveDirectoryDomain

                        ' Passing the EditFlag property ByRef makes VB copy the value back after
                        ' SetEditFlag returns, so an Appended flag becomes Registered on the entry
                        ' itself.
                        SetEditFlag(.EditFlag)


                    Case "Nds"

                        .Index = "1"
                        .IsEntryInfo = True
                        .ServerType = "Nds"

                        .ServerName = objV30ServerSetting.NdsTree

                        .NdsInfo.NdsTree = objV30ServerSetting.NdsTree
                        .NdsInfo.NdsContext = objV30ServerSetting.NdsContext

                        SetEditFlag(.EditFlag)

                    Case "Ntlm"

                        .Index = "1"
                        .IsEntryInfo = True
                        .ServerType = "Ntlm"
                        .ServerName = objV30ServerSetting.NtlmDomain
                        .NtlmInfo.NtlmDomain = objV30ServerSetting.NtlmDomain

                        SetEditFlag(.EditFlag)
                End Select
            End With

            Return objNewAuthenticationServerInfo

        End Function

        ''' <summary>
        ''' Turns one v3 domain entry into an Active Directory server entry that keeps its v3 Index
        ''' as its list position; ConvertItem uses it for the domain entries that follow the primary
        ''' one.
        ''' </summary>
        Public Overloads Shared Function ConvertList(ByVal objV30ActiveDirectoryDomainInfo As v3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As Parameter.CAuthenticationServerInfo
            Dim objNewAuthenticationServerInfo As New Parameter.CAuthenticationServerInfo

            With objNewAuthenticationServerInfo
                .Index = objV30ActiveDirectoryDomainInfo.Index
                ' Entry goes through ChengeBoolean, so empty text reads as False.
                .IsEntryInfo = CConvertCommon.ChengeBoolean(objV30ActiveDirectoryDomainInfo.Entry)
                .ServerType = "ActiveDirectory"
                .ServerName = objV30ActiveDirectoryDomainInfo.ActiveDirectoryDomain
                .ActiveDirectoryInfo.ActiveDirectoryDomain = objV30ActiveDirectoryDomainInfo.ActiveDirectoryDomain

                SetEditFlag(.EditFlag)
            End With

            Return objNewAuthenticationServerInfo

        End Function

        '5①②⑥パターンはListのEdit flag を更新している
        Private Shared Sub SetEditFlag(ByRef enmEditFlag As CEnumDefine.EEditFlag)
            ' Appended is the only value rewritten, to Registered; any other flag is left as it
            ' was.
            Select Case enmEditFlag
                Case CEnumDefine.EEditFlag.Appended
                    enmEditFlag = CEnumDefine.EEditFlag.Registered

            End Select
        End Sub


    End Class
End Namespace
