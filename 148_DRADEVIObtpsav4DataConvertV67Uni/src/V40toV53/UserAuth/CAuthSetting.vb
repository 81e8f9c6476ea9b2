' Converts a V40 user-authentication setting into its V53 form, returning a V53 object whose
' fields are copied or derived from the source. ConvertItem walks the source top-down through
' CommonMode, AuthMode, TrackMode and PublicUserSetting. It calls the ConvertList overloads to
' turn Active Directory entries and server settings into V53 list items. It then pads the V53
' authentication server list with blank entries up to index 20. Each converted server entry goes
' through SetEditFlag, which turns a Registered flag into Appended.
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common
Imports CCommon = DRADEVIO.bt.psa.v4.DataConvertV67.UnityToUnity.V40toV53.Common.CCommon

Namespace V40toV53.UserAuth

    ''' <summary>
    ''' Only shared members, so nothing is kept between conversions; every call works solely on the
    ''' source and dest it is given.
    ''' </summary>
    Public Class CAuthSetting
        '-----------------------------------------------------------------------------------------------------------------------------
        '   MethodName      : Function ConvertItem(ByVal source As DataObjectV40.Device.UserAuth.CAuthSetting, ByRef dest As DataObjectV53.Device.UserAuth.CAuthSetting) As DataObjectV53.Device.UserAuth.CAuthSetting
        '
        '   Summary         : V40の情報をV53形式に変換
        '
        '   Parameters(in)  :  ByVal source( DataObjectV40.Device.UserAuth.CAuthSetting() )     :Need To Change Class
        '   Parameters(out) :  ByRef   dest ( DataObjectV53.Device.UserAuth.CAuthSetting )       :Changed Class
        '
        '   Return          : Dest
        '-----------------------------------------------------------------------------------------------------------------------------
        Public Shared Function ConvertItem(ByVal source As DataObjectV40.Device.UserAuth.CAuthSetting, ByRef dest As DataObjectV53.Device.UserAuth.CAuthSetting) As DataObjectV53.Device.UserAuth.CAuthSetting

            Dim i As Integer
            ' Keeps the source AuthType for the Select Case further down, which decides whether
            ' any server entries are built before the blank padding.
            Dim temp As String

            'Transfer pointer
            If (dest Is Nothing) Then
                ' Because dest is ByRef, a newly created object also replaces the caller's Nothing
                ' variable; a non-null dest is filled in place, and any member not assigned below
                ' keeps its earlier value.
                dest = New DataObjectV53.Device.UserAuth.CAuthSetting
            End If

            With dest
                'Common Information
                .EditFlag = CCommon.GetEditFlag(source.EditFlag)

                'CommonMode
                With .CommonMode
                    .LimitAction = source.CommonMode.LimitAction
                    ' The V40 flags pass through CCommon.ChengeBoolean to become the V53 Is*
                    ' booleans; the same pattern repeats for every flag converted this way below.
                    .IsNoAuthPrintOn = CCommon.ChengeBoolean(source.CommonMode.NoAuthPrintOn)
                    .IsNoAuthPullScanOn = CCommon.ChengeBoolean(source.CommonMode.NoAuthPullScanOn)
                End With

                'AuthMode
                With .AuthMode
                    ' Saved here because the AuthType value later chooses whether the server list
                    ' is built from ServerSetting or left entirely as blank padding.
                    temp = source.AuthMode.AuthType                        '付加処理用に一時退避
                    .AuthType = source.AuthMode.AuthType
                    .IsListOn = CCommon.ChengeBoolean(source.AuthMode.ListOn)
                    .AssignedAuthUser = source.AuthMode.AssignedAuthUser
                    .IsPublicUser = CCommon.ChengeBoolean(source.AuthMode.PublicUser)
                    .IsBoxAdmin = CCommon.ChengeBoolean(source.AuthMode.BoxAdmin)
                    'ServerSetting
                    With .ServerSetting
                        'FunctionLimit
                        With .FunctionLimit
                            .IsEnablePrint = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrint)
                            .IsEnableScan = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableScan)
                            .IsEnableFaxSend = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend)
                            .IsEnableCopy = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableCopy)
                            .IsEnablePrintSend = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend)
                            .IsEnableBox = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableBox)
                            ' These two members are copied as they stand, without going through
                            ' CCommon.ChengeBoolean like the flags above them.
                            .IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb
                            .IsEnableAddressManualInput = source.AuthMode.ServerSetting.FunctionLimit.IsEnableAddressManualInput

                            'V40用にデフォルト値を追加
                            If (source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = True) Then
                                ' For the server-side limits, each *2 value depends only on the
                                ' matching source IsEnable* flag and can only be "All" or "Off";
                                ' there is no "BlackOnly" here, unlike the public user block
                                ' below.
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
                        ' Plain server fields are copied as-is, so the V53 object still carries
                        ' the flat V40 domain data next to the new per-server list.
                        .ServerType = source.AuthMode.ServerSetting.ServerType
                        .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
                        .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
                        .NdsTree = source.AuthMode.ServerSetting.NdsTree
                        .NdsContext = source.AuthMode.ServerSetting.NdsContext
                        .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword
                        .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain

                        'ActiveDirectoryDomainInfoList
                        .ActiveDirectoryDomainInfoList = New DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList
                        ' The list is replaced with a new one on every call, so whatever a reused
                        ' dest held before is discarded. Each item goes through the two-argument
                        ' ConvertList with Nothing, which yields a fresh V53 domain entry.
                        For i = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                            .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Item(i), Nothing))
                        Next

                        ' Holds the next free server index. It starts at 1 and becomes 2 once a
                        ' head entry is added, then goes up by one for each extra AD entry, and
                        ' the padding loop starts from it.
                        Dim nUnitIndex As Integer = 1
                        'AuthenticationServerInfo
                        .AuthenticationServerInfoList = New DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfoList
                        Select Case temp
                            Case "Server"
                                ' Only the three known ServerType values add a head entry. For any
                                ' other value, or when AuthType is not "Server", nUnitIndex stays
                                ' 1 and the list is 20 blank entries indexed "1" to "20".
                                Select Case source.AuthMode.ServerSetting.ServerType
                                    Case "ActiveDirectory"
                                        '旧デフォルトserverをリスト先頭に
                                        .DefaultServer = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
                                        ' The head entry comes from the flat ServerSetting through
                                        ' the CServerSetting overload, which gives it Index "1".
                                        .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                        nUnitIndex = 2
                                        '旧追加用リストを後ろに付加
                                        For i = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                                            ' The check allows at most 19 extra entries, so with
                                            ' the head the list never holds more than 20. Example:
                                            ' with 25 domain entries, items 0 to 18 are added and
                                            ' nUnitIndex ends at 21, so no padding is added.
                                            If (i < 19) Then    '規定数に達してしまった場合、これ以降に登録されているAD情報は無視。
                                                ' Extra entries keep the Index from their source
                                                ' entry, not nUnitIndex; nUnitIndex only counts them
                                                ' so the padding starts after them.
                                                .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Item(i)))
                                                nUnitIndex += 1
                                            End If
                                        Next
                                    Case "Nds"
                                        'リストの先頭に移動 + デフォルトサーバーに設定
                                        .DefaultServer = "1"
                                        .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                        nUnitIndex = 2
                                    Case "Ntlm"
                                        'リストの先頭に移動 + デフォルトサーバーに設定
                                        .DefaultServer = "1"
                                        .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                        nUnitIndex = 2
                                End Select
                        End Select
                        '20件登録されていなければ追加
                        If (nUnitIndex <= 20) Then
                            ' Example: ActiveDirectory with 3 domain entries leaves nUnitIndex at
                            ' 5, so blank entries "5" to "20" are added (16 of them), giving 20
                            ' entries in all. With NDS or NTLM, entries "2" to "20" are added.
                            For i = nUnitIndex To 20
                                ' A new object on each pass, so every padded slot is a separate
                                ' instance; only Index is set, and the rest keep the
                                ' CAuthenticationServerInfo defaults.
                                Dim v53Buf As New DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo
                                v53Buf.Index = i.ToString()
                                .AuthenticationServerInfoList.Add(v53Buf)
                            Next
                        End If
                    End With
                End With


                '他のマルチID対応情報をコピー

                'TrackMode
                With .TrackMode
                    ' Only TrackType is carried over from TrackMode.
                    .TrackType = source.TrackMode.TrackType
                End With

                'PublicUserSetting
                With .PublicUserSetting
                    ' Public user identity and tracking fields are copied one for one with no
                    ' conversion.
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

                    'FunctionLimit
                    With .FunctionLimit
                        .IsEnablePrint = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrint)
                        .IsEnableScan = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableScan)
                        .IsEnablePrintSend = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrintSend)
                        .IsEnableCopy = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableCopy)
                        .IsEnableFaxSend = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableFaxSend)
                        .IsEnableBox = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableBox)
                        .IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb
                        .IsEnableAddressManualInput = source.PublicUserSetting.FunctionLimit.IsEnableAddressManualInput

                        'V40用にデフォルト値を追加
                        If (source.PublicUserSetting.FunctionLimit.IsEnablePrint = True) Then
                            ' Colour printing takes priority: if both colour and black-and-white
                            ' print are allowed, the value is "All". If print is enabled but
                            ' neither IsPrint is true, EnablePrint2 is not assigned here and keeps
                            ' its current value.
                            If (source.PublicUserSetting.ColorPrint.IsPrint = True) Then
                                .EnablePrint2 = "All"
                            ElseIf (source.PublicUserSetting.BwPrint.IsPrint = True) Then
                                .EnablePrint2 = "BlackOnly"
                            End If
                        Else
                            .EnablePrint2 = "Off"
                        End If

                        ' Follows the same rule as EnablePrint2: colour first, then
                        ' black-and-white, otherwise left as it was.
                        If (source.PublicUserSetting.FunctionLimit.IsEnablePrintSend = True) Then
                            If (source.PublicUserSetting.ColorPrint.IsPrint = True) Then
                                .EnablePrintSend2 = "All"
                            ElseIf (source.PublicUserSetting.BwPrint.IsPrint = True) Then
                                .EnablePrintSend2 = "BlackOnly"
                            End If
                        Else
                            .EnablePrintSend2 = "Off"
                        End If

                        If (source.PublicUserSetting.FunctionLimit.IsEnableScan = True) Then
                            ' Scanning checks only ColorSend. When scan is enabled without colour
                            ' send, the value is always "BlackOnly", with no check on BwPrint.
                            If (source.PublicUserSetting.ColorSend.IsSend = True) Then
                                .EnableScan2 = "All"
                            Else
                                .EnableScan2 = "BlackOnly"
                            End If
                        Else
                            .EnableScan2 = "Off"
                        End If

                        If (source.PublicUserSetting.FunctionLimit.IsEnableCopy = True) Then
                            ' Copy uses the print flags rather than the send flags. Colour print
                            ' gives "All" and black-and-white print gives "BlackOnly"; when
                            ' neither is set, the value is left unchanged.
                            If (source.PublicUserSetting.ColorPrint.IsPrint = True) Then
                                .EnableCopy2 = "All"
                            ElseIf (source.PublicUserSetting.BwPrint.IsPrint = True) Then
                                .EnableCopy2 = "BlackOnly"
                            End If
                        Else
                            .EnableCopy2 = "Off"
                        End If

                        If (source.PublicUserSetting.FunctionLimit.IsEnableFaxSend = True) Then
                            ' Like scanning, fax send depends only on ColorSend, so enabled fax is
                            ' either "All" or "BlackOnly".
                            If (source.PublicUserSetting.ColorSend.IsSend = True) Then
                                .EnableFaxSend2 = "All"
                            Else
                                .EnableFaxSend2 = "BlackOnly"
                            End If
                        Else
                            .EnableFaxSend2 = "Off"
                        End If
                    End With

                    'TotalPrint
                    With .TotalPrint
                        ' Each print counter pairs a Limit that is copied as-is with a LimitOn
                        ' flag converted to IsLimitOn.
                        .Limit = source.PublicUserSetting.TotalPrint.Limit
                        .IsLimitOn = CCommon.ChengeBoolean(source.PublicUserSetting.TotalPrint.LimitOn)
                    End With

                    'BwPrint
                    With .BwPrint
                        .IsLimitOn = CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.LimitOn)
                        .IsPrint = CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.Print)
                        .Limit = source.PublicUserSetting.BwPrint.Limit
                    End With

                    'ColorPrint
                    With .ColorPrint
                        .IsLimitOn = CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.LimitOn)
                        .IsPrint = CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.Print)
                        .Limit = source.PublicUserSetting.ColorPrint.Limit
                    End With

                    'ColorSend
                    With .ColorSend
                        ' Only the send permission is converted for ColorSend; there is no limit
                        ' here.
                        .IsSend = CCommon.ChengeBoolean(source.PublicUserSetting.ColorSend.Send)
                    End With

                End With

            End With

            ' Returns the same object the ByRef dest now refers to, so callers may use either one.
            Return dest

        End Function


        ''' <summary>
        ''' Used for the flat ActiveDirectoryDomainInfoList copy. It fills a given dest in place, or
        ''' creates one when dest is Nothing, and copies Entry without converting it.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As DataObjectV40.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, ByRef dest As DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            'Transfer pointer
            If (dest Is Nothing) Then
                dest = New DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            End If

            With dest
                ' Index and Entry keep their V40 values unchanged, unlike the three-argument-free
                ' overload below, which converts Entry to a boolean.
                .Index = source.Index
                .Entry = source.Entry
                .ActiveDirectoryDomain = source.ActiveDirectoryDomain
            End With

            Return dest
        End Function

        ''' <summary>
        ''' Builds the head server entry from the flat V40 ServerSetting. The ServerType string
        ''' chooses which sub-info object is filled, and the domain, tree or NTLM domain becomes
        ''' ServerName.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As DataObjectV40.Device.UserAuth.Parameter.CServerSetting) As DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo
            '変換データ準備
            Dim dest As New DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo

            With dest
                Select Case source.ServerType
                    '変換対象がADの場合
                    Case "ActiveDirectory"
                        ' Fixed at "1" so this entry is first in the list, which matches the
                        ' DefaultServer "1" set by the caller for NDS and NTLM.
                        .Index = "1"    '先頭にする
                        .IsEntryInfo = True    'リストにある場合だけADの情報を参照するので必ずあるはず。
                        .ServerName = source.ActiveDirectoryDomain
                        .ServerType = "ActiveDirectory"
                        .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
                        ' EditFlag is adjusted only in the three matched cases; in the Case Else
                        ' path the entry comes back with its defaults and no flag change.
                        SetEditFlag(.EditFlag)
                    Case "Nds"
                        .Index = "1"    '先頭にする
                        .IsEntryInfo = True    'NDS情報へ移行するので必ずあるはず。
                        .ServerType = "Nds"
                        .ServerName = source.NdsTree
                        ' NDS needs both tree and context in NdsInfo, while ServerName takes only
                        ' the tree.
                        .NdsInfo.NdsTree = source.NdsTree
                        .NdsInfo.NdsContext = source.NdsContext
                        SetEditFlag(.EditFlag)
                    Case "Ntlm"
                        .Index = "1"    '先頭にする
                        .IsEntryInfo = True    'Ntlm情報へ移行するので必ずあるはず。
                        .ServerType = "Ntlm"
                        .ServerName = source.NtlmDomain
                        ' NTLM uses its domain for both ServerName and NtlmInfo.
                        .NtlmInfo.NtlmDomain = source.NtlmDomain
                        SetEditFlag(.EditFlag)
                    Case Else
                        'ADの時と同様にIndexを変更しない場合、仕様に反して2件目以降にAD情報があってもadminが強制的に削除される
                        '(AD削除→ServerType更新→登録処理中にADドメイン参照整合性チェックが行われる)
                End Select
            End With

            Return dest
        End Function

        ''' <summary>
        ''' Converts one extra V40 AD domain entry into a V53 server entry, with ServerType fixed to
        ''' "ActiveDirectory" and the domain used both as ServerName and in ActiveDirectoryInfo.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As DataObjectV40.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo
            '変換データ準備
            Dim dest As New DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo
            With dest
                .Index = source.Index                                        'ADがリストの先頭だった場合、0のままだが
                ' Unlike the other overloads, which always set IsEntryInfo to True, this one takes
                ' it from the source Entry flag, so an AD entry that was not registered stays
                ' unregistered.
                .IsEntryInfo = CCommon.ChengeBoolean(source.Entry)
                .ServerType = "ActiveDirectory"
                .ServerName = source.ActiveDirectoryDomain
                .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain


                '追加されていない項目は仕様を参照
                SetEditFlag(.EditFlag)

            End With

            ' A new object on every call, so each list item added by ConvertItem is a separate
            ' instance.
            Return dest
        End Function

        ''' <summary>
        ''' ByRef, so the flag of the server entry is changed in place; it is called after the other
        ''' fields of that entry are set.
        ''' </summary>
        Private Shared Sub SetEditFlag(ByRef enmEditFlag As CEnumDefine.EEditFlag)
            'バージョンアップ時ADが失われるので、4（VERSION_UP）だった場合1（INSERT）に変更。
            ' 
            '※使おうとしてるものに良く似たタイミングのコードがあったので上書きの為？と考える。
            ' 
            '　１つ前の処理で、ADドメイン持つ型のセッティングデータ(V30,40,41)を変換した時と、既存客先登録(V53)を更新をかけた時とで挙動が異なり(片方NULL、片方にSorceのAD情報を持つ)、
            '　4ならV53にある既存客先情報を上書きしてしまう為、AD情報が失われてしまう。
            '　（DBだけでなく本体機器に実在する客先情報も削除するのはユーザビリティー的に認められなかった（ADもって無かったのに消されてた場合）
            'ので、新規登録 or 更新の兼用コードらしいパッチを優先してみた。（解決策としてよいかは不明）

            '4の場合、1にする
            Select Case enmEditFlag
                ' Only Registered is remapped, to Appended; every other EditFlag value is left as
                ' it is.
                Case CEnumDefine.EEditFlag.Registered
                    enmEditFlag = CEnumDefine.EEditFlag.Appended
            End Select
        End Sub
    End Class
End Namespace
