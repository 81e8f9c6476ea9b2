' Converts a V40 user-authentication settings object into its V53 equivalent. ConvertItem copies
' the common, auth, track and public-user sections field by field, and rebuilds the two server
' lists in the destination. The ConvertList overloads turn single source items into V53 list
' entries. SetEditFlag adjusts the edit flag of each new server entry. ChengeBoolean and
' GetEditFlag come from the imported CCommon module.
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common
Imports DRADEVIO.bt.psa.v4.DataConvertV54.UnityToUnity.V40toV53.Common.CCommon

Namespace V40toV53.UserAuth
''' <summary>
''' Holds only shared conversion functions and no state, so each call depends only on its arguments.
''' </summary>
Public Class CAuthSetting

#Region "プライベートメソッド"

    ''' <summary>
    ''' 各パラメータの最上位クラスオブジェクトを生成してから各パラメータ設定クラスに分離していきます。
    ''' </summary>
    ''' <param name="source">V40型設定パラメータ</param>
    ''' <param name="dest">変換後型設定パラメータ</param>
    ''' <returns>パラメータごとにクラスに分離されていて、変換元の値を設定したオブジェクト。</returns>
    Public Shared Function ConvertItem(ByVal source As DataObjectV40.Device.UserAuth.CAuthSetting, ByRef dest As DataObjectV53.Device.UserAuth.CAuthSetting _
                                       ) As DataObjectV53.Device.UserAuth.CAuthSetting

        ' dest is ByRef, so when the caller passes Nothing, the caller's variable also receives
        ' the newly created object as well as the return value.
        If dest Is Nothing Then
            dest = New DataObjectV53.Device.UserAuth.CAuthSetting
        End If

        With dest

            ' ********************************************************************************
            ' 基本情報(SetupBasックラス相当)
            ' ********************************************************************************
            .EditFlag = GetEditFlag(source.EditFlag)

            ' Most flags go through ChengeBoolean on the source's non-Is fields. The Is-prefixed
            ' source fields such as IsEnableScanToUsb are copied directly.
            With .CommonMode()
                .LimitAction = source.CommonMode.LimitAction
                .IsNoAuthPrintOn = ChengeBoolean(source.CommonMode.NoAuthPrintOn)
                .IsNoAuthPullScanOn = ChengeBoolean(source.CommonMode.NoAuthPullScanOn)
            End With
            With .AuthMode()
                ' The auth type is captured here because the server-list section further down
                ' branches on it inside the nested ServerSetting block.
                Dim strAuthType As String = source.AuthMode.AuthType
                .AuthType = source.AuthMode.AuthType
                .IsListOn = ChengeBoolean(source.AuthMode.ListOn)
                .AssignedAuthUser = source.AuthMode.AssignedAuthUser
                .IsPublicUser = ChengeBoolean(source.AuthMode.PublicUser)
                .IsBoxAdmin = ChengeBoolean(source.AuthMode.BoxAdmin)
                With .ServerSetting()
                    With .FunctionLimit
                        .IsEnablePrint = ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrint)
                        .IsEnableScan = ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableScan)
                        .IsEnableFaxSend = ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend)
                        .IsEnableCopy = ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableCopy)
                        .IsEnablePrintSend = ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend)
                        .IsEnableBox = ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableBox)
                        .IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb
                        .IsEnableAddressManualInput = source.AuthMode.ServerSetting.FunctionLimit.IsEnableAddressManualInput


                        ' These five string settings are decided from the source's Is-prefixed
                        ' flags, not from the EnableX fields converted above. In server mode they
                        ' only ever become "All" or "Off", never "BlackOnly".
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
                        'Print系の設定内容に対して優先して設定する
                        If source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint Then
                            .EnablePrint2 = "All"
                        Else
                            .EnablePrint2 = "Off"
                        End If




                    End With
                    ' The scalar server fields are copied for every auth type, even though the
                    ' server list below is filled only when the auth type is "Server".
                    .ServerType = source.AuthMode.ServerSetting.ServerType
                    .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
                    .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
                    .NdsTree = source.AuthMode.ServerSetting.NdsTree
                    .NdsContext = source.AuthMode.ServerSetting.NdsContext
                    .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword
                    .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain

                    ' ----------------------------------------------------------------------
                    ' ACTIVE_DIRECTORY_DOMAIN_INFO_LIST設定
                    ' ----------------------------------------------------------------------
                    .ActiveDirectoryDomainInfoList = New DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList

                    ' A new list replaces any list dest already held. Each item is converted
                    ' through the two-argument ConvertList overload, which receives Nothing and so
                    ' creates a fresh V53 item. Every source domain is kept here, with no limit on
                    ' count.
                    For i As Integer = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count() - 1
                        .ActiveDirectoryDomainInfoList.Add _
                        (ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Item(i), Nothing))
                    Next


                    '  ----------------------------------------------------------------------
                    '   AuthenticationServerInfo
                    ' ----------------------------------------------------------------------

                    Dim iIndex As Integer = 1

                    ' The authentication server list always ends up with exactly 20 entries.
                    ' iIndex holds the next free position (1 to 21) while real entries are added,
                    ' and the remainder is padded afterwards.
                    .AuthenticationServerInfoList = New DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfoList

                    ' If the auth type is anything other than "Server", no real entry is added.
                    ' iIndex stays 1, and the list becomes 20 blank entries numbered "1" to "20".
                    If strAuthType = "Server" Then

                        Dim type As String = source.AuthMode.ServerSetting.ServerType

                        ' For ActiveDirectory, DefaultServer takes the default domain name. The
                        ' one-argument CServerSetting overload of ConvertList then adds the
                        ' primary entry, whose Index is "1".
                        If type = "ActiveDirectory" Then
                            .DefaultServer = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain

                            'ActiveDirectoryのデフォルトサーバーを設定する
                            .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                            ' The primary entry occupies position 1, so from here iIndex counts
                            ' the domain entries that follow.
                            iIndex = iIndex + 1

                            'リストの設定を行う
                            For j As Integer = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                                ' Only the first 19 domains fit beside the primary entry, which
                                ' keeps the total at 20. For example, 25 domains give 1 + 19
                                ' entries and iIndex 21, so no padding follows. Domains 20 to 25
                                ' appear only in ActiveDirectoryDomainInfoList.
                                If j < 19 Then
                                    ' This uses the one-argument CActiveDirectoryDomainInfo
                                    ' overload. The entry keeps the source domain's own Index
                                    ' string rather than iIndex.
                                    .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Item(j)))
                                    iIndex = iIndex + 1
                                End If
                            Next

                        ElseIf type = "Nds" Then
                            ' Nds and Ntlm produce a single entry whose Index is "1", so
                            ' DefaultServer points to that position.
                            .DefaultServer = "1"
                            .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                            iIndex = iIndex + 1

                        ElseIf type = "Ntlm" Then
                            .DefaultServer = "1"
                            .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                            iIndex = iIndex + 1
                        End If
                    End If

                    ' Padding fills positions iIndex through 20 with blank entries whose Index is
                    ' the position as text. For example, ActiveDirectory with 3 domains gives
                    ' iIndex 5 and blanks "5" to "20". A server type not matched above gives 20
                    ' blanks.
                    If iIndex <= 20 Then
                        For i As Integer = iIndex To 20
                            Dim h As New DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo
                            h.Index = i.ToString
                            .AuthenticationServerInfoList.Add(h)
                        Next
                    End If

                End With
            End With

            ' Only TrackType is carried over for the track section.
            With .TrackMode()
                .TrackType = source.TrackMode.TrackType
            End With

            '***************************************************************
            ' PublicUserパラメータ
            '***************************************************************
            With .PublicUserSetting()
                ' The identity and password fields of the public user are copied unchanged, with
                ' no conversion.
                .AuthNo = source.PublicUserSetting.AuthNo
                .UserType = source.PublicUserSetting.UserType
                .Address = source.PublicUserSetting.Address
                .UserName = source.PublicUserSetting.UserName
                .OverWritePassword = source.PublicUserSetting.OverWritePassword
                .Password = source.PublicUserSetting.Password
                .TargetTrackType = source.PublicUserSetting.TargetTrackType
                .TrackID = source.PublicUserSetting.TrackID
                .TrackName = source.PublicUserSetting.TrackName
                .IconID = source.PublicUserSetting.IconID


                '■機能制限　PublicUserSetting
                Dim objEnableFunction As DataObjectV53.Device.UserAuth.Parameter.CFunctionLimit = .FunctionLimit
                ' Inside this block, objEnableFunction names the destination public user's
                ' FunctionLimit. Its Is flags follow the same source fields and conversions as the
                ' server-side limits.
                objEnableFunction.IsEnablePrint = ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrint)
                objEnableFunction.IsEnableScan = ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableScan)
                objEnableFunction.IsEnablePrintSend = ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrintSend)
                objEnableFunction.IsEnableCopy = ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableCopy)
                objEnableFunction.IsEnableFaxSend = ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableFaxSend)
                objEnableFunction.IsEnableBox = ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableBox)
                objEnableFunction.IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb
                objEnableFunction.IsEnableAddressManualInput = source.PublicUserSetting.FunctionLimit.IsEnableAddressManualInput


                ' The print, print-send and copy settings depend on the source's colour and
                ' black-and-white IsPrint flags. Colour takes priority, giving "All", then
                ' black-and-white, giving "BlackOnly". If the function is enabled but neither flag
                ' is set, the destination value is left as it already was.
                If source.PublicUserSetting.FunctionLimit.IsEnablePrint Then
                    ' check if print color
                    If source.PublicUserSetting.ColorPrint.IsPrint Then
                        ' value = color
                        objEnableFunction.EnablePrint2 = "All"
                    ElseIf source.PublicUserSetting.BwPrint.IsPrint Then
                        ' value = bw
                        objEnableFunction.EnablePrint2 = "BlackOnly"
                    End If
                Else
                    ' value = off
                    objEnableFunction.EnablePrint2 = "Off"
                End If

                ' check is print send valid
                If source.PublicUserSetting.FunctionLimit.IsEnablePrintSend Then
                    ' check is color
                    If source.PublicUserSetting.ColorPrint.IsPrint Then
                        ' value = color
                        objEnableFunction.EnablePrintSend2 = "All"
                    ElseIf source.PublicUserSetting.BwPrint.IsPrint Then
                        ' value = bw
                        objEnableFunction.EnablePrintSend2 = "BlackOnly"
                    End If
                Else
                    ' value = off
                    objEnableFunction.EnablePrintSend2 = "Off"
                End If

                ' check is scan send valid
                If source.PublicUserSetting.FunctionLimit.IsEnableScan Then
                    ' check if color send
                    If source.PublicUserSetting.ColorSend.IsSend Then
                        ' value = color
                        objEnableFunction.EnableScan2 = "All"
                    Else
                        ' value = bw
                        objEnableFunction.EnableScan2 = "BlackOnly"
                    End If
                Else
                    ' value = off
                    objEnableFunction.EnableScan2 = "Off"
                End If

                ' check is copy valid
                If source.PublicUserSetting.FunctionLimit.IsEnableCopy Then
                    ' check if copy color
                    If source.PublicUserSetting.ColorPrint.IsPrint Then
                        ' value = color
                        objEnableFunction.EnableCopy2 = "All"
                    ElseIf source.PublicUserSetting.BwPrint.IsPrint Then
                        ' value = bw
                        objEnableFunction.EnableCopy2 = "BlackOnly"
                    End If
                Else
                    ' value = off
                    objEnableFunction.EnableCopy2 = "Off"
                End If

                ' check is fax send valid
                If source.PublicUserSetting.FunctionLimit.IsEnableFaxSend Then
                    ' check if fax send color
                    If source.PublicUserSetting.ColorSend.IsSend Then
                        ' value = color
                        objEnableFunction.EnableFaxSend2 = "All"
                    Else
                        ' value = bw
                        objEnableFunction.EnableFaxSend2 = "BlackOnly"
                    End If
                Else
                    ' value = off
                    objEnableFunction.EnableFaxSend2 = "Off"
                End If

                '■制限枚数　PublicUserSetting
                With .TotalPrint
                    ' The page-count limits for total, black-and-white and colour printing are
                    ' copied, and each LimitOn is converted through ChengeBoolean. Note that the
                    ' *2 settings above read the source's IsPrint and IsSend, while these lines
                    ' write from Print and Send.
                    .Limit = source.PublicUserSetting.TotalPrint.Limit
                    .IsLimitOn = ChengeBoolean(source.PublicUserSetting.TotalPrint.LimitOn)
                End With

                '■制限枚数　PublicUserSetting
                With .BwPrint
                    .IsLimitOn = ChengeBoolean(source.PublicUserSetting.BwPrint.LimitOn)
                    .IsPrint = ChengeBoolean(source.PublicUserSetting.BwPrint.Print)
                    .Limit = source.PublicUserSetting.BwPrint.Limit
                End With

                '■制限枚数　PublicUserSetting
                With .ColorPrint
                    .IsLimitOn = ChengeBoolean(source.PublicUserSetting.ColorPrint.LimitOn)
                    .IsPrint = ChengeBoolean(source.PublicUserSetting.ColorPrint.Print)
                    .Limit = source.PublicUserSetting.ColorPrint.Limit
                End With

                '■制限枚数　PublicUserSetting
                With .ColorSend
                    ' ColorSend keeps only the send flag. The scan and fax settings above use the
                    ' source's IsSend to choose between "All" and "BlackOnly".
                    .IsSend = ChengeBoolean(source.PublicUserSetting.ColorSend.Send)
                End With
            End With




        End With
        '----メソッド内----
        Return dest

    End Function
#End Region

#Region "コンテナリストのコンバート"


    ''' <summary>
    ''' アクティブディレクトリ情報リストを変換します
    ''' </summary>
    ''' <param name="source">V40型設定パラメータ</param>
    ''' <param name="dest">変換後型設定パラメータ</param>
    ''' <returns>変換個所を設定した値</returns>
    Public Shared Function ConvertList(ByVal source As DataObjectV40.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, ByRef dest As DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo _
                                       ) As DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

        ' As in ConvertItem, dest is ByRef, and a new item is created only when the caller passes
        ' Nothing. ConvertItem always passes Nothing, so every list item is a separate object.
        If dest Is Nothing Then
            dest = New DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
        End If

        ' This overload copies the three fields as they are. Unlike the one-argument overload
        ' below, it leaves Entry unconverted.
        With dest
            .Index = source.Index
            .Entry = source.Entry
            .ActiveDirectoryDomain = source.ActiveDirectoryDomain
        End With

        '----メソッド内----
        Return dest
    End Function

    ''' <summary>
    ''' ServerSetting部のうち認証に用いられている情報を変換します
    ''' </summary>
    ''' <param name="source">変換前のサーバーセッティング情報</param>
    ''' <returns>AuthentiationServerInfoType</returns>
    Public Shared Function ConvertList(ByVal source As DataObjectV40.Device.UserAuth.Parameter.CServerSetting _
                                          ) As DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo


        ' Builds the primary server entry for the configured server type. Its Index is always "1",
        ' matching the DefaultServer value "1" set for Nds and Ntlm.
        Dim auth As New DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo


        With auth

            ' A server type other than the three cases returns the entry with only its defaults.
            ' ConvertItem never calls this overload for such a type.
            Select Case source.ServerType

                Case "ActiveDirectory"
                    .Index = "1"
                    .IsEntryInfo = True
                    ' For ActiveDirectory, the server name and the domain field both take the
                    ' primary ActiveDirectoryDomain value.
                    .ServerName = source.ActiveDirectoryDomain
                    .ServerType = "ActiveDirectory"
                    .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
                    With auth
                        ' Passing the property EditFlag ByRef makes Visual Basic write the
                        ' possibly changed value back to the property after the call. This is how
                        ' a Deleted flag becomes Modified.
                        Call SetEditFlag(.EditFlag)
                    End With

                Case "Nds"
                    .Index = "1"
                    .IsEntryInfo = True
                    .ServerType = "Nds"
                    ' For Nds, the tree is used as the server name, and both tree and context go
                    ' into NdsInfo.
                    .ServerName = source.NdsTree
                    .NdsInfo.NdsTree = source.NdsTree
                    .NdsInfo.NdsContext = source.NdsContext
                    With auth
                        Call SetEditFlag(.EditFlag)
                    End With

                Case "Ntlm"
                    .Index = "1"
                    .IsEntryInfo = True
                    .ServerType = "Ntlm"
                    ' For Ntlm, the domain serves as both the server name and the NtlmInfo domain.
                    .ServerName = source.NtlmDomain
                    .NtlmInfo.NtlmDomain = source.NtlmDomain
                    With auth
                        Call SetEditFlag(.EditFlag)
                    End With

            End Select


        End With

        Return auth

    End Function

    ''' <summary>
    ''' アクティブディレクトリが追加された場合を想定したAuthentiationServerInfoの変換処理です。
    ''' </summary>
    ''' <param name="source"> Array変換前のActiveDirectoryDomain、すなわちac 番号</param>
    ''' <returns>変換されたAuthtiationServerInfo型クラス</returns>
    ''' <remarks>ServerSetting内の情報をもとにAuthentiationServerInfoListを設定する処理を行う</remarks>
    Public Shared Function ConvertList(ByVal source As DataObjectV40.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo _
                                       ) As DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo


        ' Builds an additional ActiveDirectory server entry from one domain-list item. The Index
        ' and server name come from the item, and Entry goes through ChengeBoolean to become
        ' IsEntryInfo.
        Dim auth As New DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo

        With auth
            .Index = source.Index
            .IsEntryInfo = ChengeBoolean(source.Entry)
            .ServerType = "ActiveDirectory"
            .ServerName = source.ActiveDirectoryDomain
            .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
            With auth
                ' As in the other overload, the edit flag of the new entry is written back through
                ' the ByRef property argument.
                Call SetEditFlag(.EditFlag)
            End With
        End With

        Return auth

    End Function

    ''' <summary>
    ''' データ削除がキャンセルされないように、SetupBasからの受け渡し値を書き換えます。
    ''' </summary>
    ''' <param name="enmEditFlag">コンバート後のフラグ(注 : パラメータ型で渡さないと書き換えできない)</param>
    Private Shared Sub SetEditFlag(ByRef enmEditFlag As DataObjectV53.Device.Common.CEnumDefine.EEditFlag)

        ' Only Deleted is rewritten, to Modified. Every other flag value passes through unchanged,
        ' so calling this more than once gives the same result.
        Select Case enmEditFlag
            Case DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Deleted
                enmEditFlag = DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Modified
        End Select

    End Sub
#End Region

End Class
End Namespace
