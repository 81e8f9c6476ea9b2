' Converts a version 4.0 user authentication setting into its version 5.3 counterpart, field by
' field. ConvertItem is the entry point: it fills the destination, or creates one, with the
' common-mode, authentication-mode, track and public-user settings. Along the way it turns source
' flags into booleans through CCommon.ChengeBoolean and derives the newer All/BlackOnly/Off
' restriction strings. Three ConvertList overloads build the list entries. One copies an Active
' Directory domain entry; the other two build authentication-server entries from the server
' setting or from a domain entry, passing the new entry's edit flag through SetEditFlag.
' ConvertItem always leaves exactly twenty entries in the authentication server list.
Imports DRADEVIO.bt.psa.v4
Imports DRADEVIO.bt.psa.v4.DataConvertV65.UnityToUnity.V40toV53.Common
Namespace V40toV53.UserAuth
''' <summary>
''' Holds only shared functions and no fields, so nothing carries state between calls.
''' </summary>
Public Class CAuthSetting
    ''' <summary>
    ''' Reads every nested part of source (CommonMode, AuthMode.ServerSetting and its domain list,
    ''' TrackMode, PublicUserSetting), so none of them may be Nothing. When dest is Nothing, a new
    ''' V53 object is created and handed back through ByRef. Otherwise the given object is
    ''' overwritten in place, and that same object is also returned. A field that no branch assigns
    ''' keeps whatever value dest already held.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As DataObjectV40.Device.UserAuth.CAuthSetting, ByRef dest As DataObjectV53.Device.UserAuth.CAuthSetting) As DataObjectV53.Device.UserAuth.CAuthSetting
        ' i is shared by the domain-copy loop, the capped server loop and the padding loop; each
        ' For statement resets it.
        Dim i As Integer = 0
        If dest Is Nothing Then
            dest = New DataObjectV53.Device.UserAuth.CAuthSetting
        End If
        With dest
            .EditFlag = CCommon.GetEditFlag(source.EditFlag)
            With .CommonMode
                .LimitAction = source.CommonMode.LimitAction
                ' Source flags without the Is prefix go through CCommon.ChengeBoolean to become
                ' the V53 Is* booleans; the same pattern repeats throughout this method.
                .IsNoAuthPrintOn = CCommon.ChengeBoolean(source.CommonMode.NoAuthPrintOn)
                .IsNoAuthPullScanOn = CCommon.ChengeBoolean(source.CommonMode.NoAuthPullScanOn)
            End With
            With .AuthMode
                ' AuthType is captured once so the server-list step further down can test whether
                ' authentication is server based.
                Dim type As String = source.AuthMode.AuthType
                .AuthType = source.AuthMode.AuthType
                .IsListOn = CCommon.ChengeBoolean(source.AuthMode.ListOn)
                .AssignedAuthUser = source.AuthMode.AssignedAuthUser
                .IsPublicUser = CCommon.ChengeBoolean(source.AuthMode.PublicUser)
                .IsBoxAdmin = CCommon.ChengeBoolean(source.AuthMode.BoxAdmin)
                With .ServerSetting
                    With .FunctionLimit
                        .IsEnablePrint = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrint)
                        .IsEnableScan = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableScan)
                        .IsEnableFaxSend = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend)
                        .IsEnableCopy = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableCopy)
                        .IsEnablePrintSend = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend)
                        .IsEnableBox = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableBox)
                        ' These two are assigned straight from the source's Is* properties, with
                        ' no ChengeBoolean step.
                        .IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb
                        .IsEnableAddressManualInput = source.AuthMode.ServerSetting.FunctionLimit.IsEnableAddressManualInput

                        ' The *2 strings are derived from the source's Is* flags, not from the raw
                        ' flags converted above. For the server setting only All or Off is
                        ' possible; BlackOnly is produced only for the public user.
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

                        If source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint Then
                            .EnablePrint2 = "All"
                        Else
                            .EnablePrint2 = "Off"
                        End If
                    End With
                    ' The raw server fields are copied here as well as being used to build
                    ' AuthenticationServerInfoList below.
                    .ServerType = source.AuthMode.ServerSetting.ServerType
                    .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
                    .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
                    .NdsTree = source.AuthMode.ServerSetting.NdsTree
                    .NdsContext = source.AuthMode.ServerSetting.NdsContext
                    .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword
                    .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
                    ' 取り込み先のCollectionを生成
                    .ActiveDirectoryDomainInfoList = New DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList
                    ' 変換前情報Collection要素数分ループ
                    For i = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                        ' 3.5用Itemを生成し追加する（戻り値を明示的に使わない場合でもConvertListを呼ぶ必要あり）
                        .ActiveDirectoryDomainInfoList.Add( _
                                    ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(i), Nothing))
                    Next i

                    ' newCount is one more than the number of real entries added to
                    ' AuthenticationServerInfoList, and it sets where the blank-entry padding
                    ' starts.
                    Dim newCount As Integer = 1
                    ' 認証情報を引き継ぐ
                    .AuthenticationServerInfoList = New DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfoList

                    ' -------------------------------------------------------
                    ' 新例 20081114 add start
                    ' -------------------------------------------------------
                    If type = "Server" Then
                        ' A real server entry is added only when AuthType is Server. Any other
                        ' auth type, or a ServerType outside these three cases, leaves the list
                        ' empty and newCount at 1, so the padding fills all twenty slots with
                        ' Indexes 1 to 20.
                        Select Case source.AuthMode.ServerSetting.ServerType
                            ' 利用可能サーバ種別ActiveDirectoryの場合
                            Case "ActiveDirectory"
                                ' デフォルトを持ってくる
                                .DefaultServer = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
                                ' 取り込み先のを更新
                                .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                ' 現在行っている認証を含めれるため2から始める
                                newCount = 2
                                ' 変換前Countおきループ…一番上でCollection初期生成しているので0回ループする可能性もある
                                For i = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                                    ' The cap of 19 plus the leading primary entry keeps the list
                                    ' at no more than 20. Example: with 25 domain entries only i =
                                    ' 0 to 18 are added, newCount ends at 21 and no padding
                                    ' follows; with 3 entries newCount ends at 5.
                                    If i < 19 Then    ' カウント数が19未満なら
                                        ' OrderのないCollectionにいれてるので、アルファベット順ではなくorderの順番になる
                                        .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(i)))
                                        newCount = newCount + 1 '2から始めて+1していくため新しい生成座標となる
                                    End If
                                Next
                                ' 利用可能サーバ種別Nds、Ntlmの場合
                            Case "Nds"
                                ' Nds and Ntlm have a single server, so the default points at
                                ' Index 1, the Index that ConvertList(CServerSetting) gives its
                                ' entry.
                                .DefaultServer = "1"
                                .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                newCount = 2
                            Case "Ntlm"
                                .DefaultServer = "1"
                                .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                newCount = 2
                        End Select
                    End If
                    ' -------------------------------------------------------
                    ' 新例 20081114 add end
                    ' -------------------------------------------------------

                    ' 20件に満たない分は空のサーバ情報を生成して追加する
                    If newCount <= 20 Then
                        ' Padding brings the list to exactly twenty entries. Example: after Nds,
                        ' newCount is 2, so Indexes 2 to 20 add nineteen blanks to the one real
                        ' entry.
                        For i = newCount To 20
                            Dim svrInfo As New DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo
                            ' A blank entry gets only its Index; every other field keeps the
                            ' constructor's values.
                            svrInfo.Index = i.ToString
                            .AuthenticationServerInfoList.Add(svrInfo)
                        Next i
                    End If
                End With
            End With
            With .TrackMode
                ' Track type and the public-user fields below are copied unchanged, including
                ' Password and OverWritePassword.
                .TrackType = source.TrackMode.TrackType
            End With

            ' Public User 情報
            With .PublicUserSetting
                .AuthNo = source.PublicUserSetting.AuthNo
                .UserType = source.PublicUserSetting.UserType
                .Address = source.PublicUserSetting.Address
                .UserName = source.PublicUserSetting.UserName
                .OverWritePassword = source.PublicUserSetting.OverWritePassword
                .Password = source.PublicUserSetting.Password
                .TargetTrackType = source.PublicUserSetting.TargetTrackType
                ' Track関連追加--------------------------------------------------------------------------------------
                .TrackID = source.PublicUserSetting.TrackID
                .TrackName = source.PublicUserSetting.TrackName
                .IconID = source.PublicUserSetting.IconID
                ' --------------------------------------------------------------------------------------------

                With .FunctionLimit
                    ' The flags are converted with ChengeBoolean; as on the server side, ScanToUsb
                    ' and AddressManualInput are copied directly.
                    .IsEnablePrint = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrint)
                    .IsEnableScan = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableScan)
                    .IsEnablePrintSend = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrintSend)
                    .IsEnableCopy = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableCopy)
                    .IsEnableFaxSend = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableFaxSend)
                    .IsEnableBox = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableBox)
                    .IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb
                    .IsEnableAddressManualInput = source.PublicUserSetting.FunctionLimit.IsEnableAddressManualInput
                    ' Print, PrintSend and Copy share one rule built on the source's
                    ' ColorPrint.IsPrint and BwPrint.IsPrint. Enabled with colour gives All,
                    ' enabled with only black-and-white gives BlackOnly, and disabled gives Off.
                    ' If the function is enabled but neither IsPrint is set, the field is not
                    ' assigned. Example: IsEnablePrint True, ColorPrint.IsPrint False and
                    ' BwPrint.IsPrint True yield BlackOnly.
                    If source.PublicUserSetting.FunctionLimit.IsEnablePrint Then
                        If source.PublicUserSetting.ColorPrint.IsPrint Then
                            .EnablePrint2 = "All"
                        Else
                            If source.PublicUserSetting.BwPrint.IsPrint Then
                                .EnablePrint2 = "BlackOnly"
                            End If
                        End If
                    Else
                        .EnablePrint2 = "Off"
                    End If
                    ' Same rule as EnablePrint2, gated by IsEnablePrintSend.
                    If source.PublicUserSetting.FunctionLimit.IsEnablePrintSend Then
                        If source.PublicUserSetting.ColorPrint.IsPrint Then
                            .EnablePrintSend2 = "All"
                        Else
                            If source.PublicUserSetting.BwPrint.IsPrint Then
                                .EnablePrintSend2 = "BlackOnly"
                            End If
                        End If
                    Else
                        .EnablePrintSend2 = "Off"
                    End If
                    ' Scan and FaxSend depend only on ColorSend.IsSend. An enabled function
                    ' therefore always gets All or BlackOnly and is never left unassigned.
                    If source.PublicUserSetting.FunctionLimit.IsEnableScan Then
                        If source.PublicUserSetting.ColorSend.IsSend Then
                            .EnableScan2 = "All"
                        Else
                            .EnableScan2 = "BlackOnly"
                        End If
                    Else
                        .EnableScan2 = "Off"
                    End If
                    ' Same colour/black-and-white rule as EnablePrint2, gated by IsEnableCopy.
                    If source.PublicUserSetting.FunctionLimit.IsEnableCopy Then
                        If source.PublicUserSetting.ColorPrint.IsPrint Then
                            .EnableCopy2 = "All"
                        Else
                            If source.PublicUserSetting.BwPrint.IsPrint Then
                                .EnableCopy2 = "BlackOnly"
                            End If
                        End If
                    Else
                        .EnableCopy2 = "Off"
                    End If
                    If source.PublicUserSetting.FunctionLimit.IsEnableFaxSend Then
                        If source.PublicUserSetting.ColorSend.IsSend Then
                            .EnableFaxSend2 = "All"
                        Else
                            .EnableFaxSend2 = "BlackOnly"
                        End If
                    Else
                        .EnableFaxSend2 = "Off"
                    End If
                End With
                ' The *2 strings above read the source's IsPrint/IsSend. These limit objects are
                ' instead filled from its Print/Send/LimitOn flags through ChengeBoolean, while
                ' Limit values are copied as they are.
                With .TotalPrint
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
        ' This is the same reference that was assigned to the ByRef dest, so a caller may use
        ' either one.
        Return dest
    End Function

    '-----------------------------------------------------------------------------------------------------------------
    '   機能：内部コード作成関数
    '   引数：source  ：変換前オブジェクト
    '   戻値：変換後オブジェクト
    '-----------------------------------------------------------------------------------------------------------------
    ' 変換のみならず追加時にも呼ぶためDestがNothingの可能性もでる。
    Public Shared Function ConvertList(ByVal source As DataObjectV40.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo _
                                       , ByRef dest As DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
        ' ConvertItem always passes Nothing, so each domain item there becomes a fresh object.
        ' Entry is copied as it is, unlike the server-entry overload further down, which converts
        ' it with ChengeBoolean.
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

    '-----------------------------------------------------------------------------------------------------------------
    '   機能：内部コードリスト作成関数
    '   引数：source  ：変換前オブジェクト
    '   戻値：変換後オブジェクト
    '-----------------------------------------------------------------------------------------------------------------
    Public Shared Function ConvertList(ByVal source As DataObjectV40.Device.UserAuth.Parameter.CServerSetting) As DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo
        ' Builds the primary server entry for ConvertItem. For each of the three known ServerType
        ' values the entry gets Index 1 and IsEntryInfo True. Its ServerName comes from the Active
        ' Directory domain, the NDS tree or the NTLM domain, and only the matching type-specific
        ' sub-object is filled. Any other ServerType returns the object as constructed;
        ' ConvertItem calls this only from its three matching cases.
        Dim dest As New DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo
        With dest
            Select Case source.ServerType
                Case "ActiveDirectory"
                    .Index = "1"
                    .IsEntryInfo = True
                    .ServerName = source.ActiveDirectoryDomain
                    .ServerType = "ActiveDirectory"
                    .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain

                    ' A Deleted flag on the new entry becomes Registered; any other flag value
                    ' stays as it is.
                    SetEditFlag(.EditFlag)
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
        Return dest
    End Function

    '-----------------------------------------------------------------------------------------------------------------
    '   機能：内部コードリスト作成関数
    '   引数：source  ：変換前オブジェクト
    '   戻値：変換後オブジェクト
    '-----------------------------------------------------------------------------------------------------------------
    Public Shared Function ConvertList(ByVal source As DataObjectV40.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo
        ' Builds one additional Active Directory server entry from a domain entry; ConvertItem's
        ' one-argument call resolves to this overload. Index keeps the source value rather than a
        ' position, and Entry goes through ChengeBoolean into IsEntryInfo.
        Dim dest As New DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo

        With dest
            .Index = source.Index
            .IsEntryInfo = CCommon.ChengeBoolean(source.Entry)
            .ServerType = "ActiveDirectory"
            .ServerName = source.ActiveDirectoryDomain
            .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
            ' Applies the same Deleted-to-Registered mapping as the primary entry.
            SetEditFlag(.EditFlag)
        End With
        Return dest
    End Function

    ''' <summary>
    ''' Maps Deleted to Registered and leaves every other value unchanged. Because the parameter is
    ''' ByRef, the change reaches the caller's argument; VB writes a ByRef argument back whether it
    ''' is a field or a property such as EditFlag.
    ''' </summary>
    Private Shared Sub SetEditFlag(ByRef enmEditFlag As DataObjectV53.Device.Common.CEnumDefine.EEditFlag)
        Select Case enmEditFlag
            Case DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Deleted
                enmEditFlag = DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Registered
        End Select
    End Sub

End Class
End Namespace
