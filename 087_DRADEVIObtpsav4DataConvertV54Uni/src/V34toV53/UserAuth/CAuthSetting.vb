' Converts the V34 user authentication settings into the V53 layout. ConvertItem copies the
' common, auth mode, track and public user sections, turning V34 text flags into Booleans through
' CCommon.ChengeBoolean. It also derives the per-function "All", "BlackOnly" or "Off" limit fields
' from the Boolean and colour settings. For server authentication it rebuilds the V53
' authentication server list from the single V34 server setting, plus the V34 domain list for
' Active Directory, using the ConvertList overloads, and then pads the list with bare entries up
' to Index 20. SetEditFlag turns a Deleted edit flag into Modified on each generated server entry.
Namespace V34toV53.UserAuth
    Public Class CAuthSetting
        ''' <summary>
        ''' Every source sub-section read below is dereferenced without a check, so source and all
        ''' of those sections must be non-null. dest's nested sections are written into directly and
        ''' never created here, so they must already exist on the V53 object. A Nothing dest is
        ''' replaced by a new object, which is both returned and handed back through ByRef.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DataObjectV34.Device.UserAuth.CAuthSetting, _
                                         ByRef dest As DataObjectV53.Device.UserAuth.CAuthSetting) As DataObjectV53.Device.UserAuth.CAuthSetting

            ' The same index is reused by every loop below, including the padding loop, which
            ' starts it from intCnt.
            Dim i As Integer = 0

            ' DataDatatoV53 passes Nothing here, so in that path the result is always a freshly
            ' constructed setting.
            If (dest Is Nothing) Then
                dest = New DataObjectV53.Device.UserAuth.CAuthSetting()
            End If

            ' Holds the source AuthType so the server-list step further down can test it after the
            ' nested With blocks have moved on.
            Dim strAuthType As String
            ' This is the next Index number to pad with. 1 means no real server entry has been
            ' added yet, and each real entry added raises it by one.
            Dim intCnt As Integer

            With dest
                '認証設定の編集フラグ
                .EditFlag = (Common.CCommon.GetEditFlag(source.EditFlag))

                ' 共通設定
                With .CommonMode
                    ' LimitAction is copied as it stands; only the text flags pass through
                    ' ChengeBoolean.
                    .LimitAction = (source.CommonMode.LimitAction)
                    .IsNoAuthPrintOn = (Common.CCommon.ChengeBoolean(source.CommonMode.NoAuthPrintOn))
                    .IsNoAuthPullScanOn = (Common.CCommon.ChengeBoolean(source.CommonMode.NoAuthPullScanOn))
                End With

                '認証モード設定
                With .AuthMode
                    'パラメータ変換中もあるのでAuthTypeを変数に保存
                    strAuthType = source.AuthMode.AuthType
                    ' AuthType and AssignedAuthUser are copied verbatim. The other AuthMode flags
                    ' are V34 text that becomes Boolean.
                    .AuthType = (source.AuthMode.AuthType)
                    .IsListOn = (Common.CCommon.ChengeBoolean(source.AuthMode.ListOn))
                    .AssignedAuthUser = (source.AuthMode.AssignedAuthUser)
                    .IsPublicUser = (Common.CCommon.ChengeBoolean(source.AuthMode.PublicUser))
                    .IsBoxAdmin = (Common.CCommon.ChengeBoolean(source.AuthMode.BoxAdmin))
                    ' サーバ設定
                    With .ServerSetting
                        'ファンクション制限（サーバ設定）
                        With .FunctionLimit
                            ' The V53 Boolean limits come from the V34 text fields, so an empty
                            ' text field becomes False.
                            .IsEnablePrint = (Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrint))
                            .IsEnableScan = (Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableScan))
                            .IsEnableFaxSend = (Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend))
                            .IsEnableCopy = (Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableCopy))
                            .IsEnablePrintSend = (Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend))
                            .IsEnableBox = (Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableBox))
                            ' These two are already Boolean on the V34 side, so they are copied
                            ' without conversion.
                            .IsEnableAddressManualInput = (source.AuthMode.ServerSetting.FunctionLimit.IsEnableAddressManualInput)
                            .IsEnableScanToUsb = (source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb)
                            ' The newer *2 limit fields come from the V34 Boolean properties
                            ' rather than the text fields. For server authentication they only
                            ' ever get "All" or "Off", never "BlackOnly".
                            If (source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = True) Then
                                '機能制限
                                .EnableCopy2 = "All"
                            Else
                                .EnableCopy2 = "Off"
                            End If
                            If (source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = True) Then
                                '機能制限
                                .EnableScan2 = "All"
                            Else
                                .EnableScan2 = "Off"
                            End If
                            If (source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = True) Then
                                '機能制限
                                .EnablePrintSend2 = "All"
                            Else
                                .EnablePrintSend2 = "Off"
                            End If
                            If (source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = True) Then
                                '機能制限
                                .EnableFaxSend2 = "All"
                            Else
                                .EnableFaxSend2 = "Off"
                            End If
                            If (source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = True) Then
                                '機能制限
                                .EnablePrint2 = "All"
                            Else
                                .EnablePrint2 = "Off"
                            End If
                        End With
                        ' The V34 server fields are copied verbatim, even though the same values
                        ' are also used below to build the V53 server list.
                        .ServerType = (source.AuthMode.ServerSetting.ServerType)
                        .ActiveDirectoryDomain = (source.AuthMode.ServerSetting.ActiveDirectoryDomain)
                        .NtlmDomain = (source.AuthMode.ServerSetting.NtlmDomain)
                        .NdsTree = (source.AuthMode.ServerSetting.NdsTree)
                        .NdsContext = (source.AuthMode.ServerSetting.NdsContext)
                        .AuthenticationWithPassword = (source.AuthMode.ServerSetting.AuthenticationWithPassword)
                        .DefaultActiveDirectoryDomain = (source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain)

                        ' Active Directoryドメイン情報一覧
                        .ActiveDirectoryDomainInfoList = New DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList()
                        ' Mirrors the V34 domain list item by item into a new V53 list, creating
                        ' each item through ConvertList with a Nothing dest. An empty source list
                        ' runs the loop zero times and leaves the new list empty.
                        For i = 0 To (source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1)
                            .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(i), Nothing))
                        Next

                        ' Starting at 1 means that if no server entry is added, the list ends up
                        ' as 20 bare padding entries with Index "1" to "20". This happens when
                        ' AuthType is not "Server" or ServerType is not one of the three cases.
                        intCnt = 1      'サーバ項目数
                        ' The server list always starts empty here, so any entries in an existing
                        ' dest's list are discarded.
                        .AuthenticationServerInfoList = New DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfoList()
                        Dim strServerType As String
                        Dim objAuthenticationServerInfo As DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo

                        'パラメータをV54に設定する
                        ' V34のxml内のサーバー設定
                        ' <ServerSetting>  
                        '   <FunctionLimit>～省略～</FunctionLimit>
                        '   <ServerType Possible="True">ActiveDirectory</ServerType>
                        '   <ActiveDirectoryDomain />
                        '   <NtlmDomain />
                        '   <NdsTree />
                        '   <NdsContext />
                        '   <AuthenticationWithPassword EditFlag="REPLACEWITHDEFAULTS">1</AuthenticationWithPassword>
                        '   <DefaultActiveDirectoryDomain EditFlag="REPLACEWITHDEFAULTS">1</DefaultActiveDirectoryDomain>
                        '   <ActiveDirectoryDomainInfoList>
                        '       <ActiveDirectoryDomainInfo EditFlag="REPLACEWITHDEFAULTS">
                        '           <Index EditFlag="REPLACEWITHDEFAULTS">1</Index>
                        '           <Entry EditFlag="REPLACEWITHDEFAULTS">True</Entry>
                        '           <ActiveDirectoryDomain EditFlag="REPLACEWITHDEFAULTS" />
                        '       </ActiveDirectoryDomainInfo>
                        '   </ActiveDirectoryDomainInfoList>
                        ' </ServerSetting>
                        '【V54】
                        ' <DefaultServer EditFlag="REPLACEWITHDEFAULTS">1</DefaultServer>  ※DefaultActiveDirectoryDomainの内容を 
                        ' <AuthenticationServerInfoList>
                        '   <AuthenticationServerInfo EditFlag="REPLACEWITHDEFAULTS">
                        '     <Index EditFlag="REPLACEWITHDEFAULTS">1</Index>
                        '     <IsEntryInfo EditFlag="REPLACEWITHDEFAULTS">True</IsEntryInfo>   
                        '     <ServerDetail EditFlag="REPLACEWITHDEFAULTS">Active Directory</ServerDetail> ※日本語
                        '     <ServerType EditFlag="REPLACEWITHDEFAULTS">ActiveDirectory</ServerType>
                        '     <ServerName EditFlag="REPLACEWITHDEFAULTS" />  ※ActiveDirectoryDomainに　このパラメータはV53、V54で新設なので埋める
                        '     <ActiveDirectoryInfo EditFlag="DELETEALL">
                        '       <ActiveDirectoryDomain EditFlag="REPLACEWITHDEFAULTS" />
                        '     </ActiveDirectoryInfo>
                        '   </AuthenticationServerInfo>
                        ' </AuthenticationServerInfoList>
                        '
                        If (strAuthType = "Server") Then
                            ' This is reached only when the auth type is "Server". ServerType is
                            ' matched exactly, and any other value adds no entry and leaves intCnt
                            ' at 1.
                            strServerType = source.AuthMode.ServerSetting.ServerType
                            Select Case (strServerType)
                                Case "ActiveDirectory"
                                    ' Windows認証
                                    'サーバ設定
                                    .DefaultServer = (source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain)
                                    ' The first entry is built from the server setting itself with
                                    ' Index "1". DefaultServer takes the V34
                                    ' DefaultActiveDirectoryDomain value unchanged.
                                    .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))

                                    '認証サーバ情報一覧
                                    intCnt = 2  ' 1件目を追加している
                                    ' The loop walks the whole domain list, but the i < 19 test
                                    ' adds at most 19 domain entries, so the real entries never
                                    ' exceed 20. With 3 domains, intCnt ends at 5 and padding adds
                                    ' Index 5 to 20, giving 20 entries. With 25 domains, items 0
                                    ' to 18 are added, intCnt ends at 21 and no padding is added.
                                    For i = 0 To (source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1)
                                        If (i < 19) Then                              '2件目から20件目までを追加
                                            '認証サーバ情報一覧
                                            .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(i)))
                                            intCnt += 1   '追加した件数をカウントアップ
                                        End If
                                    Next
                                ' NDS and NTLM give a single server entry with Index "1".
                                ' DefaultServer is set to "1" to point at it, and padding then
                                ' fills Index 2 to 20.
                                Case "Nds"
                                    ' NDS認証
                                    .DefaultServer = ("1")
                                    .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                    intCnt = 2      'サーバ項目数
                                Case "Ntlm"
                                    ' NTLMドメイン認証
                                    .DefaultServer = ("1")
                                    .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                    intCnt = 2      'サーバ項目数
                            End Select

                        End If

                        ' Null値のピックアップリストのレコードを作成する
                        If (intCnt <= 20) Then
                            For i = intCnt To 20
                                objAuthenticationServerInfo = New DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo()
                                ' The Index is stored as text, so the loop counter is converted
                                ' with ToString.
                                objAuthenticationServerInfo.Index = i.ToString()
                                .AuthenticationServerInfoList.Add(objAuthenticationServerInfo)
                            Next
                        End If

                    End With
                End With

                ' トラック設定
                With .TrackMode
                    ' The track type is copied verbatim.
                    .TrackType = (source.TrackMode.TrackType)
                End With

                '公共ユーザー
                With .PublicUserSetting
                    ' The public user identity fields, including Password, are copied as they
                    ' stand with no conversion.
                    .AuthNo = (source.PublicUserSetting.AuthNo)
                    .UserType = (source.PublicUserSetting.UserType)
                    .Address = (source.PublicUserSetting.Address)
                    .UserName = (source.PublicUserSetting.UserName)
                    .OverWritePassword = (source.PublicUserSetting.OverWritePassword)
                    .Password = (source.PublicUserSetting.Password)
                    .TargetTrackType = (source.PublicUserSetting.TargetTrackType)
                    .TrackID = (source.PublicUserSetting.TrackID)
                    .TrackName = (source.PublicUserSetting.TrackName)
                    .IconID = (source.PublicUserSetting.IconID)
                    '公共ユーザー　ファンクション制限
                    With .FunctionLimit
                        ' These are V34 text flags converted to Booleans; the two lines after them
                        ' are already Boolean.
                        .IsEnablePrint = (Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrint))
                        .IsEnableScan = (Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableScan))
                        .IsEnablePrintSend = (Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrintSend))
                        .IsEnableCopy = (Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableCopy))
                        .IsEnableFaxSend = (Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableFaxSend))
                        .IsEnableBox = (Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableBox))
                        .IsEnableAddressManualInput = (source.PublicUserSetting.FunctionLimit.IsEnableAddressManualInput)
                        .IsEnableScanToUsb = (source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb)
                        ' For an enabled function, a colour print permission gives "All",
                        ' otherwise a black-and-white print permission gives "BlackOnly". If
                        ' neither permission is set, EnablePrint2 keeps whatever value dest
                        ' already held.
                        If (source.PublicUserSetting.FunctionLimit.IsEnablePrint) Then
                            'プリント　V34がカラーのときはAll
                            If source.PublicUserSetting.ColorPrint.IsPrint Then
                                '機能制限
                                .EnablePrint2 = "All"
                            ElseIf source.PublicUserSetting.BwPrint.IsPrint Then
                                '機能制限
                                .EnablePrint2 = "BlackOnly"
                            End If
                        Else
                            .EnablePrint2 = "Off"
                        End If
                        '機能制限
                        If (source.PublicUserSetting.FunctionLimit.IsEnablePrintSend) Then
                            ' Print-send follows the print rule and is decided by the V34 print
                            ' colour flags, not the send flags.
                            If source.PublicUserSetting.ColorPrint.IsPrint Then
                                '機能制限
                                .EnablePrintSend2 = "All"
                            ElseIf source.PublicUserSetting.BwPrint.IsPrint Then
                                '機能制限
                                .EnablePrintSend2 = "BlackOnly"
                            End If
                        Else
                            .EnablePrintSend2 = "Off"
                        End If

                        '機能制限
                        If (source.PublicUserSetting.FunctionLimit.IsEnableScan) Then
                            ' Scan is decided by ColorSend alone. Without colour it falls back to
                            ' "BlackOnly", so an enabled scan always gets a value.
                            If source.PublicUserSetting.ColorSend.IsSend Then
                                '機能制限
                                .EnableScan2 = "All"
                            Else
                                '機能制限
                                .EnableScan2 = "BlackOnly"
                            End If
                        Else
                            .EnableScan2 = "Off"
                        End If
                        '機能制限
                        If (source.PublicUserSetting.FunctionLimit.IsEnableCopy) Then
                            ' Copy uses the same print colour rule as print, so it too can keep
                            ' dest's existing value when neither print permission is set.
                            If source.PublicUserSetting.ColorPrint.IsPrint Then
                                '機能制限
                                .EnableCopy2 = "All"
                            ElseIf source.PublicUserSetting.BwPrint.IsPrint Then
                                '機能制限
                                .EnableCopy2 = "BlackOnly"
                            End If
                        Else
                            .EnableCopy2 = "Off"
                        End If

                        '機能制限
                        If (source.PublicUserSetting.FunctionLimit.IsEnableFaxSend) Then
                            ' Fax follows the scan rule: with colour send it gets "All", otherwise
                            ' "BlackOnly".
                            If source.PublicUserSetting.ColorSend.IsSend Then
                                '機能制限
                                .EnableFaxSend2 = "All"
                            Else
                                '機能制限
                                .EnableFaxSend2 = "BlackOnly"
                            End If
                        Else
                            .EnableFaxSend2 = "Off"
                        End If

                    End With

                    ' The total limit value is copied verbatim; only its on/off flag is text that
                    ' becomes Boolean.
                    .TotalPrint.Limit = (source.PublicUserSetting.TotalPrint.Limit)
                    .TotalPrint.IsLimitOn = (Common.CCommon.ChengeBoolean(source.PublicUserSetting.TotalPrint.LimitOn))
                    'カラー印刷と白黒印刷の印刷枚数制限オプション
                    '白黒印刷
                    With .BwPrint
                        ' The black-and-white and colour limits each turn their on/off and print
                        ' flags from text into Booleans and copy the limit unchanged.
                        .IsLimitOn = (Common.CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.LimitOn))
                        .IsPrint = (Common.CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.Print))
                        .Limit = (source.PublicUserSetting.BwPrint.Limit)
                    End With

                    ' ｶﾗｰ印刷
                    With .ColorPrint
                        .IsLimitOn = (Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.LimitOn))
                        .IsPrint = (Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.Print))
                        .Limit = (source.PublicUserSetting.ColorPrint.Limit)
                    End With

                    With .ColorSend
                        ' Only the send flag exists for colour send; it too is converted from
                        ' text.
                        .IsSend = (Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorSend.Send))
                    End With

                End With

            End With

            ' The same object was also written back through the ByRef dest when it was created
            ' here.
            Return dest
        End Function

        ''' <summary>
        ''' Copies one V34 domain item into a V53 domain item for the ActiveDirectoryDomainInfoList.
        ''' All three fields are copied without conversion, and a Nothing dest is allocated and
        ''' handed back through ByRef.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As DataObjectV34.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, ByRef dest As DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            If (dest Is Nothing) Then
                dest = New DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo()
            End If

            With dest
                .Index = (source.Index)
                .Entry = (source.Entry)
                .ActiveDirectoryDomain = (source.ActiveDirectoryDomain)
            End With

            Return dest
        End Function

        ''' <summary>
        ''' Builds the first server entry, with Index "1" and IsEntryInfo True, from the single V34
        ''' server setting. ServerName and the type-specific info both take the field that belongs
        ''' to that type: the domain, the NDS tree or the NTLM domain. ConvertItem calls this only
        ''' after matching the same ServerType, so one of the three cases always applies there.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As DataObjectV34.Device.UserAuth.Parameter.CServerSetting) As DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo
            Dim objAuthenticationServerInfo As DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo
            objAuthenticationServerInfo = New DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo()
            With objAuthenticationServerInfo
                Select Case (source.ServerType)
                    Case "ActiveDirectory"

                        .Index = ("1")
                        .IsEntryInfo = True
                        ' Window認証
                        .ServerName = (source.ActiveDirectoryDomain)
                        .ServerType = ("ActiveDirectory")
                        ' ActiveDirectoryInfo, like NdsInfo and NtlmInfo below, is written into
                        ' directly, so the new server entry must already hold it.
                        .ActiveDirectoryInfo.ActiveDirectoryDomain = (source.ActiveDirectoryDomain)

                        ' The EditFlag comes from the freshly constructed entry, so this only
                        ' changes a constructor default of Deleted.
                        Call SetEditFlag(.EditFlag)
                    Case "Nds"
                        ' NDS認証
                        .Index = ("1")
                        .IsEntryInfo = True
                        .ServerType = ("Nds")
                        .ServerName = (source.NdsTree)
                        .NdsInfo.NdsTree = (source.NdsTree)
                        .NdsInfo.NdsContext = (source.NdsContext)

                        Call SetEditFlag(.EditFlag)
                    Case "Ntlm"
                        ' NTLMドメイン
                        .Index = ("1")
                        .IsEntryInfo = True
                        .ServerType = ("Ntlm")
                        .ServerName = (source.NtlmDomain)
                        .NtlmInfo.NtlmDomain = (source.NtlmDomain)

                        Call SetEditFlag(.EditFlag)
                End Select
            End With
            Return objAuthenticationServerInfo
        End Function

        ''' <summary>
        ''' Turns one domain entry into an Active Directory server entry that keeps its own Index.
        ''' Entry goes through ChengeBoolean, which gives False for empty text.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As DataObjectV34.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo
            Dim objAuthenticationServerInfo As DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo
            objAuthenticationServerInfo = New DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo()
            With objAuthenticationServerInfo
                .Index = (source.Index)
                .IsEntryInfo = Common.CCommon.ChengeBoolean(source.Entry)
                ' Window認証
                .ServerType = ("ActiveDirectory")
                ' ServerName and ActiveDirectoryInfo both take the domain name, matching the shape
                ' of the first Active Directory entry.
                .ServerName = (source.ActiveDirectoryDomain)
                .ActiveDirectoryInfo.ActiveDirectoryDomain = (source.ActiveDirectoryDomain)
                Call SetEditFlag(.EditFlag)
            End With
            Return objAuthenticationServerInfo
        End Function

        ' DELETEALLの場合にはREPLACEに変換する.
        Private Shared Sub SetEditFlag(ByRef enmEditFlag As DataObjectV53.Device.Common.CEnumDefine.EEditFlag)
            ' Only Deleted is changed, to Modified, and every other flag is left as it was. When a
            ' property such as .EditFlag is passed ByRef, VB copies the value back after the call,
            ' so the entry is updated.
            Select Case (enmEditFlag)
                Case DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Deleted
                    enmEditFlag = DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Modified
            End Select
        End Sub
    End Class
End Namespace
