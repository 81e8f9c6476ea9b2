' Converts the V32 user-authentication settings into the V612 settings object, including the
' authentication-server list that V612 keeps. ConvertItem walks the common mode, authentication
' mode, server setting, track mode and public-user setting in turn. It turns V32 string flags into
' Booleans with CCommon.ChengeBoolean and derives the three-state function-limit strings. The
' ConvertList overloads build single list entries from either a V32 domain entry or the V32 server
' setting. Each server entry built from source data passes through SetEditFlag, so a Registered
' flag becomes Appended. The resulting server list always holds exactly twenty entries, real ones
' first and numbered blank ones after.
Imports DRADEVIO.bt.psa.v3
Imports DRADEVIO.bt.psa.v4.DataObjectV612.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV612.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV612.Device.UserAuth

Namespace V32toV612.UserAuth

    ''' <summary>
    ''' All members are Shared and keep no state, so results depend only on the arguments.
    ''' </summary>
    Public Class CAuthSetting
        '*********************************************************************
        ' 機能  :   コンバート処理 
        ' 
        ' 返り値 :  CAuthSetting 
        '           
        ' 機能説明 : 変換先オブジェクト新規生成
        ' 　　　　　デフォルト値設定
        ' 　　　　　変換元情報をコピー
        ' 　　　　　変換先情報を返す
        '*********************************************************************
        Public Shared Function ConvertItem(ByVal source As DataObjectV32.Device.UserAuth.CAuthSetting, _
                                           ByRef dest As DataObjectV612.Device.UserAuth.CAuthSetting) _
                                            As DataObjectV612.Device.UserAuth.CAuthSetting

            ' i is shared by the two domain loops and the placeholder loop; each For resets it, so
            ' no value carries between them.
            Dim i As Integer = 0
            ' Keeps the V32 AuthType so that the server-list step, deep inside the nested With
            ' blocks, can decide whether real server entries are added.
            Dim AuthenticationType As String

            ' A Nothing dest is replaced through ByRef, so the caller's variable receives the new
            ' object. An existing dest is overwritten field by field and returned.
            If dest Is Nothing Then
                dest = New DataObjectV612.Device.UserAuth.CAuthSetting
            End If

            With dest
                .EditFlag = DataConvertV612.UnityToUnity.V32toV612.Common.CCommon.GetEditFlag(source.EditFlag)

                ' 共通設定情報
                With .CommonMode
                    ' The source's nested objects (CommonMode, AuthMode, ServerSetting,
                    ' FunctionLimit and the public-user parts) are dereferenced without checks, so
                    ' each must be non-Nothing. For the same reason, dest's nested objects must
                    ' already exist.
                    .LimitAction = source.CommonMode.LimitAction
                    .IsNoAuthPrintOn = DataConvertV612.UnityToUnity.V32toV612.Common.CCommon.ChengeBoolean(source.CommonMode.NoAuthPrintOn)
                    .IsNoAuthPullScanOn = DataConvertV612.UnityToUnity.V32toV612.Common.CCommon.ChengeBoolean(source.CommonMode.NoAuthPullScanOn)
                End With

                ' 認証モード情報
                With .AuthMode
                    AuthenticationType = source.AuthMode.AuthType

                    .AuthType = source.AuthMode.AuthType
                    .IsListOn = DataConvertV612.UnityToUnity.V32toV612.Common.CCommon.ChengeBoolean(source.AuthMode.ListOn)
                    .AssignedAuthUser = source.AuthMode.AssignedAuthUser
                    .IsPublicUser = DataConvertV612.UnityToUnity.V32toV612.Common.CCommon.ChengeBoolean(source.AuthMode.PublicUser)
                    .IsBoxAdmin = DataConvertV612.UnityToUnity.V32toV612.Common.CCommon.ChengeBoolean(source.AuthMode.BoxAdmin)

                    ' 認証モードの認証サーバ設定
                    With .ServerSetting
                        ' 許可する機能
                        With .FunctionLimit
                            ' These Boolean IsEnable values come from the V32 string flags. The *2
                            ' strings below are derived from the separate V32 Boolean IsEnable
                            ' properties, so the two groups can disagree when the source's string
                            ' and Boolean forms differ.
                            .IsEnablePrint = DataConvertV612.UnityToUnity.V32toV612.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrint)
                            .IsEnableScan = DataConvertV612.UnityToUnity.V32toV612.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableScan)
                            .IsEnableFaxSend = DataConvertV612.UnityToUnity.V32toV612.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend)
                            .IsEnableCopy = DataConvertV612.UnityToUnity.V32toV612.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableCopy)
                            .IsEnablePrintSend = DataConvertV612.UnityToUnity.V32toV612.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend)
                            .IsEnableBox = DataConvertV612.UnityToUnity.V32toV612.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableBox)

                            .IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb

                            ' For the server function limits each *2 string has two states: "All"
                            ' when the V32 Boolean is True, otherwise "Off". The colour
                            ' distinction used for the public user does not apply here.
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

                        ' The V612 domain list is rebuilt from scratch, with every V32 entry
                        ' copied in order and no cap on the count. Each entry is a new object
                        ' because ConvertList receives a Nothing destination.
                        .ActiveDirectoryDomainInfoList = New CActiveDirectoryDomainInfoList()
                        For i = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                            .ActiveDirectoryDomainInfoList.Add( _
                                DataConvertV612.UnityToUnity.V32toV612.UserAuth.CAuthSetting.ConvertList( _
                                source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Item(i), _
                                Nothing))
                        Next

                        ' Next 1-based slot to fill in the twenty-entry server list. It starts at
                        ' 1 so that, when no real server entry is added, all twenty slots become
                        ' placeholders.
                        Dim intAuthenticationServerInfoListIndex As Integer = 1

                        '20121219 認証サーバリストここから
                        .AuthenticationServerInfoList = New CAuthenticationServerInfoList()

                        ' Real server entries are added only when the V32 authentication type is
                        ' exactly the text "Server".
                        If AuthenticationType = "Server" Then

                            Select Case source.AuthMode.ServerSetting.ServerType
                                Case "ActiveDirectory"
                                    ' The ActiveDirectory entry built from the server setting
                                    ' takes slot 1, and up to 19 domain entries follow. With 3
                                    ' domains the index ends at 5 and slots 5 to 20 get 16
                                    ' placeholders. With 25 domains only the first 19 are taken,
                                    ' the index ends at 21 and no placeholders are added. Either
                                    ' way the list holds 20 entries.
                                    .AuthenticationServerInfoList.Add( _
                                        DataConvertV612.UnityToUnity.V32toV612.UserAuth.CAuthSetting.ConvertList(source.AuthMode.ServerSetting))
                                    intAuthenticationServerInfoListIndex = 2
                                    For i = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                                        ' The i < 19 test caps the domains at 19, so slot 1 plus
                                        ' the domains never exceeds twenty. The loop still visits
                                        ' every domain but skips the extra ones.
                                        If i < 19 Then
                                            .AuthenticationServerInfoList.Add( _
                                            DataConvertV612.UnityToUnity.V32toV612.UserAuth.CAuthSetting.ConvertList( _
                                            source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(i)))
                                            intAuthenticationServerInfoListIndex = intAuthenticationServerInfoListIndex + 1
                                        End If
                                    Next

                                Case "Nds"

                                    ' Nds and Ntlm contribute a single entry from the server
                                    ' setting and no domain entries, so placeholders fill slots 2
                                    ' to 20 (19 of them).
                                    .AuthenticationServerInfoList.Add( _
                                    DataConvertV612.UnityToUnity.V32toV612.UserAuth.CAuthSetting.ConvertList(source.AuthMode.ServerSetting))
                                    intAuthenticationServerInfoListIndex = 2

                                Case "Ntlm"

                                    .AuthenticationServerInfoList.Add( _
                                    DataConvertV612.UnityToUnity.V32toV612.UserAuth.CAuthSetting.ConvertList(source.AuthMode.ServerSetting))
                                    intAuthenticationServerInfoListIndex = 2

                            End Select

                        End If

                        Dim objAuthenticationServerInfo As CAuthenticationServerInfo

                        ' The index lies between 1 and 21. The loop adds blank entries that carry
                        ' only their slot number as text (for example "7"), so the list always
                        ' ends with twenty entries; at 21 nothing is added.
                        If intAuthenticationServerInfoListIndex <= 20 Then
                            For i = intAuthenticationServerInfoListIndex To 20

                                objAuthenticationServerInfo = New CAuthenticationServerInfo

                                objAuthenticationServerInfo.Index = i.ToString
                                .AuthenticationServerInfoList.Add(objAuthenticationServerInfo)
                            Next
                        End If

                    End With
                End With

                ' トラック情報
                With .TrackMode
                    .TrackType = source.TrackMode.TrackType
                End With

                ' 公共ユーザ設定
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
                        ' Same split as the server limits: the Boolean IsEnable values come from
                        ' the V32 strings, and the *2 strings come from the V32 Boolean properties
                        ' combined with the colour and black-and-white flags.
                        .IsEnablePrint = DataConvertV612.UnityToUnity.V32toV612.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrint)

                        .IsEnableScan = DataConvertV612.UnityToUnity.V32toV612.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableScan)
                        .IsEnablePrintSend = DataConvertV612.UnityToUnity.V32toV612.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrintSend)
                        .IsEnableCopy = DataConvertV612.UnityToUnity.V32toV612.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableCopy)
                        .IsEnableFaxSend = DataConvertV612.UnityToUnity.V32toV612.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableFaxSend)
                        .IsEnableBox = DataConvertV612.UnityToUnity.V32toV612.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableBox)

                        .IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb

                        ' Print, print-send and copy use the print flags: if colour printing is
                        ' allowed the value is "All", otherwise black-and-white printing gives
                        ' "BlackOnly". If the function is enabled but neither print flag is True,
                        ' the *2 value is not assigned and keeps whatever dest already held.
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

                        ' Scan and fax send depend only on the colour-send flag, so an enabled
                        ' function is always "All" or "BlackOnly" and is never left unassigned.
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
                    ' 合計印刷枚数
                    With .TotalPrint
                        ' Page limits are copied unchanged. Only the on/off flags go through
                        ' ChengeBoolean, so an empty V32 flag string means the limit is off.
                        .Limit = source.PublicUserSetting.TotalPrint.Limit
                        .IsLimitOn = DataConvertV612.UnityToUnity.V32toV612.Common.CCommon.ChengeBoolean(source.PublicUserSetting.TotalPrint.LimitOn)
                    End With


                    ' モノクロ印刷枚数
                    With .BwPrint
                        .IsLimitOn = DataConvertV612.UnityToUnity.V32toV612.Common.CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.LimitOn)
                        .IsPrint = DataConvertV612.UnityToUnity.V32toV612.Common.CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.Print)
                        .Limit = source.PublicUserSetting.BwPrint.Limit
                    End With

                    ' カラー印刷枚数
                    With .ColorPrint
                        .IsLimitOn = DataConvertV612.UnityToUnity.V32toV612.Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.LimitOn)
                        .IsPrint = DataConvertV612.UnityToUnity.V32toV612.Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.Print)
                        .Limit = source.PublicUserSetting.ColorPrint.Limit
                    End With


                    ' カラー送信
                    With .ColorSend
                        .IsSend = DataConvertV612.UnityToUnity.V32toV612.Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorSend.Send)
                    End With
                End With
            End With

            Return dest
        End Function

        '*********************************************************************
        ' 機能  :   コンバート処理 
        ' 
        ' 返り値 :  CActiveDirectoryDomainInfo 
        '           
        ' 機能説明 : 変換先オブジェクト新規生成
        ' 　　　　　デフォルト値設定
        ' 　　　　　変換元情報をコピー
        ' 　　　　　変換先情報を返す
        '*********************************************************************
        Public Shared Function ConvertList(ByVal source As DataObjectV32.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, _
                                           ByRef dest As DataObjectV612.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) _
                                           As DataObjectV612.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            ' Unlike the other two overloads, this one writes into a caller-supplied object when
            ' given one. It copies Entry as the V32 value, without Boolean conversion.
            If dest Is Nothing Then
                dest = New DataObjectV612.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            End If

            With dest
                .Index = source.Index
                .Entry = source.Entry
                .ActiveDirectoryDomain = source.ActiveDirectoryDomain
            End With

            Return dest
        End Function

        ''' <summary>
        ''' Builds the first server-list entry from the server setting. ActiveDirectory and Ntlm get
        ''' slot "1", a server name and type, and the domain in their type-specific sub-object,
        ''' which must already exist on a new CAuthenticationServerInfo. Nds sets only IsEntryInfo
        ''' to False, leaving Index and ServerType unset. Any other type returns the new object
        ''' unchanged, without the EditFlag step.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As DataObjectV32.Device.UserAuth.Parameter.CServerSetting) _
                                           As DataObjectV612.Device.UserAuth.Parameter.CAuthenticationServerInfo

            Dim objAuthenticationServerInfo As CAuthenticationServerInfo = New CAuthenticationServerInfo

            With objAuthenticationServerInfo

                Select Case source.ServerType
                    Case "ActiveDirectory"
                        .Index = "1"
                        .IsEntryInfo = True
                        .ServerName = source.ActiveDirectoryDomain
                        .ServerType = "ActiveDirectory"
                        .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain

                        Call SetEditFlag(.EditFlag)

                    Case "Nds"
                        .IsEntryInfo = False

                        Call SetEditFlag(.EditFlag)

                    Case "Ntlm"
                        .Index = "1"
                        .IsEntryInfo = True
                        .ServerType = "Ntlm"
                        .ServerName = source.NtlmDomain
                        .NtlmInfo.NtlmDomain = source.NtlmDomain

                        Call SetEditFlag(.EditFlag)

                End Select

            End With

            Return objAuthenticationServerInfo

        End Function

        ''' <summary>
        ''' Turns one V32 domain entry into an ActiveDirectory server entry that keeps the V32
        ''' index, so its slot number comes from the source rather than from the running counter in
        ''' ConvertItem. An empty or Nothing Entry string gives IsEntryInfo False.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As DataObjectV32.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectV612.Device.UserAuth.Parameter.CAuthenticationServerInfo

            Dim objAuthenticationServerInfo As CAuthenticationServerInfo = New CAuthenticationServerInfo

            With objAuthenticationServerInfo
                .Index = source.Index
                .IsEntryInfo = DataConvertV612.UnityToUnity.V32toV612.Common.CCommon.ChengeBoolean(source.Entry)
                .ServerType = "ActiveDirectory"
                .ServerName = source.ActiveDirectoryDomain
                .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain

                Call SetEditFlag(.EditFlag)

            End With
            Return objAuthenticationServerInfo
        End Function

        ''' <summary>
        ''' Only Registered is changed, to Appended; every other flag is left as it is. Callers pass
        ''' the EditFlag property ByRef, which VB handles by copying the property into a temporary
        ''' and writing it back after the call, so the property is reassigned each time.
        ''' </summary>
        Private Shared Sub SetEditFlag(ByRef enmEditFlag As CEnumDefine.EEditFlag)
            Select Case enmEditFlag
                Case CEnumDefine.EEditFlag.Registered
                    enmEditFlag = CEnumDefine.EEditFlag.Appended
            End Select
        End Sub
    End Class
End Namespace
