' Converts a V30 user-authentication setting into the V611 form. ConvertItem works through the
' source section by section. It turns string flags into Booleans with CCommon.ChengeBoolean,
' derives the All/BlackOnly/Off function-limit strings, and builds the V611 server list with the
' ConvertList overloads. The overloads are chosen by argument type: one copies a domain entry into
' a domain entry, one turns the server setting itself into the primary server entry, and one turns
' a domain entry into a server entry. SetEditFlag changes a Registered flag on each built server
' entry to Modified.
Imports DRADEVIO.bt.psa.v4.DataObjectV611.Device.UserAuth.Parameter
Namespace V30toV611.UserAuth
    Public Class CAuthSetting
        ''' <summary>
        ''' 認証設定を2000用の認証設定に ConvertItem
        ''' </summary>
        ''' <param name="source">[in]コンバート元。V1000の認証設定</param>
        ''' <param name="dest">[out]コンバート先。V2000の認証設定</param>
        ''' <param name="IsMonochrome">[in] モノクロ機判定(true:モノクロ. false:カラー)</param>
        ''' <returns>コンバート後の認証設定カラー判定</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As v3.DataObjectV30.Device.UserAuth.CAuthSetting _
                                         , ByRef dest As v4.DataObjectV611.Device.UserAuth.CAuthSetting _
                                         , ByVal IsMonochrome As Boolean _
                                         ) As v4.DataObjectV611.Device.UserAuth.CAuthSetting
            ' i is reused by the domain-copy loop, the server-list loop and the placeholder loop.
            Dim i As Integer = 0
            Dim strAuthType As String
            ' nDomainCnt is the next server-list index to fill. It starts at 1 and ends at no more
            ' than 21, and every index from it up to 20 receives a placeholder.
            Dim nDomainCnt As Integer
            'dest オブジェクトを作成
            If dest Is Nothing Then
                ' A dest that is passed in is filled in place, so the caller's object and the
                ' return value are the same instance. Its sub-objects, such as CommonMode and
                ' AuthMode, are written to directly and are not created here.
                dest = New v4.DataObjectV611.Device.UserAuth.CAuthSetting
            End If
            With dest
                ' From here on, source and its sections are read without null checks, so none of
                ' them may be Nothing.
                .EditFlag = v4.DataConvertV611.UnityToUnity.V30toV611.Common.CCommon.GetEditFlag(source.EditFlag)
                '共通設定
                With .CommonMode
                    .LimitAction = source.CommonMode.LimitAction
                    .IsNoAuthPrintOn = v4.DataConvertV611.UnityToUnity.V30toV611.Common.CCommon.ChengeBoolean(source.CommonMode.NoAuthPrintOn)
                    .IsNoAuthPullScanOn = v4.DataConvertV611.UnityToUnity.V30toV611.Common.CCommon.ChengeBoolean(source.CommonMode.NoAuthPullScanOn)
                End With
                '認証種別設定
                With .AuthMode
                    ' Kept for the server-list step below, which adds real server entries only
                    ' when this is "Server".
                    strAuthType = source.AuthMode.AuthType
                    .AuthType = source.AuthMode.AuthType
                    .IsListOn = v4.DataConvertV611.UnityToUnity.V30toV611.Common.CCommon.ChengeBoolean(source.AuthMode.ListOn)
                    .AssignedAuthUser = source.AuthMode.AssignedAuthUser
                    .IsPublicUser = v4.DataConvertV611.UnityToUnity.V30toV611.Common.CCommon.ChengeBoolean(source.AuthMode.PublicUser)
                    .IsBoxAdmin = v4.DataConvertV611.UnityToUnity.V30toV611.Common.CCommon.ChengeBoolean(source.AuthMode.BoxAdmin)
                    'サーバー設定
                    With .ServerSetting
                        'ファンクション制限
                        With .FunctionLimit
                            ' The Is* Booleans come from the V30 string fields. The *2 strings
                            ' below come from the V30 Boolean IsEnable* properties. The server
                            ' limit has no colour split, so each *2 value is only "All" or "Off".
                            .IsEnablePrint = v4.DataConvertV611.UnityToUnity.V30toV611.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrint)
                            .IsEnableScan = v4.DataConvertV611.UnityToUnity.V30toV611.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableScan)
                            .IsEnableFaxSend = v4.DataConvertV611.UnityToUnity.V30toV611.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend)
                            .IsEnableCopy = v4.DataConvertV611.UnityToUnity.V30toV611.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableCopy)
                            .IsEnablePrintSend = v4.DataConvertV611.UnityToUnity.V30toV611.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend)
                            .IsEnableBox = v4.DataConvertV611.UnityToUnity.V30toV611.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableBox)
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
                        ' A new list replaces any list dest already held, so converting into the
                        ' same dest again does not add to old entries.
                        .ActiveDirectoryDomainInfoList = New v4.DataObjectV611.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList

                        'リストとDefaultActiveDirectoryDomainのコンバート
                        For i = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                            ' The two-argument overload, called with Nothing, creates a fresh V611
                            ' domain entry for each V30 entry and keeps the source order.
                            .ActiveDirectoryDomainInfoList.Add(v4.DataConvertV611.UnityToUnity.V30toV611.UserAuth.CAuthSetting.ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(i), Nothing))
                        Next
                        ' Index 1 is kept for the entry built from the server setting itself. If
                        ' the auth type is not "Server", or the server type is not one of the
                        ' three listed, nDomainCnt stays 1 and the list gets only placeholders 1
                        ' to 20.
                        nDomainCnt = 1
                        ' Every branch adds exactly 20 entries to this list. Example with
                        ' ActiveDirectory and 3 domains: the primary entry and 3 domain entries
                        ' are added, nDomainCnt ends at 5, and placeholders 5 to 20 add 16 more.
                        .AuthenticationServerInfoList = New v4.DataObjectV611.Device.UserAuth.Parameter.CAuthenticationServerInfoList
                        If strAuthType = "Server" Then
                            Select Case source.AuthMode.ServerSetting.ServerType
                                Case "ActiveDirectory"
                                    ' The single-argument CServerSetting overload builds the
                                    ' primary entry with Index "1", so nDomainCnt moves to 2.
                                    .AuthenticationServerInfoList.Add(v4.DataConvertV611.UnityToUnity.V30toV611.UserAuth.CAuthSetting.ConvertList(source.AuthMode.ServerSetting))
                                    nDomainCnt = 2
                                    For i = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                                        ' Only 19 domains fit after the primary entry. With 25
                                        ' domains the loop still runs 25 times but adds entries
                                        ' only for i = 0 to 18, which leaves nDomainCnt at 21 and
                                        ' adds no placeholders.
                                        If i < 19 Then
                                            ' This overload takes the entry's Index from the
                                            ' source domain entry, not from its position in this
                                            ' list.
                                            .AuthenticationServerInfoList.Add(v4.DataConvertV611.UnityToUnity.V30toV611.UserAuth.CAuthSetting.ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(i)))
                                            nDomainCnt += 1
                                        End If
                                    Next
                                Case "Nds"
                                    ' Nds and Ntlm each produce a single server entry, so
                                    ' placeholders start at index 2.
                                    .AuthenticationServerInfoList.Add(v4.DataConvertV611.UnityToUnity.V30toV611.UserAuth.CAuthSetting.ConvertList(source.AuthMode.ServerSetting))
                                    nDomainCnt = 2
                                Case "Ntlm"
                                    .AuthenticationServerInfoList.Add(v4.DataConvertV611.UnityToUnity.V30toV611.UserAuth.CAuthSetting.ConvertList(source.AuthMode.ServerSetting))
                                    nDomainCnt = 2
                            End Select

                        End If
                        Dim oServerInfo As v4.DataObjectV611.Device.UserAuth.Parameter.CAuthenticationServerInfo
                        ' Placeholders fill every index from nDomainCnt to 20. Each carries only
                        ' that Index, written as text such as "7".
                        If nDomainCnt <= 20 Then
                            For i = nDomainCnt To 20
                                oServerInfo = New v4.DataObjectV611.Device.UserAuth.Parameter.CAuthenticationServerInfo
                                oServerInfo.Index = i.ToString()
                                .AuthenticationServerInfoList.Add(oServerInfo)
                            Next
                        End If
                    End With
                End With

                'トラック設定(トラック情報が無くなったため)
                With .TrackMode
                    .TrackType = source.TrackMode.TrackType
                End With

                '公開ユーザー設定
                With .PublicUserSetting
                    ' The public-user identity fields, including Password and OverWritePassword,
                    ' are copied as they are, without conversion.
                    .AuthNo = source.PublicUserSetting.AuthNo
                    .UserType = source.PublicUserSetting.UserType
                    .Address = source.PublicUserSetting.Address
                    .UserName = source.PublicUserSetting.UserName
                    .OverWritePassword = source.PublicUserSetting.OverWritePassword
                    .Password = source.PublicUserSetting.Password
                    .TargetTrackType = source.PublicUserSetting.TargetTrackType
                    .TrackID = source.PublicUserSetting.TrackID
                    .TrackName = source.PublicUserSetting.TrackName
                    'ファンクション制限
                    With .FunctionLimit
                        .IsEnablePrint = v4.DataConvertV611.UnityToUnity.V30toV611.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrint)
                        .IsEnableScan = v4.DataConvertV611.UnityToUnity.V30toV611.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableScan)
                        .IsEnablePrintSend = v4.DataConvertV611.UnityToUnity.V30toV611.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrintSend)
                        .IsEnableCopy = v4.DataConvertV611.UnityToUnity.V30toV611.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableCopy)
                        .IsEnableFaxSend = v4.DataConvertV611.UnityToUnity.V30toV611.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableFaxSend)
                        .IsEnableBox = v4.DataConvertV611.UnityToUnity.V30toV611.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableBox)
                        ' Fax and scan depend on the source's ColorSend.IsSend. If the function is
                        ' enabled and colour send is on, the value is "All"; if enabled without
                        ' colour send, "BlackOnly"; if disabled, "Off". IsMonochrome does not
                        ' change these two values.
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
                        'ソースがカラーの機種用
                        If IsMonochrome = False Then
                            ' If the function is enabled but neither print flag is set, no branch
                            ' assigns EnablePrint2, so it keeps the value dest already held. The
                            ' same holds for EnablePrintSend2 and EnableCopy2 below.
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
                            If source.PublicUserSetting.FunctionLimit.IsEnableCopy = True Then
                                If source.PublicUserSetting.ColorPrint.IsPrint = True Then
                                    .EnableCopy2 = "All"
                                ElseIf source.PublicUserSetting.BwPrint.IsPrint = True Then
                                    .EnableCopy2 = "BlackOnly"
                                End If
                            Else
                                .EnableCopy2 = "Off"
                            End If
                            'モノクロの機種用は従来と同じ
                        Else
                            ' Monochrome models get only "All" or "Off" for copy, print and
                            ' print-send, taken from the source's IsEnable* Booleans.
                            If source.PublicUserSetting.FunctionLimit.IsEnableCopy Then
                                .EnableCopy2 = "All"
                            Else
                                .EnableCopy2 = "Off"
                            End If
                            If source.PublicUserSetting.FunctionLimit.IsEnablePrint = True Then
                                .EnablePrint2 = "All"
                            Else
                                .EnablePrint2 = "Off"
                            End If

                            If (source.PublicUserSetting.FunctionLimit.IsEnablePrintSend) Then
                                .EnablePrintSend2 = "All"
                            Else
                                .EnablePrintSend2 = "Off"
                            End If
                        End If
                    End With

                    'トータルプリント枚数制限
                    With .TotalPrint
                        ' Limits are copied as they are. Only the on/off flags go through
                        ' ChengeBoolean, so an empty flag string becomes False.
                        .Limit = source.PublicUserSetting.TotalPrint.Limit
                        .IsLimitOn = v4.DataConvertV611.UnityToUnity.V30toV611.Common.CCommon.ChengeBoolean(source.PublicUserSetting.TotalPrint.LimitOn)
                    End With

                    'モノクロプリント
                    With .BwPrint
                        ' These V611 print flags come from the V30 string fields, whereas the
                        ' function-limit strings above read the V30 IsPrint properties.
                        .IsLimitOn = v4.DataConvertV611.UnityToUnity.V30toV611.Common.CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.LimitOn)
                        .IsPrint = v4.DataConvertV611.UnityToUnity.V30toV611.Common.CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.Print)
                        .Limit = source.PublicUserSetting.BwPrint.Limit
                    End With

                    'カラープリント
                    With .ColorPrint
                        .IsLimitOn = v4.DataConvertV611.UnityToUnity.V30toV611.Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.LimitOn)
                        .IsPrint = v4.DataConvertV611.UnityToUnity.V30toV611.Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.Print)
                        .Limit = source.PublicUserSetting.ColorPrint.Limit
                    End With

                    '送信設定
                    With .ColorSend
                        ' IsSend is taken from the V30 Send string, which is separate from the
                        ' ColorSend.IsSend property read above.
                        .IsSend = v4.DataConvertV611.UnityToUnity.V30toV611.Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorSend.Send)
                    End With
                End With

            End With
            'dest を返して終了
            Return dest

        End Function

        ''' <summary>
        ''' サーバー設定のDomainをV1020の形式にコンバートする
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertList(ByVal source As v3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo _
                                         , ByRef dest As v4.DataObjectV611.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo _
                                         ) As v4.DataObjectV611.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

            'dest オブジェクトを作成
            If dest Is Nothing Then
                ' ConvertItem calls this with Nothing, so it gets a new entry each time. A dest
                ' that is supplied is filled in place and returned.
                dest = New v4.DataObjectV611.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            End If
            With dest
                .Index = source.Index
                ' Entry is copied as it is here, whereas the overload that builds server entries
                ' converts it with ChengeBoolean.
                .Entry = source.Entry
                .ActiveDirectoryDomain = source.ActiveDirectoryDomain
            End With
            'dest を返して終了
            Return dest

        End Function
        ''' <summary>
        ''' V1010の認証方法をV1020のサーバーリストのコンバートを行う
        ''' </summary>
        ''' <param name="source"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertList(ByVal source As v3.DataObjectV30.Device.UserAuth.Parameter.CServerSetting) As v4.DataObjectV611.Device.UserAuth.Parameter.CAuthenticationServerInfo
            ' A new entry is built on every call. For a server type other than the three listed,
            ' it is returned without any field set by this method.
            Dim dest As New v4.DataObjectV611.Device.UserAuth.Parameter.CAuthenticationServerInfo

            With dest
                Select Case source.ServerType
                    Case "ActiveDirectory"
                        ' The primary server always takes Index "1", which is why ConvertItem
                        ' numbers the later entries from 2.
                        .Index = "1"
                        .IsEntryInfo = True
                        .ServerName = source.ActiveDirectoryDomain
                        .ServerType = "ActiveDirectory"
                        .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
                        ' EditFlag is passed ByRef. If it is a property, VB copies the value in
                        ' and writes the result back after the call, so a Registered value becomes
                        ' Modified in either case.
                        SetEditFlag(.EditFlag)
                    Case "Nds"
                        ' For Nds only IsEntryInfo is set, to False. No Index, name or server type
                        ' is written.
                        .IsEntryInfo = False
                        SetEditFlag(.EditFlag)
                    Case "Ntlm"
                        .Index = "1"
                        .IsEntryInfo = True
                        .ServerType = "Ntlm"
                        ' ServerName and NtlmInfo both take the NTLM domain, in the same way the
                        ' ActiveDirectory branch uses the directory domain.
                        .ServerName = source.NtlmDomain
                        .NtlmInfo.NtlmDomain = source.NtlmDomain
                        SetEditFlag(.EditFlag)
                End Select
            End With
            Return dest
        End Function
        ''' <summary>
        ''' Turns one V30 domain entry into a V611 server entry of type ActiveDirectory and keeps
        ''' the source Index. ConvertItem uses it for the domains after the primary server.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As v3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo _
                                         ) As v4.DataObjectV611.Device.UserAuth.Parameter.CAuthenticationServerInfo
            Dim dest As New v4.DataObjectV611.Device.UserAuth.Parameter.CAuthenticationServerInfo

            With dest
                .Index = source.Index
                ' An empty or Nothing Entry gives False. Text that CBool cannot read throws.
                .IsEntryInfo = v4.DataConvertV611.UnityToUnity.V30toV611.Common.CCommon.ChengeBoolean(source.Entry)
                .ServerType = "ActiveDirectory"
                .ServerName = source.ActiveDirectoryDomain
                .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
                SetEditFlag(.EditFlag)
            End With
            Return dest
        End Function

        ''' <summary>
        ''' Only Registered changes, to Modified. Every other edit state is left as it is, so a new
        ''' entry keeps the flag it was created with.
        ''' </summary>
        Private Shared Sub SetEditFlag(ByRef enmEditFlag As v4.DataObjectV611.Device.Common.CEnumDefine.EEditFlag)
            Select Case enmEditFlag
                Case v4.DataObjectV611.Device.Common.CEnumDefine.EEditFlag.Registered
                    enmEditFlag = v4.DataObjectV611.Device.Common.CEnumDefine.EEditFlag.Modified
            End Select
        End Sub

    End Class
End Namespace
