' Converts a V32 user-authentication setting into its V74 form, filling a caller-supplied or newly
' created object and returning it. ConvertItem walks the nested sections in turn. It turns V32
' text flags into Booleans through CCommon.ChengeBoolean and derives the V74 "All", "BlackOnly" or
' "Off" function-limit strings from the V32 Boolean flags. For server authentication it also
' builds the V74 server list through the ConvertList overloads: first an entry from the server
' setting, then Active Directory domains, then numbered placeholders up to slot 20. The auth type
' is read first because it decides whether any real server entries are added.
Imports DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth
Imports DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter

Namespace V32toV74.UserAuth
Public Class CAuthSetting

    ''' <summary>
    ''' アイテムクラスのコンバート処理
    ''' </summary>
    ''' <param name="source">コピー元クラス</param>
    ''' <param name="dest">コピー先クラス</param>
    Public Shared Function ConvertItem(ByVal source As psa.v3.DataObjectV32.Device.UserAuth.CAuthSetting, ByRef dest As psa.v4.DataObjectV74.Device.UserAuth.CAuthSetting) As psa.v4.DataObjectV74.Device.UserAuth.CAuthSetting
        '1.データは存在しないので、アイテムを作成してReturn
        If dest Is Nothing Then dest = New psa.v4.DataObjectV74.Device.UserAuth.CAuthSetting()

        With dest
            ' The flag is mapped by name, and a V32 flag that CCommon does not recognise becomes
            ' the V74 default value.
            .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
            '共通モード
            With .CommonMode
                .LimitAction = source.CommonMode.LimitAction
                ' V32 holds these switches as text, so an empty value becomes False and text that
                ' is not Boolean or numeric makes CBool throw.
                .IsNoAuthPrintOn = Common.CCommon.ChengeBoolean(source.CommonMode.NoAuthPrintOn)
                .IsNoAuthPullScanOn = Common.CCommon.ChengeBoolean(source.CommonMode.NoAuthPullScanOn)
            End With

            '認証モード
            Dim strAuthType As String
            With .AuthMode
                ' The auth type is kept in a local because, inside the nested ServerSetting block,
                ' a leading dot refers to ServerSetting rather than AuthMode. The server-list
                ' logic further down switches on this value.
                strAuthType = source.AuthMode.AuthType
                .AuthType = source.AuthMode.AuthType
                .IsListOn = Common.CCommon.ChengeBoolean(source.AuthMode.ListOn)
                .AssignedAuthUser = source.AuthMode.AssignedAuthUser
                .IsPublicUser = Common.CCommon.ChengeBoolean(source.AuthMode.PublicUser)
                .IsBoxAdmin = Common.CCommon.ChengeBoolean(source.AuthMode.BoxAdmin)

                'サーバセッティング
                Dim intCount As Integer
                With .ServerSetting
                    '機能制限
                    With .FunctionLimit
                        .IsEnablePrint = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrint)
                        .IsEnableScan = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableScan)
                        .IsEnableFaxSend = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend)
                        .IsEnableCopy = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableCopy)
                        .IsEnablePrintSend = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend)
                        .IsEnableBox = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableBox)
                        ' This value is already a Boolean in V32, so it is copied directly instead
                        ' of going through ChengeBoolean.
                        .IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb
                        'New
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
                    ' A fresh list replaces whatever dest held, so converting into an existing
                    ' dest does not duplicate domains. Every V32 domain is copied here, with no
                    ' upper limit.
                    .ActiveDirectoryDomainInfoList = New DataObjectV74.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList()
                    For intCount = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                        ' The explicit reset to Nothing runs on each pass, so the two-argument
                        ' ConvertList allocates a new object for every domain instead of
                        ' overwriting the one from the previous pass.
                        Dim objDomainInfo As v4.DataObjectV74.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo = Nothing
                        .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(intCount), objDomainInfo))
                    Next


                    'Add Start 20130311 -----------------
                    Dim intActServerIndex As Integer = 0

                    ' This is the next free slot number in the 20-slot server list; the value 1
                    ' means no real entry has been added yet.
                    Dim intServerIndex As Integer = 1
                    .AuthenticationServerInfoList = New DataObjectV74.Device.UserAuth.Parameter.CAuthenticationServerInfoList

                    ' Real entries are added only when the auth type is exactly "Server" and the
                    ' server type matches one of the three strings below, compared
                    ' case-sensitively. Otherwise intServerIndex stays 1 and the list ends up as
                    ' 20 placeholders numbered 1 to 20.
                    Select Case strAuthType
                        Case "Server"
                            'AD
                            Select Case source.AuthMode.ServerSetting.ServerType
                                Case "ActiveDirectory"
                                    ' Slot 1 holds the primary Active Directory domain taken from
                                    ' the server setting itself.
                                    .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                    intServerIndex = 2

                                    ' Domains fill slot 2 upward and are capped at 19, so the list
                                    ' stays at 20 entries. Example: 3 domains move intServerIndex
                                    ' to 5, and placeholders 5 to 20 follow, 20 entries in all.
                                    ' With 25 domains only the first 19 are added, intServerIndex
                                    ' reaches 21 and no placeholders follow.
                                    For intActServerIndex = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                                        If intActServerIndex < 19 Then   'Add 20091029
                                            ' Each entry takes its Index from the V32 domain row,
                                            ' while intServerIndex only counts slots used.
                                            .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(intActServerIndex)))
                                            intServerIndex += 1
                                        End If                           'Add 20091029
                                    Next

                                    'ND
                                Case "Nds"
                                    ' For Nds, ConvertList leaves Index and ServerType unset, yet
                                    ' the entry still occupies slot 1, so placeholders start at 2.
                                    .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                    intServerIndex = 2

                                    'Ntlm
                                Case "Ntlm"
                                    .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                    intServerIndex = 2

                            End Select
                    End Select

                    Dim objInfo As DataObjectV74.Device.UserAuth.Parameter.CAuthenticationServerInfo
                    ' Placeholders fill the slots from intServerIndex through 20 inclusive, each
                    ' carrying only its slot number. Example: Ntlm leaves intServerIndex at 2, so
                    ' slots 2 to 20 are added and the list holds 20. Nothing is added once
                    ' intServerIndex passes 20.
                    If intServerIndex <= 20 Then
                        For intActServerIndex = intServerIndex To 20
                            objInfo = New DataObjectV74.Device.UserAuth.Parameter.CAuthenticationServerInfo
                            objInfo.Index = intActServerIndex.ToString()
                            .AuthenticationServerInfoList.Add(objInfo)
                        Next
                    End If
                    'Add End 20130311 -------------------
                End With
                'Add End  20091029 ------------------------------------------------

            End With
            'トラックモード
            .TrackMode.TrackType = source.TrackMode.TrackType

            'パブリックユーザー設定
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

                '機能制限
                With .FunctionLimit
                    .IsEnablePrint = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrint)
                    .IsEnableScan = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableScan)
                    .IsEnablePrintSend = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrintSend)
                    .IsEnableCopy = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableCopy)
                    .IsEnableFaxSend = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableFaxSend)
                    .IsEnableBox = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableBox)
                    .IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb

                    'New
                    'Print
                    If source.PublicUserSetting.FunctionLimit.IsEnablePrint = True Then
                        If source.PublicUserSetting.ColorPrint.IsPrint = True Then
                            .EnablePrint2 = "All"
                        ElseIf source.PublicUserSetting.BwPrint.IsPrint = True Then
                            .EnablePrint2 = "BlackOnly"
                        End If
                    Else
                        .EnablePrint2 = "Off"
                    End If

                    'PrintSend
                    If source.PublicUserSetting.FunctionLimit.IsEnablePrintSend = True Then
                        If source.PublicUserSetting.ColorPrint.IsPrint = True Then
                            .EnablePrintSend2 = "All"
                        ElseIf source.PublicUserSetting.BwPrint.IsPrint = True Then
                            .EnablePrintSend2 = "BlackOnly"
                        End If
                    Else
                        .EnablePrintSend2 = "Off"
                    End If

                    'Scan
                    If source.PublicUserSetting.FunctionLimit.IsEnableScan = True Then
                        If source.PublicUserSetting.ColorSend.IsSend = True Then
                            .EnableScan2 = "All"
                        Else
                            .EnableScan2 = "BlackOnly"
                        End If
                    Else
                        .EnableScan2 = "Off"
                    End If

                    'Copy
                    If source.PublicUserSetting.FunctionLimit.IsEnableCopy = True Then
                        If source.PublicUserSetting.ColorPrint.IsPrint = True Then
                            .EnableCopy2 = "All"
                        ElseIf source.PublicUserSetting.BwPrint.IsPrint = True Then
                            .EnableCopy2 = "BlackOnly"
                        End If
                    Else
                        .EnableCopy2 = "Off"
                    End If

                    'FaxSend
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
                    .Limit = source.PublicUserSetting.TotalPrint.Limit
                    ' Limit is copied as it stands, while the on/off switch goes through
                    ' ChengeBoolean.
                    .IsLimitOn = Common.CCommon.ChengeBoolean(source.PublicUserSetting.TotalPrint.LimitOn)
                End With
                'モノクロ印刷
                With .BwPrint
                    .IsLimitOn = Common.CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.LimitOn)
                    ' The V74 IsPrint comes from the V32 text Print field, whereas the
                    ' EnablePrint2 rules above read the V32 Boolean IsPrint.
                    .IsPrint = Common.CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.Print)
                    .Limit = source.PublicUserSetting.BwPrint.Limit
                End With
                'カラー印刷
                With .ColorPrint
                    .IsLimitOn = Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.LimitOn)
                    .IsPrint = Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.Print)
                    .Limit = source.PublicUserSetting.ColorPrint.Limit
                End With
                'カラー送信の設定
                .ColorSend.IsSend = Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorSend.Send)
            End With
        End With
        Return dest
    End Function

    ''' <summary>
    ''' サーバ設定変換
    ''' </summary>
    ''' <param name="source">サーバセッティング</param>
    ''' <param name="dest">サーバセッティング</param>
    Public Shared Function ConvertList(ByVal source As psa.v3.DataObjectV32.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, _
                                       ByRef dest As v4.DataObjectV74.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) _
                                       As v4.DataObjectV74.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
        '1.データは存在しないので、アイテムを作成してReturn
        If dest Is Nothing Then dest = New v4.DataObjectV74.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo()

        ' Only Index, Entry and the domain are copied. Entry stays text here, unlike in the
        ' server-list overload, which turns it into a Boolean.
        With dest
            .Index = source.Index
            .Entry = source.Entry
            .ActiveDirectoryDomain = source.ActiveDirectoryDomain
        End With
        Return dest

    End Function

    ''' <summary>
    ''' サーバ設定変換
    ''' </summary>
    ''' <param name="source">サーバセッティング</param>
    Public Shared Function ConvertList(ByVal source As psa.v3.DataObjectV32.Device.UserAuth.Parameter.CServerSetting) _
                                       As v4.DataObjectV74.Device.UserAuth.Parameter.CAuthenticationServerInfo
        ' A new entry is built on every call, so callers can add the result straight to the list
        ' without sharing instances.
        Dim objInfo As New v4.DataObjectV74.Device.UserAuth.Parameter.CAuthenticationServerInfo
        With objInfo
            'サーバータイプ'取得サーバ情報
            Select Case source.ServerType
                Case "ActiveDirectory"
                    .Index = "1"
                    .IsEntryInfo = True
                    .ServerName = source.ActiveDirectoryDomain
                    .ServerType = "ActiveDirectory"
                    .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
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
        Return objInfo
    End Function
    '*****************************************
    '連携先設定リストに設定する情報を作成
    '*****************************************
    Public Shared Function ConvertList(ByVal source As psa.v3.DataObjectV32.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) _
                                       As v4.DataObjectV74.Device.UserAuth.Parameter.CAuthenticationServerInfo
        Dim objInfo As New v4.DataObjectV74.Device.UserAuth.Parameter.CAuthenticationServerInfo
        With objInfo
            ' The V32 row's own Index is kept, so the numbers in the list come from the source
            ' data, not from the slot count kept in ConvertItem.
            .Index = source.Index
            ' Entry is V32 text, so an empty value gives False and the domain is stored as not
            ' entered.
            .IsEntryInfo = Common.CCommon.ChengeBoolean(source.Entry)
            ' Domain rows always become Active Directory entries, whatever server type the setting
            ' holds.
            .ServerType = "ActiveDirectory"
            .ServerName = source.ActiveDirectoryDomain
            .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
            SetEditFlag(.EditFlag)
        End With
        Return objInfo
    End Function

    ''' <summary>
    ''' The flag is taken by reference. The only matched case, Modified, is written back as
    ''' Modified, and any other value is left as it came in.
    ''' </summary>
    Private Shared Sub SetEditFlag(ByRef enmEditFlag As v4.DataObjectV74.Device.Common.CEnumDefine.EEditFlag)
        '共通情報をnew以外を属性指定
        Select Case enmEditFlag
            Case v4.DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Modified
                enmEditFlag = v4.DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Modified
        End Select
    End Sub

End Class
End Namespace
