' Converts a V32 authentication setting into a V53 one. ConvertItem walks CommonMode, AuthMode and
' its ServerSetting, TrackMode and PublicUserSetting in that order. It turns string flags into
' Booleans through CCommon.ChengeBoolean and derives the V53 "All", "BlackOnly" or "Off"
' function-limit strings from the V32 Boolean flags. The ConvertList overloads build the Active
' Directory domain entries and the authentication server entries. SetEditFlag turns a Deleted flag
' on each new server entry into Registered. The authentication server list always ends with
' exactly 20 entries, whatever the auth type.
Imports DRADEVIO.bt.psa.v4.DataConvertV63.UnityToUnity.V32toV53.Common

Namespace V32toV53.UserAuth

    Public Class CAuthSetting


        ''' <summary>
        ''' クラスの値をセットする
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.CAuthSetting, _
                                           ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CAuthSetting) _
                                    As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CAuthSetting

            ' A single counter is reused by every loop in ConvertItem, so each loop sets its own
            ' start value.
            Dim intCounter As Integer = 0

            ' A caller-supplied dest is filled in place; otherwise a new one is created and
            ' written back through ByRef. The method returns the same reference either way.
            If (dest Is Nothing) Then
                dest = New bt.psa.v4.DataObjectV53.Device.UserAuth.CAuthSetting
            End If

            With dest

                ' An edit flag outside the seven mapped members comes back as the V53 enum's zero
                ' value (see CCommon.GetEditFlag).
                .EditFlag = CCommon.GetEditFlag(source.EditFlag)
                With .CommonMode
                    .LimitAction = source.CommonMode.LimitAction
                    .IsNoAuthPrintOn = CCommon.ChengeBoolean(source.CommonMode.NoAuthPrintOn)
                    .IsNoAuthPullScanOn = CCommon.ChengeBoolean(source.CommonMode.NoAuthPullScanOn)
                End With
                ' Holds the V32 auth type so the server-list decision further down can test it
                ' inside the nested ServerSetting block.
                Dim strAuthType As String
                With .AuthMode
                    strAuthType = source.AuthMode.AuthType
                    .AuthType = source.AuthMode.AuthType
                    .IsListOn = CCommon.ChengeBoolean(source.AuthMode.ListOn)
                    .AssignedAuthUser = source.AuthMode.AssignedAuthUser
                    .IsPublicUser = CCommon.ChengeBoolean(source.AuthMode.PublicUser)
                    .IsBoxAdmin = CCommon.ChengeBoolean(source.AuthMode.BoxAdmin)

                    With .ServerSetting
                        With .FunctionLimit
                            .IsEnablePrint = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrint)
                            .IsEnableScan = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableScan)
                            .IsEnableFaxSend = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend)
                            .IsEnableCopy = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableCopy)
                            .IsEnablePrintSend = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend)
                            .IsEnableBox = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableBox)
                            ' The V32 property is already Boolean, so it is copied without
                            ' conversion.
                            .IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb
                            ' The "2" strings come from the source's Boolean IsEnable properties,
                            ' not from the string fields converted above. For server settings they
                            ' are only ever "All" or "Off".
                            If (source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy) Then
                                .EnableCopy2 = "All"
                            Else
                                .EnableCopy2 = "Off"
                            End If
                            If (source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan) Then
                                .EnableScan2 = "All"
                            Else
                                .EnableScan2 = "Off"
                            End If
                            If (source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend) Then
                                .EnablePrintSend2 = "All"
                            Else
                                .EnablePrintSend2 = "Off"
                            End If
                            If (source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend) Then
                                .EnableFaxSend2 = "All"
                            Else
                                .EnableFaxSend2 = "Off"
                            End If
                            If (source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint) Then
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
                        ' A new list replaces whatever dest held. Every source domain is copied
                        ' with no cap, unlike the 19-entry cap on the server list below. The
                        ' source list must be non-Nothing for the Count call to succeed.
                        .ActiveDirectoryDomainInfoList = New bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList
                        For intCounter = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                            .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(intCounter), Nothing))
                        Next

                        Dim intCount As Integer = 1
                        ' intCount is the next free server index. Every branch below leaves the
                        ' list at 20 entries. For example, Active Directory with 3 domains gives
                        ' entry 1, domains 2 to 4, then placeholders 5 to 20.
                        .AuthenticationServerInfoList = New bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfoList

                        '個々の認証情報に最後のサーバー情報が入ってない
                        If (strAuthType = "Server") Then
                            Select Case source.AuthMode.ServerSetting.ServerType
                                Case "ActiveDirectory"
                                    ' For Active Directory the default server is the default
                                    ' domain string. Nds and Ntlm use "1", the index of the entry
                                    ' built from ServerSetting.
                                    .DefaultServer = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
                                    ' The first entry, index "1", comes from ServerSetting itself
                                    ' via the CServerSetting overload of ConvertList.
                                    .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                    intCount = 2
                                    For intCounter = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                                        ' At most 19 domains are added (positions 0 to 18), so
                                        ' together with the first entry the list never exceeds 20.
                                        ' Extra domains still appear in
                                        ' ActiveDirectoryDomainInfoList. These entries take their
                                        ' Index from the source, not from intCount.
                                        If (intCounter < 19) Then
                                            .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(intCounter)))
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

                        '個々の認証情報にデフォルトサーバー情報が入ってない
                        If (intCount <= 20) Then
                            For intCounter = intCount To 20
                                ' Placeholders get only an Index; every other field keeps the V53
                                ' constructor's default.
                                Dim Server As New bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo
                                Server.Index = intCounter.ToString
                                .AuthenticationServerInfoList.Add(Server)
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
                    ' The public user's "2" strings depend on the colour and black-and-white flags
                    ' as well as the enable flag.
                    With .FunctionLimit
                        .IsEnablePrint = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrint)
                        .IsEnableScan = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableScan)
                        .IsEnablePrintSend = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrintSend)
                        .IsEnableCopy = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableCopy)
                        .IsEnableFaxSend = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableFaxSend)
                        .IsEnableBox = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableBox)
                        .IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb
                        ' An enabled function gets "All" when colour printing is allowed,
                        ' otherwise "BlackOnly" when black-and-white printing is allowed. If
                        ' neither is allowed, EnablePrint2 is not assigned and keeps the value
                        ' dest already had. The same holds for print-send and copy below.
                        If (source.PublicUserSetting.FunctionLimit.IsEnablePrint) Then
                            If (source.PublicUserSetting.ColorPrint.IsPrint) Then
                                .EnablePrint2 = "All"
                            ElseIf (source.PublicUserSetting.BwPrint.IsPrint) Then
                                .EnablePrint2 = "BlackOnly"
                            End If
                        Else
                            .EnablePrint2 = "Off"
                        End If
                        If (source.PublicUserSetting.FunctionLimit.IsEnablePrintSend) Then
                            If (source.PublicUserSetting.ColorPrint.IsPrint) Then
                                .EnablePrintSend2 = "All"
                            ElseIf (source.PublicUserSetting.BwPrint.IsPrint) Then
                                .EnablePrintSend2 = "BlackOnly"
                            End If
                        Else
                            .EnablePrintSend2 = "Off"
                        End If
                        ' Scan and fax-send depend on the colour-send flag and have no unassigned
                        ' case: enabled without colour gives "BlackOnly".
                        If (source.PublicUserSetting.FunctionLimit.IsEnableScan) Then
                            If (source.PublicUserSetting.ColorSend.IsSend) Then
                                .EnableScan2 = "All"
                            Else
                                .EnableScan2 = "BlackOnly"
                            End If
                        Else
                            .EnableScan2 = "Off"
                        End If
                        ' Copy is decided by the print flags, not the send flags.
                        If (source.PublicUserSetting.FunctionLimit.IsEnableCopy) Then

                            If (source.PublicUserSetting.ColorPrint.IsPrint) Then
                                .EnableCopy2 = "All"
                            ElseIf (source.PublicUserSetting.BwPrint.IsPrint) Then
                                .EnableCopy2 = "BlackOnly"
                            End If
                        Else
                            .EnableCopy2 = "Off"
                        End If
                        If (source.PublicUserSetting.FunctionLimit.IsEnableFaxSend) Then
                            If (source.PublicUserSetting.ColorSend.IsSend) Then
                                .EnableFaxSend2 = "All"
                            Else
                                .EnableFaxSend2 = "BlackOnly"
                            End If
                        Else
                            .EnableFaxSend2 = "Off"
                        End If
                    End With
                    ' Limits are copied as they are; only the on/off strings pass through
                    ' ChengeBoolean.
                    With .TotalPrint
                        .Limit = source.PublicUserSetting.TotalPrint.Limit
                        .IsLimitOn = CCommon.ChengeBoolean(source.PublicUserSetting.TotalPrint.LimitOn)
                    End With
                    With .BwPrint
                        .IsLimitOn = CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.LimitOn)
                        ' The V53 IsPrint comes from the V32 string Print field. The "2" decisions
                        ' above read the source's own Boolean IsPrint instead.
                        .IsPrint = CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.Print)
                        .Limit = source.PublicUserSetting.BwPrint.Limit
                    End With
                    With .ColorPrint
                        .IsLimitOn = CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.LimitOn)
                        .IsPrint = CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.Print)
                        .Limit = source.PublicUserSetting.ColorPrint.Limit
                    End With
                    With .ColorSend
                        .IsSend = CCommon.ChengeBoolean(source.PublicUserSetting.ColorSend.Send)
                    End With
                End With
            End With
            ' Returns the same object that was stored in the caller's dest.
            Return dest
        End Function

        ''' <summary>
        ''' ActiveDirectoryDomainInfoListを変換
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, _
                                           ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) _
                                    As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

            ' Reuses dest or creates one. ConvertItem always passes Nothing, so each domain gets
            ' its own new object.
            If (dest Is Nothing) Then
                dest = New bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            End If

            With dest
                .Index = source.Index
                .Entry = source.Entry
                .ActiveDirectoryDomain = source.ActiveDirectoryDomain
            End With

            Return dest
        End Function

        ''' <summary>
        ''' AuthenticationServerInfoListを変換(V39互換設定)
        ''' </summary>
        ''' <param name="source"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter.CServerSetting) _
                                    As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo

            ' Always returns a new entry with index "1" for the three known server types. For any
            ' other ServerType, the entry keeps all of the V53 constructor's defaults.
            Dim dest As New bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo

            With dest
                Select Case source.ServerType
                    Case "ActiveDirectory"
                        .Index = "1"
                        .IsEntryInfo = True
                        ' The Active Directory domain doubles as the server name, just as the NDS
                        ' tree and the NTLM domain do in the cases below.
                        .ServerName = source.ActiveDirectoryDomain
                        .ServerType = "ActiveDirectory"
                        .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
                        ' The property is passed ByRef, so Visual Basic copies its value in and
                        ' writes the adjusted value back after the call.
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

            Return dest
        End Function

        ''' <summary>
        ''' AuthenticationServerInfoListを変換
        ''' </summary>
        ''' <param name="source"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) _
                                    As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo

            ' Turns one V32 domain entry into a server entry. It keeps the source Index, so its
            ' position in the list and its Index can differ. The string Entry flag becomes a
            ' Boolean, with an empty string read as False.
            Dim dest As New bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo

            With dest
                .Index = source.Index
                .IsEntryInfo = CCommon.ChengeBoolean(source.Entry)
                .ServerType = "ActiveDirectory"
                .ServerName = source.ActiveDirectoryDomain
                .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
                SetEditFlag(.EditFlag)
            End With

            Return dest
        End Function

        ''' <summary>
        ''' Removeに対してNone値を入れる
        ''' </summary>
        ''' <param name="enmEditFlag"></param>
        ''' <remarks></remarks>
        Private Shared Sub SetEditFlag(ByRef enmEditFlag As DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag)

            ' Only Deleted is rewritten, to Registered; every other flag passes through unchanged.
            Select Case enmEditFlag

                Case DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Deleted
                    enmEditFlag = DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Registered
            End Select

        End Sub


    End Class
End Namespace
