' Converts V4.0 user-authentication settings into the V6.9 model. ConvertItem walks the source
' section by section (common mode, auth mode with its server settings, track mode, public user)
' and writes into a V6.9 CAuthSetting. Along the way it turns V4.0 string flags into Booleans
' through CCommon.ChengeBoolean and derives the V6.9 "All", "BlackOnly" or "Off" function strings
' from V4.0 Boolean flags. The ConvertList overloads build the plain domain list and the
' authentication-server list, and the server entries they fill in pass through SetEditFlag. The
' server list always ends with exactly 20 entries.
Imports DRADEVIO.bt.psa.v4.DataConvertV69.UnityToUnity.V40toV69
Imports DRADEVIO.bt.psa.v4.DataConvertV69.UnityToUnity.V40toV69.Common

Namespace V40toV69.UserAuth
'''-----------------------------------------------
''' <summary>
''' 変換クラス
''' </summary>
''' <remarks></remarks>
'''-----------------------------------------------
    Public Class CAuthSetting


#Region " 変換 　設定順序性の違う情報を変換します "

        ''' <summary>
        ''' 変換
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(source As DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.CAuthSetting, _
                       ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV69.Device.UserAuth.CAuthSetting _
                       ) As DRADEVIO.bt.psa.v4.DataObjectV69.Device.UserAuth.CAuthSetting

            ' Fills dest in place and also returns it. When the caller passes Nothing, a new V6.9
            ' CAuthSetting is created and, because dest is ByRef, handed back through the argument
            ' as well. Every nested source section (CommonMode, AuthMode with its ServerSetting
            ' and FunctionLimit, TrackMode, PublicUserSetting and its sub-sections) is
            ' dereferenced without checks, so each must be non-Nothing. The counter i is reused by
            ' both domain loops below.
            Dim i As Integer = 0
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV69.Device.UserAuth.CAuthSetting()
            End If

            With dest

                .EditFlag = CCommon.GetEditFlag(source.EditFlag)

                'コモンモード
                With .CommonMode
                    .LimitAction = source.CommonMode.LimitAction
                    ' V4.0 stores these switches as strings; ChengeBoolean maps an empty or
                    ' Nothing value to False and throws on text that CBool cannot parse.
                    .IsNoAuthPrintOn = CCommon.ChengeBoolean(source.CommonMode.NoAuthPrintOn)
                    .IsNoAuthPullScanOn = CCommon.ChengeBoolean(source.CommonMode.NoAuthPullScanOn)
                End With

                'モード設定
                Dim authType As String
                With .AuthMode
                    ' AuthType is copied to a local because inside the nested ServerSetting With
                    ' block below a leading dot no longer refers to AuthMode, yet the server-list
                    ' step still needs this value.
                    authType = source.AuthMode.AuthType
                    .AuthType = source.AuthMode.AuthType
                    .IsListOn = CCommon.ChengeBoolean(source.AuthMode.ListOn)
                    .AssignedAuthUser = source.AuthMode.AssignedAuthUser

                    .IsPublicUser = CCommon.ChengeBoolean(source.AuthMode.PublicUser)
                    .IsBoxAdmin = CCommon.ChengeBoolean(source.AuthMode.BoxAdmin)

                    'サーバセッティグ
                    With .ServerSetting
                        'ファンクションリミットの処理
                        With .FunctionLimit
                            ' These IsEnable* Booleans come from the V4.0 string fields, while the
                            ' *2 strings below come from separate V4.0 Boolean fields such as
                            ' IsEnableCopy. The two are read independently of each other.
                            .IsEnablePrint = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrint)
                            .IsEnableScan = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableScan)
                            .IsEnableFaxSend = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend)
                            .IsEnableCopy = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableCopy)
                            .IsEnablePrintSend = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend)
                            .IsEnableBox = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableBox)
                            ' ScanToUsb and address manual input are already Boolean in V4.0 and
                            ' are copied as they are.
                            .IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb
                            .IsEnableAddressManualInput = source.AuthMode.ServerSetting.FunctionLimit.IsEnableAddressManualInput

                            'V6.9でIsEnableCopy,IsEnableScan,IsEnableFaxSend,IsEnablePrintをbool->Stringへ設定しなおす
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

                        ' A fresh list replaces whatever dest held, and every source domain is
                        ' copied whatever the AuthType or the count. The two-argument ConvertList
                        ' call with Nothing selects the domain-to-domain overload, which therefore
                        ' always creates a new object.
                        .ActiveDirectoryDomainInfoList = New DataObjectV69.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList

                        ' lap holds the next server index to fill; after the Select it is 1 plus
                        ' the number of entries already added.
                        Dim lap As Integer
                        For i = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                            .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(i), Nothing))
                        Next
                        'AuthenticationServerInfoList作成
                        lap = 1
                        ' The server list is rebuilt from scratch and filled only when AuthType is
                        ' exactly "Server"; any other value, or a ServerType matched by no Case,
                        ' leaves it empty before padding.
                        .AuthenticationServerInfoList = New DataObjectV69.Device.UserAuth.Parameter.CAuthenticationServerInfoList
                        If (authType = "Server") Then
                            Select Case source.AuthMode.ServerSetting.ServerType
                                Case "ActiveDirectory"
                                    ' The primary ActiveDirectory entry takes index 1, and then at
                                    ' most 19 domain entries follow (source positions 0 to 18), so
                                    ' lap ends at 2 plus min(count, 19). Example: 3 domains give 4
                                    ' entries and lap = 5; 25 domains give 20 entries and lap =
                                    ' 21.
                                    .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                    lap = 2
                                    For i = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                                        If i < 19 Then
                                            ' Domain entries keep the Index string of their source
                                            ' domain rather than lap, so their indexes need not
                                            ' run on from 2.
                                            .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(i)))
                                            lap = lap + 1
                                        End If
                                    Next
                                Case "Nds"
                                    ' Nds and Ntlm each add only the single primary entry, so
                                    ' padding starts at 2.
                                    .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                    lap = 2
                                Case "Ntlm"
                                    .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                    lap = 2
                            End Select
                        Else
                            '変換なし
                        End If


                        ' Blank entries take Index values lap through 20, which brings the list to
                        ' exactly 20 entries on every path. Example: Ntlm gives 1 real entry plus
                        ' 19 blanks; a non-Server AuthType gives 20 blanks indexed 1 to 20; lap =
                        ' 21 skips the padding.
                        If lap <= 20 Then
                            For i = lap To 20
                                ' A new object is created on each pass, so every padded entry is a
                                ' distinct instance with its own Index.
                                Dim auth1 As New DRADEVIO.bt.psa.v4.DataObjectV69.Device.UserAuth.Parameter.CAuthenticationServerInfo()

                                auth1.Index = i.ToString
                                '追加処理
                                .AuthenticationServerInfoList.Add(auth1)
                            Next
                        End If

                    End With
                End With

                '追跡情報モード
                With .TrackMode
                    .TrackType = source.TrackMode.TrackType

                End With

                '共有ユーザー設定
                With .PublicUserSetting
                    ' Public-user identity fields are copied one to one as stored in V4.0.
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

                    With .FunctionLimit
                        .IsEnablePrint = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrint)
                        .IsEnableScan = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableScan)
                        .IsEnablePrintSend = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrintSend)
                        .IsEnableCopy = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableCopy)
                        .IsEnableFaxSend = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableFaxSend)
                        .IsEnableBox = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableBox)
                        .IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb
                        .IsEnableAddressManualInput = source.PublicUserSetting.FunctionLimit.IsEnableAddressManualInput

                        'V6.9でIsEnableCopy,IsEnableScan,IsEnableFaxSend,IsEnablePrintをbool->Stringへ設定しなおす
                        If source.PublicUserSetting.FunctionLimit.IsEnablePrint = True Then
                            ' These tests read the V4.0 Boolean IsPrint, not the string Print that
                            ' feeds the V6.9 ColorPrint.IsPrint further down.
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
                        ' Scan and fax send depend only on the color-send flag, so an enabled
                        ' function here always ends up "All" or "BlackOnly".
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
                        ' Limit values are copied as they are; only the on/off and allow flags go
                        ' through ChengeBoolean.
                        .Limit = source.PublicUserSetting.TotalPrint.Limit
                        .IsLimitOn = CCommon.ChengeBoolean(source.PublicUserSetting.TotalPrint.LimitOn)
                    End With
                    With .BwPrint
                        .IsLimitOn = CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.LimitOn)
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

            Return dest

        End Function

        ''' <summary>
        ''' [認証モード設定]情報を設定
        ''' </summary>
        ''' <param name="source"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertList(source As DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, _
                                           ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV69.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo _
                                    ) As DRADEVIO.bt.psa.v4.DataObjectV69.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

            ' Feeds the plain domain list. Index, Entry and the domain are copied as the same
            ' strings, and Entry gets no Boolean conversion, unlike in the server-list overload
            ' further down. Passing Nothing creates a new instance.
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV69.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            End If

            With dest
                .Index = source.Index
                .Entry = source.Entry
                .ActiveDirectoryDomain = source.ActiveDirectoryDomain
            End With
            Return dest

        End Function

        'Active対策
        Public Shared Function ConvertList(source As DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.Parameter.CServerSetting) As DRADEVIO.bt.psa.v4.DataObjectV69.Device.UserAuth.Parameter.CAuthenticationServerInfo

            ' Builds the primary authentication-server entry from the server setting itself.
            ' ActiveDirectory and Ntlm entries take Index "1", are marked as entered and use their
            ' domain as the server name. The Nds entry only gets IsEntryInfo False and keeps
            ' Index, ServerType and ServerName as the new object has them. Any other ServerType
            ' returns the bare new object.
            Dim dest As New DRADEVIO.bt.psa.v4.DataObjectV69.Device.UserAuth.Parameter.CAuthenticationServerInfo()
            With dest
                Select Case source.ServerType
                    Case "ActiveDirectory"
                        .Index = "1"
                        .IsEntryInfo = True
                        .ServerName = source.ActiveDirectoryDomain
                        .ServerType = "ActiveDirectory"
                        .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
                        ' EditFlag is a property passed ByRef, so VB copies the value SetEditFlag
                        ' assigns back into the property after the call.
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
        ''' [認証モード設定]情報を設定
        ''' </summary>
        ''' <param name="source"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertList(source As DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DRADEVIO.bt.psa.v4.DataObjectV69.Device.UserAuth.Parameter.CAuthenticationServerInfo


            ' Builds one server entry per V4.0 domain; the type is always ActiveDirectory, and the
            ' domain also serves as the server name.
            Dim dest As New DRADEVIO.bt.psa.v4.DataObjectV69.Device.UserAuth.Parameter.CAuthenticationServerInfo()
            With dest
                .Index = source.Index
                ' ChengeBoolean reads an empty Entry as False.
                .IsEntryInfo = CCommon.ChengeBoolean(source.Entry)
                .ServerType = "ActiveDirectory"
                .ServerName = source.ActiveDirectoryDomain
                .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
                SetEditFlag(.EditFlag)
            End With

            Return dest
        End Function

        ''' <summary>
        ''' Only Registered is rewritten, to Modified; every other state passes through unchanged.
        ''' Both server-entry builders call it on the EditFlag of each entry they fill in.
        ''' </summary>
        Private Shared Sub SetEditFlag(ByRef enmEditFlag As DRADEVIO.bt.psa.v4.DataObjectV69.Device.Common.CEnumDefine.EEditFlag)
            Select Case enmEditFlag
                Case DataObjectV69.Device.Common.CEnumDefine.EEditFlag.Registered
                    enmEditFlag = DRADEVIO.bt.psa.v4.DataObjectV69.Device.Common.CEnumDefine.EEditFlag.Modified
            End Select
        End Sub
#End Region


    End Class
End Namespace
