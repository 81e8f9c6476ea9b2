' Converts a V32 user authentication setting into the V71 form, filling the caller's dest (made
' when Nothing) section by section: common mode, auth mode with its server settings and lists,
' track mode and the public-user setting. Text flags become Booleans through ChengeBoolean, and
' the edit flag is mapped by GetEditFlag from the shared helpers. The ConvertList overloads build
' list items: one copies an Active Directory domain entry, and the other two build authentication
' server entries from the server setting or from a domain entry and pass their flag through
' SetEditFlag.
Imports INFRAME = DRADEVIO.bt.psa.v3.DataObjectV32
Imports OUTFRAME = DRADEVIO.bt.psa.v4.DataObjectV71
Imports COMMON = DRADEVIO.bt.psa.v4.DataConvertV71.UnityToUnity.V32toV71.Common

Namespace V32toV71.UserAuth
    Public Class CAuthSetting
        Public Sub New()
            MyBase.New()
        End Sub

#Region "コンバート処理"

        ''' <summary>
        ''' UserAuth.AuthSettingをコンバートします
        ''' </summary>
        ''' <param name="source">コンバート元</param>
        ''' <param name="dest">コンバート先</param>
        ''' <returns>コンバート結果(__CSource__で指定されたオブジェクトへの参照)</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As INFRAME.Device.UserAuth.CAuthSetting, ByRef dest As OUTFRAME.Device.UserAuth.CAuthSetting) As OUTFRAME.Device.UserAuth.CAuthSetting
            ' dest is filled in place through nested With blocks, so each member written below
            ' belongs to the innermost With target. strTempAuthType holds the source auth type for
            ' the server-list step, and intNext is the index where blank authentication server
            ' entries start.
            Dim strTempAuthType As String
            Dim intCount As Integer
            Dim intNext As Integer
            'dest空の場合生成
            If dest Is Nothing Then
                dest = New OUTFRAME.Device.UserAuth.CAuthSetting
            End If

            '編集種別
            With dest
                ' The edit flag is mapped by name through the shared helper rather than cast, so
                ' the two enums need not share numeric values.
                .EditFlag = COMMON.CCommon.GetEditFlag(source.EditFlag)

#Region "不要項目：V32_UserAuthは_NotSetのため対応不要"
                'OUTFRAME.Device.UserAuth.Parameter.CMachineSetting
                'OUTFRAME.Device.UserAuth.Parameter.CPrintInfo
#End Region

                ' OUTFRAME.Device.UserAuth.Parameter.CCommonMode
                With .CommonMode
                    ' LimitAction is copied as is; the two flags after it are text in the source
                    ' and go through ChengeBoolean, so empty text becomes False.
                    .LimitAction = source.CommonMode.LimitAction

                    ' V58では，boolはDBで 0/1，XMLで true/false だが，V60ではDB/XMLともに "true"/"false"になる
                    .IsNoAuthPrintOn = COMMON.CCommon.ChengeBoolean(source.CommonMode.NoAuthPrintOn)
                    .IsNoAuthPullScanOn = COMMON.CCommon.ChengeBoolean(source.CommonMode.NoAuthPullScanOn)
                    '36 - 37 byte 追加・変更は自動実施
                End With
                ' OUTFRAME.Device.UserAuth.Parameter.CAuthMode
                With .AuthMode

                    ' Saved before the nested With blocks so the server-list step further down can
                    ' test whether the source auth type is "Server".
                    strTempAuthType = source.AuthMode.AuthType
                    'V58
                    .AuthType = source.AuthMode.AuthType  ': Me | None | Server
                    .IsListOn = COMMON.CCommon.ChengeBoolean(source.AuthMode.ListOn) ' True / False
                    .AssignedAuthUser = source.AuthMode.AssignedAuthUser    '001 - 998
                    .IsPublicUser = COMMON.CCommon.ChengeBoolean(source.AuthMode.PublicUser)     ' True / False
                    .IsBoxAdmin = COMMON.CCommon.ChengeBoolean(source.AuthMode.BoxAdmin)      ' True / False

                    'V60
                    With .ServerSetting

                        With .FunctionLimit
                            ' Each source function-limit flag is text; ChengeBoolean turns empty
                            ' text into False and throws on text that CBool cannot read.
                            .IsEnablePrint = COMMON.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrint)
                            '66 - 67 byte 追加・変更は自動実施
                            .IsEnableScan = COMMON.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableScan)
                            .IsEnableFaxSend = COMMON.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend)
                            .IsEnableCopy = COMMON.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableCopy)
                            '69 - 72 byte 追加・変更は自動実施
                            .IsEnablePrintSend = COMMON.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend)
                            ' The Usb flag that follows is assigned directly, without
                            ' ChengeBoolean.
                            .IsEnableBox = COMMON.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableBox)
                            'Add 2014/06/25 Usb接続制御対応 stt -------------
                            .IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb
                            'Add 2014/06/25 Usb接続制御対応 end -------------

                            If (source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = True) Then
                                ' The *2 fields are read from the source's Is* properties, not
                                ' from the text flags converted above, and only take "All" or
                                ' "Off"; for example IsEnableCopy True gives EnableCopy2 "All",
                                ' and False gives "Off".
                                .EnableCopy2 = "All"
                            Else
                                .EnableCopy2 = "Off"
                            End If
                            If (source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = True) Then
                                .EnableScan2 = "All"
                            Else
                                .EnableScan2 = "Off"
                            End If
                            If (source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = True) Then
                                .EnablePrintSend2 = "All"
                            Else
                                .EnablePrintSend2 = "Off"
                            End If
                            If (source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = True) Then
                                .EnableFaxSend2 = "All"
                            Else
                                .EnableFaxSend2 = "Off"
                            End If
                            If (source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = True) Then
                                .EnablePrint2 = "All"
                            Else
                                .EnablePrint2 = "Off"
                            End If

                        End With

                        ' V58
                        .ServerType = source.AuthMode.ServerSetting.ServerType 'ActiveDirectory|Nds|Ntml
                        ' The server type and domain fields are copied as is; the ServerType kept
                        ' here also picks the branch that builds the authentication server list
                        ' below.
                        .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain  '0-64 byte
                        .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain  '32 byte
                        .NdsTree = source.AuthMode.ServerSetting.NdsTree  '0-64 byte
                        .NdsContext = source.AuthMode.ServerSetting.NdsContext  '0-124 byte
                        .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword
                        .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
                        '外販_IOT10_項目追加 Update start
                        .ActiveDirectoryDomainInfoList = New OUTFRAME.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList
                        ' The domain list was replaced by a new one just above, so entries already
                        ' in dest are dropped; Nothing is passed as dest, so each source entry is
                        ' copied into a new object in source order.
                        For intCount = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                            .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Item(intCount), Nothing))
                        Next
                        '外販_IOT10_項目追加 Update end

                        intNext = 1
                        ' This list is also rebuilt on every call, and whatever branch is taken
                        ' below, it ends with exactly 20 entries: real server entries first, then
                        ' blank ones indexed from intNext to 20.
                        .AuthenticationServerInfoList = New OUTFRAME.Device.UserAuth.Parameter.CAuthenticationServerInfoList

                        '認証サーバーリストの設定
                        If strTempAuthType = "Server" Then
                            ' Server entries are built only when the saved auth type is "Server";
                            ' for any other auth type, or a server type matching no case, the list
                            ' holds only the 20 blank entries.
                            Select Case source.AuthMode.ServerSetting.ServerType
                                Case "ActiveDirectory"
                                    ' The main Active Directory domain becomes entry 1, followed
                                    ' by at most 19 entries made from the domain list.
                                    .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                    intNext = 2
                                    For intCount = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                                        ' Capping at 19 domains keeps the list at 20 entries: with
                                        ' 3 domains, entries 1 to 4 are real and intNext ends at
                                        ' 5, so blanks 5 to 20 follow; with 25 domains only the
                                        ' first 19 are added, intNext ends at 21 and nothing is
                                        ' padded.
                                        If intCount < 19 Then
                                            .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Item(intCount)))
                                            intNext = intNext + 1
                                        End If
                                    Next

                                Case "Nds"
                                    ' For Nds the single entry built by ConvertList only has
                                    ' IsEntryInfo set to False; its index and server name are not
                                    ' filled in.
                                    .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                    intNext = 2

                                Case "Ntlm"
                                    ' For Ntlm the single entry carries index "1" and the NTLM
                                    ' domain as server name.
                                    .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                    intNext = 2

                            End Select
                        End If

                        ' For Nds or Ntlm intNext is 2, so placeholders 2 through 20 follow the
                        ' single entry. If AuthType is not Server, or the server type matches no
                        ' case, intNext stays 1 and only placeholders 1 through 20 are added. At
                        ' 21 or more nothing is padded.
                        If intNext <= 20 Then
                            For intCount = intNext To 20
                                ' Each blank entry is a new object with only Index set, written as
                                ' text, for example "7".
                                Dim objAthenticationServerInfo As New OUTFRAME.Device.UserAuth.Parameter.CAuthenticationServerInfo

                                objAthenticationServerInfo.Index = intCount.ToString()
                                .AuthenticationServerInfoList.Add(objAthenticationServerInfo)
                            Next
                        End If

                    End With
                End With

                ' OUTFRAME.Device.UserAuth.Parameter.CTrackMode
                .TrackMode.TrackType = source.TrackMode.TrackType  ' None | ID | CardCode | ICCard | ExclusivelyUsedByIC
                ' OUTFRAME.Device.UserAuth.Parameter.CAuthUserSetting
                With .PublicUserSetting
                    ' The public-user fields are copied as is, with no length or range check.
                    .AuthNo = source.PublicUserSetting.AuthNo  ' 3 byte
                    .UserType = source.PublicUserSetting.UserType ' Public | Administrator
                    .Address = source.PublicUserSetting.Address ' Public
                    .UserName = source.PublicUserSetting.UserName ' 256 byte
                    .OverWritePassword = source.PublicUserSetting.OverWritePassword  ' True / False
                    .Password = source.PublicUserSetting.Password ' 128 byte
                    .TargetTrackType = source.PublicUserSetting.TargetTrackType ' CardCode | ICCard | ExclusivelyUsedByIC
                    .TrackID = source.PublicUserSetting.TrackID ' 32 byte
                    .TrackName = source.PublicUserSetting.TrackName ' 256 byte
                    ' OUTFRAME.Device.UserAuth.Parameter.CFunctionLimit

                    With .FunctionLimit
                        ' The public user's function flags are text in the source and are
                        ' converted the same way as the server function-limit flags.
                        .IsEnablePrint = COMMON.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrint)
                        .IsEnableScan = COMMON.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableScan)
                        .IsEnablePrintSend = COMMON.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrintSend)
                        .IsEnableCopy = COMMON.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableCopy)
                        .IsEnableFaxSend = COMMON.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableFaxSend)
                        .IsEnableBox = COMMON.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableBox)
                        .IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb

                        '2.14 プリント
                        If (source.PublicUserSetting.FunctionLimit.IsEnablePrint = True) Then
                            ' When printing is enabled, color printing allowed gives "All" and
                            ' only black-and-white printing gives "BlackOnly"; if neither IsPrint
                            ' is True, EnablePrint2 keeps whatever value dest already held.
                            If (source.PublicUserSetting.ColorPrint.IsPrint = True) Then
                                .EnablePrint2 = "All"
                            ElseIf (source.PublicUserSetting.BwPrint.IsPrint = True) Then
                                .EnablePrint2 = "BlackOnly"
                            End If
                        Else
                            .EnablePrint2 = "Off"
                        End If

                        '3.31 Box印刷機能
                        If (source.PublicUserSetting.FunctionLimit.IsEnablePrintSend = True) Then
                            ' Box printing follows the same rule as printing, based on the color
                            ' and black-and-white print permissions.
                            If (source.PublicUserSetting.ColorPrint.IsPrint = True) Then
                                .EnablePrintSend2 = "All"
                            ElseIf (source.PublicUserSetting.BwPrint.IsPrint = True) Then
                                .EnablePrintSend2 = "BlackOnly"
                            End If
                        Else
                            .EnablePrintSend2 = "Off"
                        End If

                        '31.スキャン
                        If (source.PublicUserSetting.FunctionLimit.IsEnableScan = True) Then
                            ' Scanning checks only the color send permission: when scanning is
                            ' enabled and color sending is not allowed, the result is "BlackOnly",
                            ' with no black-and-white check.
                            If (source.PublicUserSetting.ColorSend.IsSend = True) Then
                                .EnableScan2 = "All"
                            Else
                                .EnableScan2 = "BlackOnly"
                            End If
                        Else
                            .EnableScan2 = "Off"
                        End If


                        'コピー
                        If (source.PublicUserSetting.FunctionLimit.IsEnableCopy = True) Then
                            ' Copying uses the print permissions, like printing; an enabled copy
                            ' with neither IsPrint True leaves EnableCopy2 as it was.
                            If (source.PublicUserSetting.ColorPrint.IsPrint = True) Then
                                .EnableCopy2 = "All"
                            ElseIf (source.PublicUserSetting.BwPrint.IsPrint = True) Then
                                .EnableCopy2 = "BlackOnly"
                            End If
                        Else
                            .EnableCopy2 = "Off"
                        End If

                        'Fax送信
                        If (source.PublicUserSetting.FunctionLimit.IsEnableFaxSend = True) Then
                            ' Fax sending follows the scan rule, based only on the color send
                            ' permission.
                            If (source.PublicUserSetting.ColorSend.IsSend = True) Then
                                .EnableFaxSend2 = "All"
                            Else
                                .EnableFaxSend2 = "BlackOnly"
                            End If
                        Else
                            .EnableFaxSend2 = "Off"
                        End If

                    End With

                    ' OUTFRAME.Device.UserAuth.Parameter.CTotalPrint
                    With .TotalPrint
                        '82 byte は自動追加
                        .Limit = source.PublicUserSetting.TotalPrint.Limit   ' 1 - 999
                        ' Limit is copied as is, while the on/off flag is text converted by
                        ' ChengeBoolean.
                        .IsLimitOn = COMMON.CCommon.ChengeBoolean(source.PublicUserSetting.TotalPrint.LimitOn)
                    End With
                    ' OUTFRAME.Device.UserAuth.Parameter.CBwPrint
                    With .BwPrint
                        '85 byte は自動追加
                        .IsLimitOn = COMMON.CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.LimitOn)
                        ' IsPrint here comes from the text Print field, while the *2 values above
                        ' read the source's IsPrint property directly.
                        .IsPrint = COMMON.CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.Print)
                        .Limit = source.PublicUserSetting.BwPrint.Limit
                    End With
                    ' OUTFRAME.Device.UserAuth.Parameter.CColorPrint
                    With .ColorPrint
                        '86 byte は自動追加
                        .IsLimitOn = COMMON.CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.LimitOn)
                        .IsPrint = COMMON.CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.Print)
                        .Limit = source.PublicUserSetting.ColorPrint.Limit
                    End With
                    ' OUTFRAME.Device.UserAuth.Parameter.CColorSend
                    With .ColorSend
                        .IsSend = COMMON.CCommon.ChengeBoolean(source.PublicUserSetting.ColorSend.Send) ' 44 byte は自動追加
                    End With
                End With
            End With
            ' The returned object is the same one left in the caller's dest variable.
            Return dest

        End Function

        ''' <summary>
        ''' List用:<paramref name="source">変換元オブジェクト </paramref>から<paramref name="dest">変換先オブジェクト </paramref>にコンバートします
        ''' </summary>
        ''' <param name="source">コンバート元</param>
        ''' <param name="dest">コンバート先</param>
        ''' <returns>コンバート結果</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertList(ByVal source As INFRAME.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, ByRef dest As OUTFRAME.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As OUTFRAME.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            ' Used for the domain list: fills the given entry or a new one, copying index, entry
            ' flag and domain unchanged, and returns it; because dest is ByRef, the caller's
            ' variable also gets a new object.
            If dest Is Nothing Then
                dest = New OUTFRAME.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            End If

            With dest
                .Index = source.Index
                .Entry = source.Entry
                .ActiveDirectoryDomain = source.ActiveDirectoryDomain
            End With
            Return dest
        End Function

        ''' <summary>
        ''' List用:<paramref name="source">変換元オブジェクト </paramref>から<paramref name="dest">変換先オブジェクト </paramref>にコンバートします
        ''' </summary>
        ''' <param name="source">コンバート元</param>
        ''' <param name="dest">コンバート先</param>
        ''' <returns>コンバート結果</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertList(ByVal source As INFRAME.Device.UserAuth.Parameter.CServerSetting) As OUTFRAME.Device.UserAuth.Parameter.CAuthenticationServerInfo

            ' Builds one authentication server entry from the main server setting, always as a new
            ' object, so there is no dest parameter to fill.
            Dim dest As New OUTFRAME.Device.UserAuth.Parameter.CAuthenticationServerInfo

            With dest

                ' Active Directory and Ntlm give a real entry at index "1"; Nds only sets
                ' IsEntryInfo to False; any other server type returns an entry with only its
                ' initial values.
                Select Case source.ServerType
                    Case "ActiveDirectory"
                        ' 70 - 71 byte 追加・変更は自動実施
                        .Index = "1"
                        .IsEntryInfo = True
                        .ServerName = source.ActiveDirectoryDomain
                        .ServerType = "ActiveDirectory" '"ActiveDirectory" | "Nds" | "Ntlm"
                        .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain

                        ' SetEditFlag is given the property ByRef, so VB copies the value in and
                        ' writes it back to the property after the call.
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

            Return dest

        End Function

        ''' <summary>
        ''' List用:<paramref name="source">変換元オブジェクト </paramref>から<paramref name="dest">変換先オブジェクト </paramref>にコンバートします
        ''' </summary>
        ''' <param name="source">コンバート元</param>
        ''' <param name="dest">コンバート先</param>
        ''' <returns>コンバート結果</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertList(ByVal source As INFRAME.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As OUTFRAME.Device.UserAuth.Parameter.CAuthenticationServerInfo

            ' Turns one Active Directory domain entry into an authentication server entry that
            ' keeps the source index and uses the domain as server name.
            Dim dest As New OUTFRAME.Device.UserAuth.Parameter.CAuthenticationServerInfo

            With dest

                .Index = source.Index
                ' The entry flag is text; ChengeBoolean gives False for empty text and throws on
                ' text CBool cannot read.
                .IsEntryInfo = COMMON.CCommon.ChengeBoolean(source.Entry)
                .ServerType = "ActiveDirectory"
                .ServerName = source.ActiveDirectoryDomain
                .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain

                SetEditFlag(.EditFlag)

            End With

            Return dest

        End Function

        ''' <summary>
        ''' Only a Deleted flag is changed, to Modified; every other value is left as it is, so no
        ''' entry that passes through here keeps a Deleted flag.
        ''' </summary>
        Private Shared Sub SetEditFlag(ByRef enmEditFlag As OUTFRAME.Device.Common.CEnumDefine.EEditFlag)

            Select Case enmEditFlag
                Case DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Deleted
                    enmEditFlag = DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Modified
            End Select

        End Sub
#End Region

    End Class
End Namespace
