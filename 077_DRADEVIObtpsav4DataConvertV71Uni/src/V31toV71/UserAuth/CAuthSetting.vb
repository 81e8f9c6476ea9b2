' Converts V31 access-restriction settings into the V71 model, copying common mode, authentication
' mode, card mode and public-user settings into an existing or new V71 object. V31 string flags
' become Booleans through CCommon.ChengeBoolean, while the V71 level fields (EnableXxx2) are
' derived from V31 Boolean properties as "All", "BlackOnly" or "Off". The ConvertList overloads
' build the Active Directory domain list and the authentication server list. ConvertItem always
' fills the server list to exactly 20 entries, real ones first and blank indexed ones after. Every
' method is Shared and works only on its arguments.
Imports DRADEVIO.bt.psa.v3

Namespace V31toV71.UserAuth
    ''' <summary>
    ''' アクセス制限情報の変換を行うクラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CAuthSetting

#Region "アクセス制限情報変換"
        ''' <summary>
        ''' アクセス制限情報変換
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <remarks></remarks>
        Public Overloads Shared Function ConvertItem(ByVal source As DataObjectV31.Device.UserAuth.CAuthSetting, _
                                                     ByRef dest As DataObjectV71.Device.UserAuth.CAuthSetting) As DataObjectV71.Device.UserAuth.CAuthSetting
            ' i is reused by all three loops below; each For resets it, so no value carries over
            ' between them.
            Dim i As Integer = 0                'ループカウンタ
            Dim strAuthType As String           'V31認証種別格納用
            ' dest is ByRef: when the caller passes Nothing, the new object is stored back into
            ' the caller's variable and is also returned.
            If dest Is Nothing Then
                dest = New DataObjectV71.Device.UserAuth.CAuthSetting
            End If

#Region "基本"

            With dest
                ' source and every nested V31 section read below must be non-Nothing, because each
                ' is dereferenced directly.
                .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
#Region "一般モード設定"

                With .CommonMode
                    .LimitAction = source.CommonMode.LimitAction
                    .IsNoAuthPrintOn = Common.CCommon.ChengeBoolean(source.CommonMode.NoAuthPrintOn)
                    .IsNoAuthPullScanOn = Common.CCommon.ChengeBoolean(source.CommonMode.NoAuthPullScanOn)
                End With
#End Region

#Region "認証方式設定"

                With .AuthMode
                    ' The V31 auth type is kept in strAuthType because it selects how the server
                    ' list further down is built; only "Server" produces real server entries.
                    strAuthType = source.AuthMode.AuthType
                    .AuthType = source.AuthMode.AuthType
                    .IsListOn = Common.CCommon.ChengeBoolean(source.AuthMode.ListOn)
                    .AssignedAuthUser = source.AuthMode.AssignedAuthUser
                    .IsPublicUser = Common.CCommon.ChengeBoolean(source.AuthMode.PublicUser)
                    .IsBoxAdmin = Common.CCommon.ChengeBoolean(source.AuthMode.BoxAdmin)

                    '----サーバー設定----
                    With .ServerSetting

                        '共通機能制限設定
                        With .FunctionLimit
                            ' These copy V31 string flags, so empty or missing text becomes False.
                            .IsEnablePrint = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrint)
                            .IsEnableScan = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableScan)
                            .IsEnableFaxSend = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend)
                            .IsEnableCopy = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableCopy)
                            .IsEnablePrintSend = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend)
                            .IsEnableBox = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableBox)

                            ' The level fields are taken from the V31 Boolean IsEnableXxx
                            ' properties, not from the string flags converted above. At server
                            ' level there is no black-only level, so each field is either "All" or
                            ' "Off".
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

                        'その他
                        .ServerType = source.AuthMode.ServerSetting.ServerType
                        .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
                        .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
                        .NdsTree = source.AuthMode.ServerSetting.NdsTree
                        .NdsContext = source.AuthMode.ServerSetting.NdsContext
                        .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword
                        .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
                        'Adコース情報変換
                        .ActiveDirectoryDomainInfoList = New DataObjectV71.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList

                        ' The domain list is rebuilt from scratch. Passing Nothing to ConvertList
                        ' gives each V31 entry its own new V71 object, added in source order with
                        ' no cap on the count.
                        For i = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                            .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(i), Nothing))
                        Next

                        ' intListCnt is the Index that the first blank padding entry will get; it
                        ' stays 1 when no real server entry is added.
                        Dim intListCnt As Integer = 1
                        '認証サーバー情報(リスト)
                        .AuthenticationServerInfoList = New DataObjectV71.Device.UserAuth.Parameter.CAuthenticationServerInfoList
                        ' Auth types other than "Server", and server types other than the three
                        ' below, add no real entries, so the list ends up as 20 blanks with Index
                        ' 1 to 20.
                        Select Case strAuthType

                            Case "Server"
                                Select Case source.AuthMode.ServerSetting.ServerType
                                    Case "ActiveDirectory"
                                        '必ず１件はコンバートを行う
                                        .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                        ' After the main entry built from the server setting,
                                        ' intListCnt is 2, and each domain entry added below
                                        ' raises it by one.
                                        intListCnt = 2
                                        For i = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                                            ' Only the first 19 domains are added, so together
                                            ' with the main entry the list holds at most 20; later
                                            ' domains are skipped by the If while the loop still
                                            ' walks them. The added entries keep their V31 Index.
                                            ' Example: 3 domains give 4 entries and leave
                                            ' intListCnt at 5.
                                            If i < 19 Then
                                                .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(i)))
                                                intListCnt += 1
                                            End If
                                        Next
                                    Case "Nds"
                                        '必ず１件はコンバートを行う
                                        .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                        ' For Nds the main entry gets no Index (see the
                                        ' CServerSetting overload), but padding still starts at 2.
                                        intListCnt = 2
                                    Case "Ntlm"
                                        '必ず１件はコンバートを行う
                                        .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                        intListCnt = 2
                                End Select
                        End Select

                        ' Padding brings every case to exactly 20 entries. With 3 domains, indices
                        ' 5 to 20 add 16 blanks to the 4 real entries. With 19 or more domains
                        ' intListCnt reaches 21 and nothing is added.
                        If intListCnt <= 20 Then
                            For i = intListCnt To 20
                                Dim AuthServInfo As New DataObjectV71.Device.UserAuth.Parameter.CAuthenticationServerInfo
                                ' A blank entry carries only its Index as text; all its other
                                ' fields keep the values of a new object.
                                AuthServInfo.Index = i.ToString
                                .AuthenticationServerInfoList.Add(AuthServInfo)
                            Next
                        End If

                    End With
                End With

#End Region

#Region "カード認証設定"

                ' Only the track type is carried over from the card mode.
                .TrackMode.TrackType = source.TrackMode.TrackType
#End Region

#Region "公共ユーザー"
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
                        .IsEnablePrint = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrint)
                        .IsEnableScan = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableScan)
                        .IsEnablePrintSend = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrintSend)
                        .IsEnableCopy = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableCopy)
                        .IsEnableFaxSend = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableFaxSend)
                        .IsEnableBox = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableBox)

                        ' Print level: disabled gives "Off", enabled with color printing allowed
                        ' gives "All", and enabled with only black-and-white allowed gives
                        ' "BlackOnly". When printing is enabled but neither permission is set,
                        ' EnablePrint2 is not assigned and keeps its earlier value in dest.
                        ' Example: IsEnablePrint True, ColorPrint.IsPrint False and
                        ' BwPrint.IsPrint True give "BlackOnly".
                        If source.PublicUserSetting.FunctionLimit.IsEnablePrint = True Then

                            ' These checks read the V31 Boolean IsPrint properties of source. They
                            ' therefore do not depend on the dest BwPrint and ColorPrint sections,
                            ' which are filled only later.
                            If source.PublicUserSetting.ColorPrint.IsPrint = True Then
                                .EnablePrint2 = "All"
                            Else
                                If source.PublicUserSetting.BwPrint.IsPrint = True Then
                                    .EnablePrint2 = "BlackOnly"
                                End If
                            End If
                        Else
                            .EnablePrint2 = "Off"
                        End If

                        ' Print-send follows the same color and black-and-white rule as print,
                        ' including leaving the field unassigned when neither print permission is
                        ' set.
                        If source.PublicUserSetting.FunctionLimit.IsEnablePrintSend = True Then

                            If source.PublicUserSetting.ColorPrint.IsPrint = True Then
                                .EnablePrintSend2 = "All"
                            Else
                                If source.PublicUserSetting.BwPrint.IsPrint = True Then
                                    .EnablePrintSend2 = "BlackOnly"
                                End If
                            End If
                        Else
                            .EnablePrintSend2 = "Off"
                        End If

                        ' Scan level depends only on color sending: enabled without color sending
                        ' always gives "BlackOnly", whatever any black-and-white flag says.
                        If source.PublicUserSetting.FunctionLimit.IsEnableScan = True Then

                            If source.PublicUserSetting.ColorSend.IsSend = True Then
                                .EnableScan2 = "All"
                            Else
                                .EnableScan2 = "BlackOnly"
                            End If
                        Else
                            .EnableScan2 = "Off"
                        End If

                        ' Copy follows the print rule and is keyed on the print permissions rather
                        ' than on any copy-specific setting.
                        If source.PublicUserSetting.FunctionLimit.IsEnableCopy = True Then

                            If source.PublicUserSetting.ColorPrint.IsPrint = True Then
                                .EnableCopy2 = "All"
                            Else
                                If source.PublicUserSetting.BwPrint.IsPrint = True Then
                                    .EnableCopy2 = "BlackOnly"
                                End If
                            End If
                        Else
                            .EnableCopy2 = "Off"
                        End If

                        ' Fax send follows the scan rule and is keyed on color sending.
                        If source.PublicUserSetting.FunctionLimit.IsEnableFaxSend = True Then

                            If source.PublicUserSetting.ColorSend.IsSend = True Then
                                .EnableFaxSend2 = "All"
                            Else
                                .EnableFaxSend2 = "BlackOnly"
                            End If
                        Else
                            .EnableFaxSend2 = "Off"
                        End If

                    End With
                    With .TotalPrint
                        ' Limits are copied as they are; only the on/off flags pass through
                        ' ChengeBoolean.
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
#End Region
            End With
#End Region
            ' The returned object is the same instance stored into the ByRef dest, so callers can
            ' use either one.
            Return dest
        End Function
#End Region

#Region "アクティブディレクトリドメイン変換"
        ''' <summary>
        ''' アクティブディレクトリドメイン変換
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function ConvertList(ByVal source As DataObjectV31.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, _
                                            ByRef dest As DataObjectV71.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectV71.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

            ' When dest is Nothing, a new object is created and written back through ByRef; an
            ' existing dest is overwritten in place for these three fields only.
            If dest Is Nothing = True Then
                dest = New DataObjectV71.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            End If
            With dest
                ' Entry stays as V31 text here, unlike the server-list overload, which turns it
                ' into a Boolean.
                .Index = source.Index
                .Entry = source.Entry
                .ActiveDirectoryDomain = source.ActiveDirectoryDomain
            End With

            Return dest

        End Function
#End Region

#Region "認証サーバー定義情報変換用"
        ''' <summary>
        ''' 認証サーバー定義情報変換用
        ''' </summary>
        ''' <param name="source"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function ConvertList(ByVal source As DataObjectV31.Device.UserAuth.Parameter.CServerSetting) As DataObjectV71.Device.UserAuth.Parameter.CAuthenticationServerInfo
            ' Builds the first authentication server entry from the main V31 server setting,
            ' filling only the fields that fit the server type.
            Dim sConvertData As DataObjectV71.Device.UserAuth.Parameter.CAuthenticationServerInfo

            sConvertData = New DataObjectV71.Device.UserAuth.Parameter.CAuthenticationServerInfo
            With sConvertData
                ' ActiveDirectory and Ntlm become an entered entry with Index "1", named after the
                ' domain. Nds only gets IsEntryInfo False, leaving Index, name and type as a new
                ' object has them. Any other type returns the new object unchanged.
                Select Case source.ServerType
                    Case "ActiveDirectory"
                        .Index = "1"
                        .IsEntryInfo = True
                        .ServerName = source.ActiveDirectoryDomain
                        .ServerType = "ActiveDirectory"
                        .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
                        ' Passing the EditFlag property ByRef makes VB copy its value into a
                        ' temporary and write it back after the call.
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

            Return sConvertData

        End Function
#End Region

#Region "認証サーバー定義情報(リスト)変換用"
        ''' <summary>
        ''' 認証サーバー定義情報(リスト)変換用
        ''' </summary>
        ''' <param name="source"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function ConvertList(ByVal source As DataObjectV31.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectV71.Device.UserAuth.Parameter.CAuthenticationServerInfo
            ' Turns one V31 domain entry into an extra Active Directory server entry; ConvertItem
            ' calls it for up to 19 domains after the main entry.
            Dim sConvertData As DataObjectV71.Device.UserAuth.Parameter.CAuthenticationServerInfo

            sConvertData = New DataObjectV71.Device.UserAuth.Parameter.CAuthenticationServerInfo
            With sConvertData
                ' Index comes from the domain entry, not from its position in the server list. The
                ' Entry text becomes a Boolean, with empty text giving False.
                .Index = source.Index
                .IsEntryInfo = Common.CCommon.ChengeBoolean(source.Entry)
                .ServerType = "ActiveDirectory"
                .ServerName = source.ActiveDirectoryDomain
                .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
                SetEditFlag(.EditFlag)
            End With

            Return sConvertData

        End Function
#End Region

#Region "EditFlag情報取得"
        ''' <summary>
        ''' EditFlag情報取得
        ''' </summary>
        ''' <param name="enmEditFlag"></param>
        ''' <remarks></remarks>
        Private Shared Sub SetEditFlag(ByRef enmEditFlag As DataObjectV71.Device.Common.CEnumDefine.EEditFlag)

            ' Only Deleted is matched, and it is assigned back unchanged. Every other value passes
            ' through untouched, so the flag keeps whatever the new server object held.
            Select Case enmEditFlag
                Case DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Deleted
                    enmEditFlag = DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Deleted
            End Select
        End Sub
#End Region

    End Class
End Namespace
