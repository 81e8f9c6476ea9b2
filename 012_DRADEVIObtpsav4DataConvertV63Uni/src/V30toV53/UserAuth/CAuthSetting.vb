' Converts a device's V30 user-authentication settings into the V53 shape. ConvertItem walks the
' common mode, authentication mode, server setting, track mode and public-user setting in turn. It
' turns string flags into Booleans through CCommon.ChengeBoolean and derives permission strings
' ("All", "Off", and for the public user also "BlackOnly") from the source's Boolean flags. It
' also builds the authentication-server list, which always ends with 20 entries: the main server
' and extra Active Directory domains from the ConvertList overloads, then numbered blank slots.
' The one-argument ConvertList overloads pass each entry they build through SetEditFlag.
Imports DRADEVIO.bt.psa.v4.DataConvertV63.UnityToUnity.V30toV53.Common

Namespace V30toV53.UserAuth
    ''' <summary>
    ''' 認証設定変換クラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CAuthSetting
        ''' <summary>
        ''' 認証設定情報変換メソッド
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <param name="dest">変換先</param>
        ''' <returns>変換後結果</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CAuthSetting, _
                                           ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CAuthSetting, _
                                           ByVal IsMonochrome As Boolean) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CAuthSetting
            ' The main server takes slot 1 and up to 19 extra Active Directory domains follow it.
            ' Together they fill the 20 slots that the padding loop below completes.
            Const g_MAX_ACTIVE_DIRECTORY As Integer = 19
            Dim iCount As Integer = 0
            Dim strAuthType As String
            ' The number of the next free slot in AuthenticationServerInfoList; the padding loop
            ' starts from this value.
            Dim iIndex As Integer

            ' dest is ByRef, so a setting created here is also written back to the caller. A
            ' setting passed in is filled in place.
            If (dest Is Nothing) Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CAuthSetting
            End If
            With dest
                ' Any unmapped V30 flag becomes the V53 enum's zero value.
                .EditFlag = CCommon.GetEditFlag(source.EditFlag)
                With .CommonMode
                    .LimitAction = source.CommonMode.LimitAction
                    ' Empty or Nothing strings become False, and text that CBool cannot read
                    ' throws, which stops the whole conversion.
                    .IsNoAuthPrintOn = CCommon.ChengeBoolean(source.CommonMode.NoAuthPrintOn)
                    .IsNoAuthPullScanOn = CCommon.ChengeBoolean(source.CommonMode.NoAuthPullScanOn)
                End With
                With .AuthMode
                    ' Kept in a local so the later "Server" test can be made outside this With
                    ' block.
                    strAuthType = source.AuthMode.AuthType
                    .AuthType = source.AuthMode.AuthType
                    .IsListOn = CCommon.ChengeBoolean(source.AuthMode.ListOn)
                    .AssignedAuthUser = source.AuthMode.AssignedAuthUser
                    .IsPublicUser = CCommon.ChengeBoolean(source.AuthMode.PublicUser)
                    .IsBoxAdmin = CCommon.ChengeBoolean(source.AuthMode.BoxAdmin)
                    With .ServerSetting
                        With .FunctionLimit
                            ' These Booleans come from the source's string fields, while the "2"
                            ' fields below read the source's separate Boolean IsEnable members.
                            .IsEnablePrint = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrint)
                            .IsEnableScan = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableScan)
                            .IsEnableFaxSend = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend)
                            .IsEnableCopy = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableCopy)
                            .IsEnablePrintSend = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend)
                            .IsEnableBox = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableBox)
                            'V2.0.0.0 V53から追加 BUG_CL_20130408_001.xls 04-A № 34_1 start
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
                            'V2.0.0.0 V53から追加 BUG_CL_20130408_001.xls 04-A № 34_1 end
                        End With

                        .ServerType = source.AuthMode.ServerSetting.ServerType
                        .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
                        .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
                        .NdsTree = source.AuthMode.ServerSetting.NdsTree
                        .NdsContext = source.AuthMode.ServerSetting.NdsContext
                        .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword
                        .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
                        ' The list is rebuilt on every call, and every source domain is copied
                        ' without the 19-entry cap. The two-argument overload gets Nothing, so
                        ' each element is a new object.
                        .ActiveDirectoryDomainInfoList = New DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList
                        For iCount = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                            'V4.0.0.0-38
                            .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(iCount), Nothing))
                        Next iCount

                        'V4.0.0.0-38
                        iIndex = 1
                        ' Rebuilt on every call, and filled with real entries only when AuthType
                        ' is exactly "Server". Otherwise it receives padding alone.
                        .AuthenticationServerInfoList = New DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfoList
                        If strAuthType = "Server" Then

                            Dim strServerType As String = source.AuthMode.ServerSetting.ServerType
                            Select Case strServerType
                                ' DefaultServer takes the default domain name. Slot 1 holds the
                                ' main domain, and extra domains follow with iIndex counting the
                                ' next slot: with 3 extra domains, iIndex ends at 5.
                                Case "ActiveDirectory"
                                    .DefaultServer = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
                                    .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                    iIndex = 2
                                    For iCount = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                                        '19件まで
                                        If iCount < g_MAX_ACTIVE_DIRECTORY Then
                                            .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(iCount)))
                                            iIndex = iIndex + 1
                                        End If
                                    Next
                                ' NDS and NTLM carry a single server, so DefaultServer is set to
                                ' "1", the index ConvertList gives that entry.
                                Case "Nds"
                                    .DefaultServer = "1"
                                    .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                    iIndex = 2
                                Case "Ntlm"
                                    .DefaultServer = "1"
                                    .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                    iIndex = 2
                            End Select
                        End If

                        ' Pads with blank entries numbered iIndex to 20, so the list always totals
                        ' 20. ActiveDirectory with 3 extra domains leaves iIndex at 5, giving 4
                        ' real entries plus blanks "5" to "20". A non-Server AuthType or an
                        ' unlisted ServerType leaves iIndex at 1 and gives 20 blanks, while 19 or
                        ' more domains give iIndex 21 and no padding.
                        If iIndex <= 20 Then
                            For iCount = iIndex To 20
                                ' Each blank slot is a new object that has only its Index set.
                                Dim objAuthenticationServerInfo As New DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo
                                objAuthenticationServerInfo.Index = iCount.ToString
                                .AuthenticationServerInfoList.Add(objAuthenticationServerInfo)

                            Next
                        End If
                    End With
                    'V4.0.0.0-38-END
                End With
                With .TrackMode

                    .TrackType = source.TrackMode.TrackType
                End With
                With .PublicUserSetting
                    ' The public-user identity fields, including Password, are copied unchanged.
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
                        ''V4.0.0.0-39ADD START
                        .IsEnablePrint = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrint)
                        .IsEnableScan = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableScan)
                        .IsEnablePrintSend = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrintSend)
                        .IsEnableCopy = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableCopy)
                        .IsEnableFaxSend = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableFaxSend)
                        .IsEnableBox = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableBox)

                        ''V4.0.0.0-39ADD END
                        'V2.0.0.0 V53から追加 BUG_CL_20130408_001.xls 04-A № 34_1 start
                        If source.PublicUserSetting.FunctionLimit.IsEnableFaxSend = True Then
                            If source.PublicUserSetting.ColorSend.IsSend = True Then
                                .EnableFaxSend2 = "All"
                            Else
                                .EnableFaxSend2 = "BlackOnly"
                            End If
                        Else
                            .EnableFaxSend2 = "Off"
                        End If
                        If source.PublicUserSetting.FunctionLimit.IsEnableScan = True Then
                            If source.PublicUserSetting.ColorSend.IsSend = True Then
                                .EnableScan2 = "All"
                            Else
                                .EnableScan2 = "BlackOnly"
                            End If
                        Else
                            .EnableScan2 = "Off"
                        End If
                        'CX V4.0 20121003 start
                        If IsMonochrome = False Then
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

                            If source.PublicUserSetting.FunctionLimit.IsEnableCopy = True Then ' V4.0.0.0-39
                                If source.PublicUserSetting.ColorPrint.IsPrint = True Then
                                    .EnableCopy2 = "All"
                                ElseIf source.PublicUserSetting.BwPrint.IsPrint = True Then
                                    .EnableCopy2 = "BlackOnly"
                                End If
                            Else
                                .EnableCopy2 = "Off"
                            End If

                        Else
                            ' On a monochrome device, these three functions are only "All" or
                            ' "Off", and the colour and black-and-white print permissions are not
                            ' read.
                            If source.PublicUserSetting.FunctionLimit.IsEnableCopy = True Then
                                .EnableCopy2 = "All"
                            Else
                                .EnableCopy2 = "Off"
                            End If
                            If source.PublicUserSetting.FunctionLimit.IsEnablePrint = True Then
                                .EnablePrint2 = "All"
                            Else
                                .EnablePrint2 = "Off"
                            End If
                            If source.PublicUserSetting.FunctionLimit.IsEnablePrintSend = True Then
                                .EnablePrintSend2 = "All"
                            Else
                                .EnablePrintSend2 = "Off"
                            End If
                        End If
                        'CX V4.0 20121003 end
                    End With
                    'V2.0.0.0 V53から追加 BUG_CL_20130408_001.xls 04-A № 34_1 end
                    With .TotalPrint
                        ' The limit value is copied as it is, and only the on/off flag is
                        ' converted.
                        .Limit = source.PublicUserSetting.TotalPrint.Limit
                        .IsLimitOn = CCommon.ChengeBoolean(source.PublicUserSetting.TotalPrint.LimitOn)
                    End With
                    With .BwPrint
                        .IsLimitOn = CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.LimitOn)
                        ' The destination's IsPrint comes from the source string Print. The "2"
                        ' permission fields above read the source's Boolean IsPrint instead.
                        .IsPrint = CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.Print)
                        .Limit = source.PublicUserSetting.BwPrint.Limit
                    End With
                    With .ColorPrint
                        .IsLimitOn = CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.LimitOn)
                        .IsPrint = CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.Print)
                        .Limit = source.PublicUserSetting.ColorPrint.Limit
                    End With
                    With .ColorSend
                        ' Converted from the source string Send. The fax and scan levels above
                        ' used the source's Boolean IsSend.
                        .IsSend = CCommon.ChengeBoolean(source.PublicUserSetting.ColorSend.Send)
                    End With
                End With
            End With

            ' This is the same object that dest now refers to.
            Return dest

        End Function
        ''' <summary>
        ''' Active Directory変換
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <param name="dest">変換先</param>
        ''' <returns>変換したリストクラス（EntryInfo用）</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, _
                                           ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            ' Creates the destination when none is given, then copies the three fields unchanged.
            ' Entry stays a string here, unlike the server-list overload below.
            If (dest Is Nothing) Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo()
            End If

            With dest
                .Index = source.Index
                .Entry = source.Entry
                .ActiveDirectoryDomain = source.ActiveDirectoryDomain
            End With

            Return dest

        End Function
        ''' <summary>
        ''' サーバ概要一覧変換
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <returns>サーバ概要一覧画面</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CServerSetting) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo
            'V4.0.0.0-38
            Dim AuthenticationServerInfo As New DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo()
            With AuthenticationServerInfo
                ' Builds the slot-1 entry for the main server. An unlisted ServerType returns the
                ' entry with only its constructor defaults, but ConvertItem calls this only inside
                ' its matching ActiveDirectory, Nds and Ntlm cases.
                Select Case source.ServerType
                    Case "ActiveDirectory"
                        .Index = "1"
                        .IsEntryInfo = True
                        '▼ServerNameのソースを訂正
                        .ServerName = source.ActiveDirectoryDomain
                        '▲ServerNameのソースを訂正
                        .ServerType = "ActiveDirectory"
                        .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
                        ' A property passed ByRef is copied back after the call in VB, so a
                        ' Deleted flag on the new entry becomes Appended.
                        SetEditFlag(.EditFlag)

                    Case "Nds"
                        .Index = "1"
                        .IsEntryInfo = True
                        .ServerType = "Nds"
                        .ServerName = source.NdsTree
                        '枝番が無いためか、セットできるのは
                        'NdsTree,NdsContextだけ？
                        .NdsInfo.NdsTree = source.NdsTree
                        ' Only the tree and the context are carried into NdsInfo.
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

            Return AuthenticationServerInfo

        End Function
        ''' <summary>
        ''' サーバ概要一覧変換
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <returns>サーバ概要一覧画面</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo
            'V4.0.0.0-38
            Dim AuthenticationServerInfo As New DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo()
            With AuthenticationServerInfo
                ' Index is copied from the source rather than taken from the slot position, so
                ' these entries are numbered by the source data, while the blank slots are
                ' numbered from iIndex. Entry is converted from a string to a Boolean.
                .Index = source.Index
                .IsEntryInfo = CCommon.ChengeBoolean(source.Entry)
                .ServerType = "ActiveDirectory"
                .ServerName = source.ActiveDirectoryDomain
                .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
                ' Same adjustment as for the main server: Deleted becomes Appended.
                SetEditFlag(.EditFlag)
            End With

            Return AuthenticationServerInfo

        End Function
        ''' <summary>
        ''' Only Deleted is changed, to Appended, so a server entry built here is never marked
        ''' Deleted. Every other flag value is left as it is.
        ''' </summary>
        Private Shared Sub SetEditFlag(ByRef enmEditFlag As DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag)
            Select Case enmEditFlag
                Case DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Deleted
                    enmEditFlag = DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Appended
            End Select
        End Sub
    End Class


End Namespace
