' Converts V322 user-authentication settings into the V65 CAuthSetting model. ConvertItem walks
' the source section by section (common mode, auth mode with its server setting, track mode,
' public user), turns string flags into Booleans through CCommon.ChengeBoolean, and derives the
' V65 "...2" fields as "All", "BlackOnly" or "Off" from V322 Boolean flags. Its server section
' always produces a list of 20 authentication-server entries: it fills them first from the
' configured server through the ConvertList overloads, then pads with blank indexed entries.
' ConvertItem creates none of dest's nested sections, so it relies on the V65 constructors to
' supply them, and every nested source section it reads must be non-null.
Option Explicit On
Option Strict On

Imports System
Imports DRADEVIO.bt.psa.v4

Namespace V322toV65.UserAuth
    Public Class CAuthSetting
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.CAuthSetting, _
                                           ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV65.Device.UserAuth.CAuthSetting) _
                                                    As DRADEVIO.bt.psa.v4.DataObjectV65.Device.UserAuth.CAuthSetting

            'ActiveDirectoryDomainInfoListの件数
            Dim intCountActiveDirectoryDomainInfoList As Integer = 0

            ' Create
            If (dest Is Nothing) Then
                ' dest is ByRef: a caller's variable holding Nothing receives the new object. A
                ' passed-in object is updated in place, and any field not written below keeps its
                ' earlier value.
                dest = New DRADEVIO.bt.psa.v4.DataObjectV65.Device.UserAuth.CAuthSetting
            End If

            With dest
                ' The edit flag maps member for member; a value GetEditFlag does not list gives
                ' the V65 enum's default.
                .EditFlag = DRADEVIO.bt.psa.v4.DataConvertV65.UnityToUnity.V322toV65.Common.CCommon.GetEditFlag(source.EditFlag)

                ''Common
                With .CommonMode
                    ' LimitAction is copied unchanged; only the string flags that follow go
                    ' through ChengeBoolean.
                    .LimitAction = source.CommonMode.LimitAction
                    ' The V322 flags are strings: ChengeBoolean maps an empty string or Nothing to
                    ' False and throws on text CBool rejects, so one malformed flag stops the
                    ' whole conversion.
                    .IsNoAuthPrintOn = DRADEVIO.bt.psa.v4.DataConvertV65.UnityToUnity.V322toV65.Common.CCommon.ChengeBoolean(source.CommonMode.NoAuthPrintOn)
                    .IsNoAuthPullScanOn = DRADEVIO.bt.psa.v4.DataConvertV65.UnityToUnity.V322toV65.Common.CCommon.ChengeBoolean(source.CommonMode.NoAuthPullScanOn)

                End With

                '' AuthMode
                With .AuthMode
                    '認証タイプ
                    Dim strAuthType As String = source.AuthMode.AuthType
                    ' strAuthType keeps the source auth type for the later check that decides
                    ' whether default-server entries are built.
                    .AuthType = source.AuthMode.AuthType
                    ''List設定
                    .IsListOn = DRADEVIO.bt.psa.v4.DataConvertV65.UnityToUnity.V322toV65.Common.CCommon.ChengeBoolean(source.AuthMode.ListOn)
                    ''WebUIログインID
                    .AssignedAuthUser = source.AuthMode.AssignedAuthUser
                    ''PublicUser
                    .IsPublicUser = DRADEVIO.bt.psa.v4.DataConvertV65.UnityToUnity.V322toV65.Common.CCommon.ChengeBoolean(source.AuthMode.PublicUser)
                    ''管理者
                    .IsBoxAdmin = DRADEVIO.bt.psa.v4.DataConvertV65.UnityToUnity.V322toV65.Common.CCommon.ChengeBoolean(source.AuthMode.BoxAdmin)

                    With .ServerSetting
                        ' The Is* Booleans here come from the V322 string fields, while the "...2"
                        ' values below come from the V322 Boolean IsEnable* properties, so the two
                        ' groups are derived from different source members and can disagree.
                        With .FunctionLimit
                            ''プリント
                            .IsEnablePrint = DRADEVIO.bt.psa.v4.DataConvertV65.UnityToUnity.V322toV65.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrint)
                            ''スキャン
                            .IsEnableScan = DRADEVIO.bt.psa.v4.DataConvertV65.UnityToUnity.V322toV65.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableScan)
                            ''FAX送信
                            .IsEnableFaxSend = DRADEVIO.bt.psa.v4.DataConvertV65.UnityToUnity.V322toV65.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend)
                            ''コピー
                            .IsEnableCopy = DRADEVIO.bt.psa.v4.DataConvertV65.UnityToUnity.V322toV65.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableCopy)
                            ''送信転送
                            .IsEnablePrintSend = DRADEVIO.bt.psa.v4.DataConvertV65.UnityToUnity.V322toV65.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend)
                            ''BOX
                            .IsEnableBox = DRADEVIO.bt.psa.v4.DataConvertV65.UnityToUnity.V322toV65.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableBox)
                            ''ExternalMemory
                            .IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb
                            ''AddressManualInput
                            .IsEnableAddressManualInput = source.AuthMode.ServerSetting.FunctionLimit.IsEnableAddressManualInput

                            ''カラー・モノクロプロテクト
                            ''コピー
                            If source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = True Then
                                ' Server-side limits have only two states: True gives "All" and
                                ' False gives "Off"; unlike the public-user section, no
                                ' "BlackOnly" value is produced here.
                                .EnableCopy2 = "All"
                            Else
                                .EnableCopy2 = "Off"
                            End If

                            ''スキャンto E-mail/Fax
                            If source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = True Then
                                .EnableScan2 = "All"
                            Else
                                .EnableScan2 = "Off"
                            End If

                            ''プリント送信転送
                            If source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = True Then
                                .EnablePrintSend2 = "All"
                            Else
                                .EnablePrintSend2 = "Off"
                            End If

                            ''ファクス送信
                            If source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = True Then
                                .EnableFaxSend2 = "All"
                            Else
                                .EnableFaxSend2 = "Off"
                            End If

                            ''プリント
                            If source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = True Then
                                .EnablePrint2 = "All"
                            Else
                                .EnablePrint2 = "Off"
                            End If

                        End With
                        ' Server type, domains, NDS tree and context, and the password setting are
                        ' copied as they are; the server-type text also picks the branch taken
                        ' when building the server list below.
                        .ServerType = source.AuthMode.ServerSetting.ServerType
                        .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
                        .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
                        .NdsTree = source.AuthMode.ServerSetting.NdsTree
                        .NdsContext = source.AuthMode.ServerSetting.NdsContext
                        .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword

                        .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
                        ' The domain info list is rebuilt on every call, one new
                        ' CActiveDirectoryDomainInfo per source item in source order, because
                        ' ConvertList is given Nothing as dest; an empty source list yields an
                        ' empty list.
                        .ActiveDirectoryDomainInfoList = New DRADEVIO.bt.psa.v4.DataObjectV65.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList()
                        For I As Integer = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                            .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(I), Nothing))
                        Next

                        ''D-DATAの方では最大20項目のサーバ情報を表示する
                        '' 変数の初期化
                        intCountActiveDirectoryDomainInfoList = 1
                        ''初期化しておく
                        .AuthenticationServerInfoList = New DRADEVIO.bt.psa.v4.DataObjectV65.Device.UserAuth.Parameter.CAuthenticationServerInfoList
                        ''Normalの場合はデフォルトサーバーを設定
                        ''デフォルトサーバー情報をセット
                        If strAuthType = "Server" Then
                            ''サーバータイプ
                            Select Case source.AuthMode.ServerSetting.ServerType
                                Case "ActiveDirectory"

                                    ''デフォルトサーバーの設定
                                    .DefaultServer = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain

                                    ''Active Directoryドメインが選択されているばあい
                                    .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))

                                    ''件数のカウントアップ
                                    intCountActiveDirectoryDomainInfoList = 2

                                    'D-DATA形式に変換
                                    For I As Integer = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                                        ''20件を超えたら更新しない
                                        If I < 19 Then
                                            ''保持しているActive Directoryサーバー情報をセットする
                                            .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(I)))
                                            '' 件数のカウントアップ
                                            intCountActiveDirectoryDomainInfoList += 1
                                        End If
                                    Next

                                ' Nds gets DefaultServer "1" and one entry from the CServerSetting
                                ' overload, which sets IsEntryInfo to False and leaves Index as
                                ' the constructor gave it; padding then adds indexes 2 to 20.
                                Case "Nds"
                                    .DefaultServer = "1"

                                    .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))

                                    ''件数のカウントアップ
                                    intCountActiveDirectoryDomainInfoList = 2
                                ' Ntlm gets DefaultServer "1" and one entry with Index "1" named
                                ' after NtlmDomain; padding then adds indexes 2 to 20.
                                Case "Ntlm"
                                    .DefaultServer = "1"

                                    .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))

                                    ''件数のカウントアップ
                                    intCountActiveDirectoryDomainInfoList = 2
                            End Select
                        End If

                        ''足りない分のサーバー情報を設定する
                        If intCountActiveDirectoryDomainInfoList <= 20 Then
                            ' An auth type other than "Server", or a server type not matched
                            ' above, leaves the counter at 1, so 20 blank entries with indexes "1"
                            ' to "20" are added; on every path the list ends with exactly 20
                            ' entries.
                            For I As Integer = intCountActiveDirectoryDomainInfoList To 20
                                ' Each blank slot is a new object carrying only its Index as text;
                                ' its other fields keep their constructor values.
                                Dim oAuthSerInd As New DRADEVIO.bt.psa.v4.DataObjectV65.Device.UserAuth.Parameter.CAuthenticationServerInfo
                                oAuthSerInd.Index = I.ToString()
                                ''サーバ情報に追加
                                .AuthenticationServerInfoList.Add(oAuthSerInd)
                            Next

                        End If
                    End With
                End With

                ''TrackMode
                With .TrackMode
                    ' Track mode carries only its type, which is copied unchanged.
                    .TrackType = source.TrackMode.TrackType
                End With

                '' PublicUserSetting
                With .PublicUserSetting
                    ' Public-user identity fields, including Password and the track fields, are
                    ' copied verbatim with no conversion.
                    .AuthNo = source.PublicUserSetting.AuthNo
                    .UserType = source.PublicUserSetting.UserType
                    .Address = source.PublicUserSetting.Address
                    .UserName = source.PublicUserSetting.UserName
                    .OverWritePassword = source.PublicUserSetting.OverWritePassword
                    .Password = source.PublicUserSetting.Password
                    .TargetTrackType = source.PublicUserSetting.TargetTrackType
                    .TrackID = source.PublicUserSetting.TrackID
                    .TrackName = source.PublicUserSetting.TrackName

                    ''総印刷部数制限
                    With .TotalPrint
                        ' Limit values are copied as they are; only the on/off flags go through
                        ' ChengeBoolean.
                        .Limit = source.PublicUserSetting.TotalPrint.Limit
                        .IsLimitOn = DRADEVIO.bt.psa.v4.DataConvertV65.UnityToUnity.V322toV65.Common.CCommon.ChengeBoolean(source.PublicUserSetting.TotalPrint.LimitOn)
                    End With
                    ''白黒印刷制限
                    With .BwPrint
                        ' LimitOn and Print are string flags here; the IsPrint Booleans read later
                        ' to derive the "...2" values are separate source members.
                        .IsLimitOn = DRADEVIO.bt.psa.v4.DataConvertV65.UnityToUnity.V322toV65.Common.CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.LimitOn)
                        .IsPrint = DRADEVIO.bt.psa.v4.DataConvertV65.UnityToUnity.V322toV65.Common.CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.Print)
                        .Limit = source.PublicUserSetting.BwPrint.Limit
                    End With

                    ''カラー印刷制限
                    With .ColorPrint
                        .IsLimitOn = DRADEVIO.bt.psa.v4.DataConvertV65.UnityToUnity.V322toV65.Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.LimitOn)
                        .IsPrint = DRADEVIO.bt.psa.v4.DataConvertV65.UnityToUnity.V322toV65.Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.Print)
                        .Limit = source.PublicUserSetting.ColorPrint.Limit
                    End With

                    ''カラー送信
                    With .ColorSend
                        ' Send becomes the IsSend Boolean; the Scan and FaxSend decisions below
                        ' read the source's own ColorSend.IsSend instead.
                        .IsSend = DRADEVIO.bt.psa.v4.DataConvertV65.UnityToUnity.V322toV65.Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorSend.Send)
                    End With

                    ''Function Limit
                    With .FunctionLimit
                        ' These Booleans come from the string fields; the "...2" values below are
                        ' derived from the Boolean IsEnable* members together with the color and
                        ' monochrome print flags.
                        .IsEnablePrint = DRADEVIO.bt.psa.v4.DataConvertV65.UnityToUnity.V322toV65.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrint)
                        .IsEnableScan = DRADEVIO.bt.psa.v4.DataConvertV65.UnityToUnity.V322toV65.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableScan)
                        .IsEnablePrintSend = DRADEVIO.bt.psa.v4.DataConvertV65.UnityToUnity.V322toV65.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrintSend)
                        .IsEnableCopy = DRADEVIO.bt.psa.v4.DataConvertV65.UnityToUnity.V322toV65.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableCopy)
                        .IsEnableFaxSend = DRADEVIO.bt.psa.v4.DataConvertV65.UnityToUnity.V322toV65.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableFaxSend)
                        .IsEnableBox = DRADEVIO.bt.psa.v4.DataConvertV65.UnityToUnity.V322toV65.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableBox)
                        .IsEnableAddressManualInput = source.PublicUserSetting.FunctionLimit.IsEnableAddressManualInput
                        .IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb

                        ''カラー・モノクロプロテクト

                        '' プリント
                        If source.PublicUserSetting.FunctionLimit.IsEnablePrint = True Then
                            '' カラープリントOn
                            If source.PublicUserSetting.ColorPrint.IsPrint = True Then
                                ' Print, print-send and copy share three states. Disabled gives
                                ' "Off"; enabled with ColorPrint.IsPrint gives "All"; enabled with
                                ' only BwPrint.IsPrint gives "BlackOnly"; enabled with neither
                                ' leaves the field as dest already had it. Example: IsEnablePrint
                                ' True, ColorPrint.IsPrint False and BwPrint.IsPrint True give
                                ' "BlackOnly".
                                .EnablePrint2 = "All"
                                '' 白黒プリントOn
                            ElseIf source.PublicUserSetting.BwPrint.IsPrint = True Then
                                .EnablePrint2 = "BlackOnly"
                            End If
                        Else
                            .EnablePrint2 = "Off"
                        End If

                        ''プリント送信転送
                        If source.PublicUserSetting.FunctionLimit.IsEnablePrintSend = True Then
                            '' カラープリントOn
                            If source.PublicUserSetting.ColorPrint.IsPrint = True Then
                                .EnablePrintSend2 = "All"
                                '' 白黒プリントOn
                            ElseIf source.PublicUserSetting.BwPrint.IsPrint = True Then
                                .EnablePrintSend2 = "BlackOnly"
                            End If
                        Else
                            .EnablePrintSend2 = "Off"
                        End If

                        ''スキャン
                        If source.PublicUserSetting.FunctionLimit.IsEnableScan = True Then
                            '' カラー送信On
                            If source.PublicUserSetting.ColorSend.IsSend = True Then
                                ' Scan and fax send depend on ColorSend.IsSend: enabled with color
                                ' send gives "All", and enabled without it gives "BlackOnly", so
                                ' both fields are set on every path.
                                .EnableScan2 = "All"
                            Else
                                .EnableScan2 = "BlackOnly"
                            End If
                        Else
                            .EnableScan2 = "Off"
                        End If

                        ''コピー
                        If source.PublicUserSetting.FunctionLimit.IsEnableCopy = True Then
                            '' カラープリントOn
                            If source.PublicUserSetting.ColorPrint.IsPrint = True Then
                                .EnableCopy2 = "All"
                                '' 白黒プリントOn
                            ElseIf source.PublicUserSetting.BwPrint.IsPrint = True Then
                                .EnableCopy2 = "BlackOnly"
                            End If
                        Else
                            .EnableCopy2 = "Off"
                        End If

                        ''ファクス送信
                        If source.PublicUserSetting.FunctionLimit.IsEnableFaxSend = True Then
                            '' カラー送信On
                            If source.PublicUserSetting.ColorSend.IsSend = True Then
                                .EnableFaxSend2 = "All"
                            Else
                                .EnableFaxSend2 = "BlackOnly"
                            End If
                        Else
                            .EnableFaxSend2 = "Off"
                        End If

                    End With
                End With

            End With

            ''Return
            Return dest

        End Function

        ''' <summary>
        ''' Copies the three domain-info fields one-to-one, creating dest when it is Nothing; Entry
        ''' stays text here, unlike the server-info overload below, which turns it into a Boolean.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, _
                                           ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV65.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DRADEVIO.bt.psa.v4.DataObjectV65.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

            ' Create
            If (dest Is Nothing) Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV65.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            End If

            With dest
                .Index = source.Index
                .Entry = source.Entry
                .ActiveDirectoryDomain = source.ActiveDirectoryDomain
            End With

            ''Return
            Return dest
        End Function

        ''' <summary>
        ''' サーバー情報リストを設定する(DefaultServerType=ActiveDirectory)
        ''' </summary>
        ''' <param name="source">サーバー認証</param>
        ''' <returns>　サーバー情報</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.Parameter.CServerSetting) As DRADEVIO.bt.psa.v4.DataObjectV65.Device.UserAuth.Parameter.CAuthenticationServerInfo

            ' Builds one server entry from the configured server type. Only ActiveDirectory and
            ' Ntlm set Index "1" and a server name, and any other type returns the object as
            ' constructed.
            Dim dest As New DRADEVIO.bt.psa.v4.DataObjectV65.Device.UserAuth.Parameter.CAuthenticationServerInfo


            With dest
                Select Case source.ServerType
                    Case "ActiveDirectory"
                        .Index = "1"
                        .IsEntryInfo = True

                        .ServerName = source.ActiveDirectoryDomain
                        .ServerType = "ActiveDirectory"
                        '''Active Directory
                        With .ActiveDirectoryInfo
                            .ActiveDirectoryDomain = source.ActiveDirectoryDomain
                        End With
                        ' SetEditFlag takes the property ByRef; VB copies the property value in
                        ' and writes the result back, so a Registered flag on the new object
                        ' becomes Modified.
                        SetEditFlag(dest.EditFlag)
                    ' For Nds, no server name or domain is copied; the entry records only
                    ' IsEntryInfo False and the edit-flag adjustment.
                    Case "Nds"
                        '未サポートの場合
                        .IsEntryInfo = False
                        SetEditFlag(dest.EditFlag)
                    Case "Ntlm"
                        .Index = "1"
                        .IsEntryInfo = True

                        .ServerType = "Ntlm"
                        .ServerName = source.NtlmDomain
                        With .NtlmInfo
                            .NtlmDomain = source.NtlmDomain
                        End With
                        SetEditFlag(dest.EditFlag)
                End Select
            End With

            Return dest

        End Function

        ''' <summary>
        ''' サーバー情報リストを設定する(DefaultServerType=ActiveDirectory)
        ''' </summary>
        ''' <param name="source">サーバー認証</param>
        ''' <returns>　サーバー情報</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DRADEVIO.bt.psa.v4.DataObjectV65.Device.UserAuth.Parameter.CAuthenticationServerInfo

            ' Index comes from the source item, not from the list position, so indexes in
            ' AuthenticationServerInfoList follow the stored values.
            Dim dest As New DRADEVIO.bt.psa.v4.DataObjectV65.Device.UserAuth.Parameter.CAuthenticationServerInfo

            With dest
                .Index = source.Index
                ' Entry is a string flag, so an empty Entry gives IsEntryInfo False, and text
                ' CBool rejects throws and stops the conversion.
                .IsEntryInfo = DRADEVIO.bt.psa.v4.DataConvertV65.UnityToUnity.V322toV65.Common.CCommon.ChengeBoolean(source.Entry)
                .ServerType = "ActiveDirectory"

                ' The domain name doubles as the server name and as the ActiveDirectoryInfo
                ' domain, so both always hold the same text.
                .ServerName = source.ActiveDirectoryDomain
                '''Active Directory
                With .ActiveDirectoryInfo
                    .ActiveDirectoryDomain = source.ActiveDirectoryDomain
                End With
                SetEditFlag(dest.EditFlag)
            End With

            Return dest

        End Function

        ''編集フラグの変更
        Private Shared Sub SetEditFlag(ByRef enmEditFlag As DRADEVIO.bt.psa.v4.DataObjectV65.Device.Common.CEnumDefine.EEditFlag)

            ' Only Registered changes, becoming Modified; every other value, including Appended
            ' and Deleted, is left as it is.
            Select Case enmEditFlag
                Case DRADEVIO.bt.psa.v4.DataObjectV65.Device.Common.CEnumDefine.EEditFlag.Registered
                    enmEditFlag = DataObjectV65.Device.Common.CEnumDefine.EEditFlag.Modified
            End Select

        End Sub

    End Class
End Namespace
