' Converts a V40 authentication setting into the V322 shape. ConvertItem walks the source in a
' fixed order: common mode, auth mode with its server setting, track mode, then the public user.
' It copies text fields unchanged and turns V40 flag strings into Booleans with
' CCommon.ChengeBoolean, so one unreadable flag throws partway through. The three ConvertList
' overloads each build one V322 list item: a domain record, the primary server entry made from the
' server setting, or a server entry made from one domain. Each newly built server entry passes its
' EditFlag through SetEditFlag.
Option Strict On

Imports System
Imports DRADEVIO.bt.psa.v4.DataObjectV322.Device.Common


Namespace V40toV322.UserAuth


    Public Class CAuthSetting


        ''' <summary>
        ''' Converts the V40 authentication setting into dest, creating dest when it is Nothing and
        ''' writing it back through ByRef. Every source sub-object read below must be non-Nothing.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.CAuthSetting, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.CAuthSetting) As DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.CAuthSetting
            ' i is reused as the counter for the domain copy, the capped domain loop and the
            ' filler loop below.
            Dim i As Integer = 0

            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.CAuthSetting
            End If

            With dest

                .EditFlag = DRADEVIO.bt.psa.v4.DataConvertV322.UnityToUnity.V40toV322.Common.CCommon.GetEditFlag(source.EditFlag)

                With .CommonMode
                    .LimitAction = source.CommonMode.LimitAction
                    ' The V40 flags are strings. ChengeBoolean turns an empty one into False and
                    ' throws on text CBool cannot parse.
                    .IsNoAuthPrintOn = DRADEVIO.bt.psa.v4.DataConvertV322.UnityToUnity.V40toV322.Common.CCommon.ChengeBoolean(source.CommonMode.NoAuthPrintOn)
                    .IsNoAuthPullScanOn = DRADEVIO.bt.psa.v4.DataConvertV322.UnityToUnity.V40toV322.Common.CCommon.ChengeBoolean(source.CommonMode.NoAuthPullScanOn)
                End With

                With .AuthMode

                    ' The auth type is kept in a local so that the Server check further down,
                    ' inside the ServerSetting With block, can still read it.
                    Dim strAuthenticationMode As String = source.AuthMode.AuthType '5279対応 20090805
                    .AuthType = source.AuthMode.AuthType
                    .IsListOn = DRADEVIO.bt.psa.v4.DataConvertV322.UnityToUnity.V40toV322.Common.CCommon.ChengeBoolean(source.AuthMode.ListOn)
                    .AssignedAuthUser = source.AuthMode.AssignedAuthUser
                    .IsPublicUser = DRADEVIO.bt.psa.v4.DataConvertV322.UnityToUnity.V40toV322.Common.CCommon.ChengeBoolean(source.AuthMode.PublicUser)
                    .IsBoxAdmin = DRADEVIO.bt.psa.v4.DataConvertV322.UnityToUnity.V40toV322.Common.CCommon.ChengeBoolean(source.AuthMode.BoxAdmin)

                    With .ServerSetting

                        With .FunctionLimit
                            .IsEnablePrint = DRADEVIO.bt.psa.v4.DataConvertV322.UnityToUnity.V40toV322.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrint)
                            .IsEnableScan = DRADEVIO.bt.psa.v4.DataConvertV322.UnityToUnity.V40toV322.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableScan)
                            .IsEnableFaxSend = DRADEVIO.bt.psa.v4.DataConvertV322.UnityToUnity.V40toV322.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend)
                            .IsEnableCopy = DRADEVIO.bt.psa.v4.DataConvertV322.UnityToUnity.V40toV322.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableCopy)
                            .IsEnablePrintSend = DRADEVIO.bt.psa.v4.DataConvertV322.UnityToUnity.V40toV322.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend)
                            .IsEnableBox = DRADEVIO.bt.psa.v4.DataConvertV322.UnityToUnity.V40toV322.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableBox)

                        End With

                        ' These server identity strings are copied verbatim. The primary server
                        ' entry built below reads the same V40 values again.
                        .ServerType = source.AuthMode.ServerSetting.ServerType
                        .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
                        .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
                        .NdsTree = source.AuthMode.ServerSetting.NdsTree
                        .NdsContext = source.AuthMode.ServerSetting.NdsContext
                        .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword
                        .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain


                        ' A new list replaces whatever dest held, so converting into an existing
                        ' dest does not pile up domains. Every V40 domain is copied in order, with
                        ' no cap here.
                        .ActiveDirectoryDomainInfoList = New DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList

                        For i = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                            .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(i), Nothing))
                        Next

                        ' SetCount is the index the next filler entry will get. It starts at 1
                        ' because no server entry has been added yet, and each real entry added
                        ' below moves it on by one.
                        Dim SetCount As Integer = 1

                        ''V3.4ADD

                        .AuthenticationServerInfoList = New DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.Parameter.CAuthenticationServerInfoList


                        ' Only Server authentication puts real servers at the head of the list. In
                        ' any other mode, or with a server type not matched below, SetCount stays
                        ' 1 and the list is filled from index "1".
                        If strAuthenticationMode = "Server" Then 'サーバー認証ならツリーで表示する場合 1行目に書き込む

                            Select Case source.AuthMode.ServerSetting.ServerType
                                Case "ActiveDirectory"
                                    ' For Active Directory the default server is the V40 default
                                    ' domain. For Nds and Ntlm it is "1", the index ConvertList
                                    ' gives the single primary entry.
                                    .DefaultServer = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
                                    ' The primary entry, index "1", is built from the server
                                    ' setting itself. The domain entries follow it and keep their
                                    ' V40 indexes.
                                    .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                    ' Index 1 is now taken. Each domain added moves SetCount on,
                                    ' so with 3 domains it ends at 5.
                                    SetCount = 2
                                    For i = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                                        ' i < 19 admits at most 19 domain entries after the
                                        ' primary one. Further V40 domains are left out of this
                                        ' list, though the loop above still copied them into
                                        ' ActiveDirectoryDomainInfoList.
                                        If i < 19 Then
                                            .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(i)))
                                            SetCount += 1
                                        End If
                                    Next
                                Case "Nds"
                                    ' Nds and Ntlm carry a single server, so only the primary
                                    ' entry is added and the filler starts at index 2.
                                    .DefaultServer = "1"
                                    .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                    SetCount = 2
                                Case "Ntlm"
                                    .DefaultServer = "1"
                                    .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting)) ' index = 1
                                    SetCount = 2

                            End Select
                        End If

                        '残りのリスト 20個に達していない場合に、データを書き込む
                        If SetCount < 20 Then '20件リストがまだ作っていない時
                            ' The loop runs from SetCount up to 20 inclusive. For Nds, SetCount is
                            ' 2, so entries "2" to "20" follow the primary one, 20 in all. With 3
                            ' Active Directory domains SetCount is 5, and fillers "5" to "20"
                            ' bring the total to 20. With no server branch taken, entries "1" to
                            ' "20" are added.
                            For i = SetCount To 20
                                ' A filler is a fresh V322 entry whose only assigned value is its
                                ' index as text. Everything else keeps the type's own initial
                                ' values.
                                Dim objV322AuthenticationServerInfo As New DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.Parameter.CAuthenticationServerInfo
                                objV322AuthenticationServerInfo.Index = i.ToString()
                                .AuthenticationServerInfoList.Add(objV322AuthenticationServerInfo)
                            Next
                        End If

                        'V3.4ADD END
                    End With

                End With

                ' Only the track type is carried over for track mode.
                With .TrackMode
                    .TrackType = source.TrackMode.TrackType
                End With

                ' Public user text fields, the password included, are copied unchanged. Every
                ' sub-object read below (FunctionLimit, TotalPrint, BwPrint, ColorPrint,
                ' ColorSend) must exist on the source, or the conversion throws.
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
                        .IsEnablePrint = DRADEVIO.bt.psa.v4.DataConvertV322.UnityToUnity.V40toV322.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrint)
                        .IsEnableScan = DRADEVIO.bt.psa.v4.DataConvertV322.UnityToUnity.V40toV322.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableScan)
                        .IsEnablePrintSend = DRADEVIO.bt.psa.v4.DataConvertV322.UnityToUnity.V40toV322.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrintSend)
                        .IsEnableCopy = DRADEVIO.bt.psa.v4.DataConvertV322.UnityToUnity.V40toV322.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableCopy)
                        .IsEnableFaxSend = DRADEVIO.bt.psa.v4.DataConvertV322.UnityToUnity.V40toV322.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableFaxSend)
                        .IsEnableBox = DRADEVIO.bt.psa.v4.DataConvertV322.UnityToUnity.V40toV322.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableBox)
                    End With

                    ' For each quota only the on/off flags go through ChengeBoolean. Limit values
                    ' are copied as they are.
                    With .TotalPrint
                        .Limit = source.PublicUserSetting.TotalPrint.Limit
                        .IsLimitOn = DRADEVIO.bt.psa.v4.DataConvertV322.UnityToUnity.V40toV322.Common.CCommon.ChengeBoolean(source.PublicUserSetting.TotalPrint.LimitOn)
                    End With

                    With .BwPrint
                        .IsLimitOn = DRADEVIO.bt.psa.v4.DataConvertV322.UnityToUnity.V40toV322.Common.CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.LimitOn)
                        .IsPrint = DRADEVIO.bt.psa.v4.DataConvertV322.UnityToUnity.V40toV322.Common.CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.Print)
                        .Limit = source.PublicUserSetting.BwPrint.Limit
                    End With

                    With .ColorPrint
                        .IsLimitOn = DRADEVIO.bt.psa.v4.DataConvertV322.UnityToUnity.V40toV322.Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.LimitOn)
                        .IsPrint = DRADEVIO.bt.psa.v4.DataConvertV322.UnityToUnity.V40toV322.Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.Print)
                        .Limit = source.PublicUserSetting.ColorPrint.Limit
                    End With

                    With .ColorSend
                        .IsSend = DRADEVIO.bt.psa.v4.DataConvertV322.UnityToUnity.V40toV322.Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorSend.Send)
                    End With

                End With

            End With

            Return dest

        End Function

        ''' <summary>
        ''' Copies Index, Entry and the domain, creating the V322 object when it is Nothing. The
        ''' object is also written back to the caller's variable.
        ''' </summary>
        Public Shared Function ConvertList(ByVal objV40ActiveDirectoryDomainInfo As DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, _
                                  ByRef objV322ActiveDirectoryDomainInfo As DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo


            If objV322ActiveDirectoryDomainInfo Is Nothing Then
                objV322ActiveDirectoryDomainInfo = New DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            End If

            With objV322ActiveDirectoryDomainInfo
                .Index = objV40ActiveDirectoryDomainInfo.Index
                .Entry = objV40ActiveDirectoryDomainInfo.Entry
                .ActiveDirectoryDomain = objV40ActiveDirectoryDomainInfo.ActiveDirectoryDomain
            End With

            Return objV322ActiveDirectoryDomainInfo

        End Function

        ''' <summary>
        ''' Builds the primary server entry. It always gets index "1", is marked as an entry, and
        ''' takes its server name from the field that fits the type: the Active Directory domain,
        ''' the Nds tree or the Ntlm domain. A ServerType outside these three returns an entry with
        ''' nothing assigned. ConvertItem calls this only inside matching cases.
        ''' </summary>
        Public Shared Function ConvertList(ByVal objV30ServerSetting As DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.Parameter.CServerSetting) As DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.Parameter.CAuthenticationServerInfo

            Dim objV322AuthenticationServerInfo As New DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.Parameter.CAuthenticationServerInfo

            With objV322AuthenticationServerInfo
                Select Case objV30ServerSetting.ServerType
                    Case "ActiveDirectory"
                        .Index = "1"
                        .IsEntryInfo = True
                        .ServerName = objV30ServerSetting.ActiveDirectoryDomain
                        .ServerType = "ActiveDirectory"

                        .ActiveDirectoryInfo.ActiveDirectoryDomain = objV30ServerSetting.ActiveDirectoryDomain
                        ' Passing .EditFlag ByRef lets SetEditFlag rewrite the value held by this
                        ' new entry.
                        SetEditFlag(.EditFlag)

                    Case "Nds"
                        .Index = "1"
                        .IsEntryInfo = True
                        .ServerType = "Nds"
                        .ServerName = objV30ServerSetting.NdsTree

                        ' Nds is the only type that carries a second value, the context, besides
                        ' the name.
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

            Return objV322AuthenticationServerInfo

        End Function

        ''' <summary>
        ''' Turns one V40 Active Directory domain into a V322 server entry that keeps its V40 index.
        ''' Entry goes through ChengeBoolean, so empty text reads as False.
        ''' </summary>
        Public Shared Function ConvertList(ByVal objV30ActiveDirectoryDomainInfo As DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.Parameter.CAuthenticationServerInfo

            Dim objV322AuthenticationServerInfo As New DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.Parameter.CAuthenticationServerInfo

            With objV322AuthenticationServerInfo
                ' The V40 index is kept as it stands, so these entries are not renumbered.
                ' ConvertItem places them after the primary index "1" entry, and the filler
                ' numbering continues from how many were added, not from these index values.
                .Index = objV30ActiveDirectoryDomainInfo.Index
                .IsEntryInfo = DRADEVIO.bt.psa.v4.DataConvertV322.UnityToUnity.V40toV322.Common.CCommon.ChengeBoolean(objV30ActiveDirectoryDomainInfo.Entry)

                .ServerType = "ActiveDirectory"   '新しいディレクトリ登録種類を発生する.
                .ServerName = objV30ActiveDirectoryDomainInfo.ActiveDirectoryDomain '旧のディレクトリ登録種類を換える新の属性値を発生する.

                ' The domain text fills both ServerName and the nested Active Directory info, the
                ' same pattern the primary entry uses.
                .ActiveDirectoryInfo.ActiveDirectoryDomain = objV30ActiveDirectoryDomainInfo.ActiveDirectoryDomain
                SetEditFlag(.EditFlag)
            End With

            Return objV322AuthenticationServerInfo

        End Function

        ''' <summary>
        ''' Only OnErrorDuplicate is changed, to Appended; every other flag is left as it is. This is applied
        ''' to each newly built server entry.
        ''' </summary>
        Private Shared Sub SetEditFlag(ByRef enmEditFlag As DRADEVIO.bt.psa.v4.DataObjectV322.Device.Common.CEnumDefine.EEditFlag)
            ' Flags other than OnErrorDuplicate fall through the Select with no Case Else, so they
            ' are left unchanged.
            Select Case enmEditFlag
                Case DRADEVIO.bt.psa.v4.DataObjectV322.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    enmEditFlag = DRADEVIO.bt.psa.v4.DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Appended
            End Select
        End Sub

    End Class

End Namespace
