' Converts a V322 user-authentication setting into its V53 form. ConvertItem fills the destination
' field by field and turns old text flags into Booleans through CCommon.ChengeBoolean. It also
' derives the new "All", "BlackOnly" or "Off" function-limit strings from the old Boolean flags.
' It builds the authentication server list with the ConvertList overloads: one copies a domain
' entry, one makes the first server entry from the server setting, and one makes a server entry
' from a domain entry. SetEditFlag adjusts each new server entry's edit flag. The server list
' always ends with 20 entries, because index-only placeholders pad out whatever the server branch
' added.
Option Strict On

Namespace V322toV53.UserAuth
    Public Class CAuthSetting
        ''' <summary>
        ''' dest is ByRef, so a caller passing Nothing gets the new object both through the argument
        ''' and the return value. Source and all its nested parts are read without null checks.
        ''' dest's nested objects are written through With without being created, so they must
        ''' already exist.
        ''' </summary>
        Public Shared Function ConvertItem(source As DataObjectV322.Device.UserAuth.CAuthSetting, ByRef dest As DataObjectV53.Device.UserAuth.CAuthSetting) As DataObjectV53.Device.UserAuth.CAuthSetting
            Dim intCount As Integer = 0
            Dim strAuthtypeString As String
            ' intCounter holds the next server index to fill. It starts at 1, becomes 2 once the
            ' first server entry is added, and rises by one for each domain entry.
            Dim intCounter As Integer

            If (dest Is Nothing) Then
                dest = New DataObjectV53.Device.UserAuth.CAuthSetting
            End If

            'CAuthSetting
            With dest
                'Editflag
                .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
                'CommonMode
                With .CommonMode
                    .LimitAction = source.CommonMode.LimitAction
                    .IsNoAuthPrintOn = Common.CCommon.ChengeBoolean(source.CommonMode.NoAuthPrintOn)
                    .IsNoAuthPullScanOn = Common.CCommon.ChengeBoolean(source.CommonMode.NoAuthPullScanOn)
                End With

                'AuthMode
                With .AuthMode
                    ' The auth type is captured here so the server-list branch further down can
                    ' test it after the inner With blocks change scope.
                    strAuthtypeString = source.AuthMode.AuthType
                    .AuthType = source.AuthMode.AuthType
                    .IsListOn = Common.CCommon.ChengeBoolean(source.AuthMode.ListOn)
                    .AssignedAuthUser = source.AuthMode.AssignedAuthUser
                    .IsPublicUser = Common.CCommon.ChengeBoolean(source.AuthMode.PublicUser)
                    .IsBoxAdmin = Common.CCommon.ChengeBoolean(source.AuthMode.BoxAdmin)

                    'ServerSetting
                    With .ServerSetting
                        'functionLimit
                        With .FunctionLimit
                            ' Text flags go through ChengeBoolean: empty text becomes False and
                            ' unparsable text throws.
                            .IsEnablePrint = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrint)
                            .IsEnableScan = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableScan)
                            .IsEnableFaxSend = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend)
                            .IsEnableCopy = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableCopy)
                            .IsEnablePrintSend = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend)
                            .IsEnableBox = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableBox)

                            ' These two are already Boolean in the source and are copied
                            ' unchanged.
                            .IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb
                            .IsEnableAddressManualInput = source.AuthMode.ServerSetting.FunctionLimit.IsEnableAddressManualInput

                            ' The "2" strings come from the source's Boolean IsEnable properties,
                            ' not from the text flags converted above. Server-side limits only
                            ' ever get "All" or "Off", never "BlackOnly".
                            If (source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = True) Then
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

                        .ServerType = source.AuthMode.ServerSetting.ServerType
                        .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
                        .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
                        .NdsTree = source.AuthMode.ServerSetting.NdsTree
                        .NdsContext = source.AuthMode.ServerSetting.NdsContext
                        .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword
                        .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain

                        'ActiveDirectoryDomainInfoList
                        .ActiveDirectoryDomainInfoList = New DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList
                        ' Every source domain is copied into the new domain list with no cap. The
                        ' server list built below takes at most 19 of them.
                        For intCount = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                            .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(intCount), Nothing))
                        Next

                        '以下AuthenticationServerInfoList作成
                        intCounter = 1
                        ' A fresh list replaces whatever a passed-in dest held, so only the
                        ' entries built here remain.
                        .AuthenticationServerInfoList = New DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfoList
                        'ServerTypeにあわせてデータを作る
                        If (strAuthtypeString = "Server") Then
                            Select Case source.AuthMode.ServerSetting.ServerType
                                Case "ActiveDirectory"
                                    ' For Active Directory the default server is the default
                                    ' domain text, whereas NDS and NTLM use "1".
                                    .DefaultServer = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain

                                    '1つ目はADのため、戻り値CAuthenticationServerInfoListに ServerTypeの情報とActiveDirectoryDomainを入れる。
                                    '20行格納する　
                                    .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                    intCounter = 2

                                    ' Domain entries follow the first entry, and the intCount < 19
                                    ' test caps them at 19. For example, with 25 domains only
                                    ' intCount 0 to 18 are added and intCounter ends at 21. Each
                                    ' entry keeps its source Index rather than taking intCounter's
                                    ' value.
                                    For intCount = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                                        If (intCount < 19) Then
                                            .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(intCount)))
                                            intCounter = intCounter + 1
                                        End If
                                    Next

                                ' NDS adds a single entry at index 1, so the placeholders then run
                                ' from 2 to 20.
                                Case "Nds"
                                    'Entryの問題によりdefaultServer値は"1"で対応
                                    .DefaultServer = "1"
                                    '１つだけ格納
                                    .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                    intCounter = 2

                                ' NTLM follows the same single-entry pattern as NDS.
                                Case "Ntlm"
                                    'Entryの問題によりdefaultServer値は"1"で対応
                                    .DefaultServer = "1"
                                    '１つだけ格納
                                    .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                    intCounter = 2

                            End Select
                        End If
                        ' Placeholders carry only an Index, running from intCounter to 20.
                        ' Example: 5 AD domains leave intCounter at 7, which adds indices 7 to 20,
                        ' i.e. 14 entries, for 20 in total. With 19 or more domains intCounter
                        ' reaches 21 and nothing is added.
                        If intCounter <= 20 Then
                            For intCount = intCounter To 20
                                ' A new object is created on each pass, so no two list slots share
                                ' an instance.
                                Dim obj20List As New DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo
                                obj20List.Index = intCount.ToString
                                .AuthenticationServerInfoList.Add(obj20List)
                            Next
                        End If
                    End With

                End With

                'TrackMode
                .TrackMode.TrackType = source.TrackMode.TrackType

                'PublicUserSetting   この下にすべて確定
                With .PublicUserSetting
                    ' These public-user values pass through unchanged, with no type conversion.
                    .AuthNo = source.PublicUserSetting.AuthNo
                    .UserType = source.PublicUserSetting.UserType
                    .Address = source.PublicUserSetting.Address
                    .UserName = source.PublicUserSetting.UserName
                    .OverWritePassword = source.PublicUserSetting.OverWritePassword
                    .Password = source.PublicUserSetting.Password
                    .TargetTrackType = source.PublicUserSetting.TargetTrackType
                    .TrackID = source.PublicUserSetting.TrackID
                    .TrackName = source.PublicUserSetting.TrackName

                    'TotalPrint
                    With .TotalPrint
                        ' The limit value is copied as is, while the text LimitOn flag becomes a
                        ' Boolean.
                        .Limit = source.PublicUserSetting.TotalPrint.Limit
                        .IsLimitOn = Common.CCommon.ChengeBoolean(source.PublicUserSetting.TotalPrint.LimitOn)
                    End With

                    'BwPrint
                    With .BwPrint
                        .IsLimitOn = Common.CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.LimitOn)
                        .IsPrint = Common.CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.Print)
                        .Limit = source.PublicUserSetting.BwPrint.Limit
                    End With

                    'ColorPrint
                    With .ColorPrint
                        .IsLimitOn = Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.LimitOn)
                        .IsPrint = Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.Print)
                        .Limit = source.PublicUserSetting.ColorPrint.Limit
                    End With

                    'ColorSend
                    .ColorSend.IsSend = Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorSend.Send)

                    ' The text flags convert as on the server side, while the two Boolean flags
                    ' are copied directly.
                    With .FunctionLimit
                        .IsEnablePrint = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrint)
                        .IsEnableScan = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableScan)
                        .IsEnablePrintSend = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrintSend)
                        .IsEnableCopy = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableCopy)
                        .IsEnableFaxSend = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableFaxSend)
                        .IsEnableBox = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableBox)
                        .IsEnableAddressManualInput = source.PublicUserSetting.FunctionLimit.IsEnableAddressManualInput
                        .IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb

                        '出力元がONの場合は機能制限を変換する
                        If source.PublicUserSetting.FunctionLimit.IsEnablePrint = True Then
                            If source.PublicUserSetting.ColorPrint.IsPrint = True Then
                                .EnablePrint2 = "All"
                            ElseIf source.PublicUserSetting.BwPrint.IsPrint = True Then
                                .EnablePrint2 = "BlackOnly"
                            End If
                        Else
                            .EnablePrint2 = "Off"
                        End If

                        ' Same rule as print: color print wins, then black-and-white print, else
                        ' unassigned.
                        If source.PublicUserSetting.FunctionLimit.IsEnablePrintSend = True Then
                            If source.PublicUserSetting.ColorPrint.IsPrint = True Then
                                .EnablePrintSend2 = "All"
                            ElseIf source.PublicUserSetting.BwPrint.IsPrint = True Then
                                .EnablePrintSend2 = "BlackOnly"
                            End If
                        Else
                            .EnablePrintSend2 = "Off"
                        End If

                        ' Scan and fax send depend only on ColorSend.IsSend and are always
                        ' assigned. Enabled with color send gives "All", enabled without it gives
                        ' "BlackOnly", and disabled gives "Off".
                        If source.PublicUserSetting.FunctionLimit.IsEnableScan = True Then
                            If source.PublicUserSetting.ColorSend.IsSend = True Then
                                .EnableScan2 = "All"
                            Else
                                .EnableScan2 = "BlackOnly"
                            End If
                        Else
                            .EnableScan2 = "Off"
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

                        ' Same rule as scan, driven by ColorSend.IsSend.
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
                End With
            End With

            ' This is the same object the caller receives through the ByRef argument.
            Return dest
        End Function

        ''' <summary>
        ''' Copies Index, Entry and the domain text unchanged, and Entry stays as text here.
        ''' ConvertItem passes Nothing, so each call creates a new object.
        ''' </summary>
        Public Shared Function ConvertList(source As DataObjectV322.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, ByRef dest As DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            If dest Is Nothing Then
                dest = New DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            End If

            With dest
                .Index = source.Index
                .Entry = source.Entry
                .ActiveDirectoryDomain = source.ActiveDirectoryDomain
            End With
            Return dest
        End Function

        ''' <summary>
        ''' Builds the first server entry from the server setting. Each matched type sets Index "1"
        ''' and IsEntryInfo True, and takes ServerName from its own field: the domain, the NDS tree
        ''' or the NTLM domain. For an unmatched ServerType the object comes back with none of these
        ''' set. ConvertItem only calls this for the three matched types.
        ''' </summary>
        Public Shared Function ConvertList(source As DataObjectV322.Device.UserAuth.Parameter.CServerSetting) As DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo
            '一つ分つくる
            Dim obj As New DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo
            With obj
                Select Case source.ServerType
                    Case "ActiveDirectory"
                        .Index = "1"
                        .IsEntryInfo = True
                        .ServerName = source.ActiveDirectoryDomain
                        .ServerType = "ActiveDirectory"
                        .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
                        ' Passing a property ByRef makes VB copy its value in and write the
                        ' changed value back to the property after the call.
                        SetEditFlag(.EditFlag)
                        'DefaultServer
                        '(Index = "1" entry = true を入れた時に格納できるもの)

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
            Return obj
        End Function

        ''' <summary>
        ''' Makes one server entry per domain. Index is taken from the source rather than
        ''' renumbered, the Entry text is parsed to a Boolean, and ServerType is fixed to
        ''' "ActiveDirectory".
        ''' </summary>
        Public Shared Function ConvertList(source As DataObjectV322.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo
            '一つ分つくる
            Dim obj As New DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo
            '確定
            obj.Index = source.Index
            obj.IsEntryInfo = Common.CCommon.ChengeBoolean(source.Entry)
            obj.ServerType = "ActiveDirectory"
            obj.ServerName = source.ActiveDirectoryDomain
            obj.ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain

            SetEditFlag(obj.EditFlag)

            Return obj
        End Function

        ''' <summary>
        ''' Changes Deleted to Modified and leaves every other value as it was, so a server entry
        ''' built here never ends up marked Deleted.
        ''' </summary>
        Private Shared Sub SetEditFlag(ByRef enmEditFlag As DataObjectV53.Device.Common.CEnumDefine.EEditFlag)
            Select Case enmEditFlag
                Case DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Deleted
                    enmEditFlag = DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Modified
            End Select
        End Sub

    End Class
End Namespace
