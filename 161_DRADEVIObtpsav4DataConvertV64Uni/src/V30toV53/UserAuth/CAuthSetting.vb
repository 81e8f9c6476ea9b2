' Converts the V30 user-authentication settings into the V53 model. ConvertItem walks the source
' section by section (common mode, auth mode with its server settings, track mode and public
' user), turning V30 string flags into Booleans through CCommon.ChengeBoolean and deriving the V53
' "All"/"BlackOnly"/"Off" function-limit strings. For server authentication it also builds a list
' of twenty authentication-server entries through the ConvertList overloads, and SetEditFlag
' adjusts the edit flag of each converted entry. The IsMonochrome argument decides how the public
' user's print, print-send and copy limits are derived.
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine
Imports DRADEVIO.bt.psa.v4.DataConvertV64.UnityToUnity.V30toV53.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV53
Imports DRADEVIO.bt.psa.v3.DataObjectV30
Imports V30 = DRADEVIO.bt.psa.v3.DataObjectV30
Imports V53 = DRADEVIO.bt.psa.v4.DataObjectV53

Namespace V30toV53.UserAuth
    Public Class CAuthSetting


        ''' <summary>
        ''' Fills dest, creating it when the caller passes Nothing, and returns that same object, so
        ''' callers may use either the ByRef argument or the result. The source and each of its
        ''' nested V30 settings are read without Nothing checks, so each must be present.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As V30.Device.UserAuth.CAuthSetting, _
                                           ByRef dest As V53.Device.UserAuth.CAuthSetting, _
                                           ByVal IsMonochrome As Boolean) As V53.Device.UserAuth.CAuthSetting

            ' One loop counter serves the domain copy, the server-list build and the blank
            ' padding; each For loop resets it.
            Dim intIndex As Integer

            If dest Is Nothing Then
                dest = New V53.Device.UserAuth.CAuthSetting
            End If

            ' The edit flag goes through CCommon.GetEditFlag, so a V30 value outside the seven
            ' known ones becomes the V53 enum's default.
            With dest
                'editflag
                .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)


                With .CommonMode


                    .LimitAction = source.CommonMode.LimitAction
                    ' V30 stores these switches as strings; an empty or missing value becomes
                    ' False instead of raising.
                    .IsNoAuthPrintOn = Common.CCommon.ChengeBoolean(source.CommonMode.NoAuthPrintOn)
                    .IsNoAuthPullScanOn = Common.CCommon.ChengeBoolean(source.CommonMode.NoAuthPullScanOn)

                End With

                With .AuthMode


                    ' The auth type is captured here so the server-list build further down can
                    ' test for "Server" from inside the nested With blocks.
                    Dim selectAuthtype As String = source.AuthMode.AuthType

                    .AuthType = source.AuthMode.AuthType
                    .IsListOn = Common.CCommon.ChengeBoolean(source.AuthMode.ListOn)
                    .AssignedAuthUser = source.AuthMode.AssignedAuthUser
                    .IsPublicUser = Common.CCommon.ChengeBoolean(source.AuthMode.PublicUser)
                    .IsBoxAdmin = Common.CCommon.ChengeBoolean(source.AuthMode.BoxAdmin)

                    '認証サーバ
                    'Serverの項目
                    With .ServerSetting


                        '機能制限
                        With .FunctionLimit
                            ' The V30 string flags fill the Boolean Is* fields. The "2" strings
                            ' below come from the source's own Is* properties, with True giving
                            ' "All" and False giving "Off", so server settings never get
                            ' "BlackOnly".
                            .IsEnablePrint = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrint)
                            .IsEnableScan = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableScan)
                            .IsEnableFaxSend = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend)
                            .IsEnableCopy = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableCopy)
                            .IsEnablePrintSend = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend)
                            .IsEnableBox = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableBox)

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

                        End With ' source.AuthMode.ServerSetting.FunctionLimit

                        ' These connection fields are copied verbatim for every auth type, not
                        ' only when the type is "Server".
                        .ServerType = source.AuthMode.ServerSetting.ServerType
                        .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
                        .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
                        .NdsTree = source.AuthMode.ServerSetting.NdsTree
                        .NdsContext = source.AuthMode.ServerSetting.NdsContext
                        .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword
                        .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain

                        ' The domain list is copied in full whatever the auth type, without the
                        ' 19-domain cap that the server list applies below.
                        .ActiveDirectoryDomainInfoList = New V53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList
                        ' ActiveDirectoryDomainInfoListの数だけ、複製する
                        For intIndex = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                            ' Uses the ByRef overload with Nothing, so each entry is a new V53
                            ' object carrying the source's Index, Entry and domain unchanged.
                            .ActiveDirectoryDomainInfoList.Add(CAuthSetting.ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(intIndex), Nothing))
                        Next

                        Dim [type] As String

                        ' 1つは、ドメインコントローラ用なので、
                        Dim intListNumberIndex As Integer = 1

                        ' The server list is replaced with an empty one, so any entries an
                        ' existing dest already held are discarded.
                        .AuthenticationServerInfoList = New V53.Device.UserAuth.Parameter.CAuthenticationServerInfoList

                        ' Only the "Server" auth type adds real entries. Any other type leaves
                        ' intListNumberIndex at 1, so the padding below adds twenty blank entries
                        ' with Index "1" to "20".
                        If selectAuthtype = "Server" Then
                            ';Is Server(DC Or NDS Or NTLM)
                            [type] = source.AuthMode.ServerSetting.ServerType
                            ' An unknown ServerType under "Server" matches none of these branches
                            ' and, like other auth types, ends with twenty blank entries. For
                            ' ActiveDirectory, DefaultServer takes the default domain name, while
                            ' Nds and Ntlm set it to "1", the Index of their single entry.
                            If [type] = "ActiveDirectory" Then
                                ';Is DC(ドメインコントローラ)
                                .DefaultServer = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain

                                '1つ目の項目を*複製する
                                .AuthenticationServerInfoList.Add(CAuthSetting.ConvertList(source.AuthMode.ServerSetting))

                                intListNumberIndex = 2  '*一つ目は複製した。

                                ' 20件まで。。。
                                ' ActiveDirectoryDomainInfoListの数だけ、複製する
                                For intIndex = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                                    ' intIndex starts at 0, so only the first 19 domains
                                    ' (positions 0 to 18) are added, keeping the list at 20 with
                                    ' the primary entry. For example, 25 domains drop positions 19
                                    ' to 24 and leave intListNumberIndex at 21, so no padding
                                    ' follows.
                                    If intIndex < 19 Then
                                        ' もし、20行以上あったら、切り捨て・・・
                                        ' '* 2行目からはここで追加する。。
                                        .AuthenticationServerInfoList.Add( _
                                                CAuthSetting.ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(intIndex)))
                                        intListNumberIndex = intListNumberIndex + 1
                                    End If
                                Next

                            ElseIf [type] = "Nds" Then ''Is NDS
                                ':ドメインコントローラーではない場合は１５件には満たないので
                                '* もし、Serverの場合は
                                .DefaultServer = "1"
                                ' Nds and Ntlm add one server entry, so the padding then fills
                                ' positions 2 to 20 with blanks.
                                .AuthenticationServerInfoList.Add(CAuthSetting.ConvertList(source.AuthMode.ServerSetting))
                                intListNumberIndex = 2
                            ElseIf [type] = "Ntlm" Then ''Is NTLM
                                .DefaultServer = "1"
                                .AuthenticationServerInfoList.Add(CAuthSetting.ConvertList(source.AuthMode.ServerSetting))
                                intListNumberIndex = 2
                            End If

                        End If

                        ' Adds blank entries with Index from intListNumberIndex through 20. For
                        ' example, three domains give intListNumberIndex 5, so 16 blanks follow
                        ' and the list holds 1 + 3 + 16 = 20 entries. Nothing is added once the
                        ' index passes 20.
                        If intListNumberIndex <= 20 Then
                            ' Blank entries take their position as Index, unlike the domain
                            ' entries above, which keep the source's own Index.
                            For intIndex = intListNumberIndex To 20
                                Dim objTmpAuthenticationServerInfo As New V53.Device.UserAuth.Parameter.CAuthenticationServerInfo
                                objTmpAuthenticationServerInfo.Index = intIndex.ToString
                                .AuthenticationServerInfoList.Add(objTmpAuthenticationServerInfo)
                            Next
                        End If

                    End With
                End With

                ''TrackMode
                With .TrackMode
                    ' Only the track type is carried over from the track mode.
                    .TrackType = source.TrackMode.TrackType
                End With

                'Public User
                With .PublicUserSetting
                    ' The public user's identity, password and track fields are copied as they
                    ' are, with no conversion.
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

                        ' ColorSendを見てEnableFaxSend2を設定する
                        If source.PublicUserSetting.FunctionLimit.IsEnableFaxSend Then
                            ' Fax send and scan do not depend on IsMonochrome: an enabled function
                            ' gives "All" when the source allows colour send and "BlackOnly" when
                            ' it does not.
                            If source.PublicUserSetting.ColorSend.IsSend Then .EnableFaxSend2 = "All" Else .EnableFaxSend2 = "BlackOnly"
                        Else
                            .EnableFaxSend2 = "Off"
                        End If

                        ' ColorSendを見てEnableScan2を設定する
                        If source.PublicUserSetting.FunctionLimit.IsEnableScan Then
                            If source.PublicUserSetting.ColorSend.IsSend Then .EnableScan2 = "All" Else .EnableScan2 = "BlackOnly"
                        Else
                            .EnableScan2 = "Off"
                        End If


                        ' On a colour machine, print, print send and copy each become "All" when
                        ' colour printing is allowed, "BlackOnly" when only black-and-white
                        ' printing is allowed, and "Off" when the function is disabled. If the
                        ' function is enabled but neither print kind is allowed, the Enable*2
                        ' value is never assigned and keeps whatever dest already held.
                        If IsMonochrome = False Then
                            ' Color機の場合
                            ' FunctionLimitを見てEnablePrintSend2を設定する
                            ' ' Print関連はColorPrint, BwPrintを見てEnableXxxxxx2をあらかじめ設定する
                            If source.PublicUserSetting.FunctionLimit.IsEnablePrint Then
                                ' For example, IsEnablePrint True, ColorPrint.IsPrint False and
                                ' BwPrint.IsPrint True give EnablePrint2 "BlackOnly".
                                If source.PublicUserSetting.ColorPrint.IsPrint Then
                                    .EnablePrint2 = "All"
                                ElseIf source.PublicUserSetting.BwPrint.IsPrint Then
                                    .EnablePrint2 = "BlackOnly"
                                End If
                            Else
                                .EnablePrint2 = "Off"
                            End If
                            If source.PublicUserSetting.FunctionLimit.IsEnablePrintSend Then
                                If source.PublicUserSetting.ColorPrint.IsPrint Then
                                    .EnablePrintSend2 = "All"
                                ElseIf source.PublicUserSetting.BwPrint.IsPrint Then
                                    .EnablePrintSend2 = "BlackOnly"
                                End If
                            Else
                                .EnablePrintSend2 = "Off"
                            End If

                            If source.PublicUserSetting.FunctionLimit.IsEnableCopy Then
                                If source.PublicUserSetting.ColorPrint.IsPrint Then
                                    .EnableCopy2 = "All"
                                ElseIf source.PublicUserSetting.BwPrint.IsPrint Then
                                    .EnableCopy2 = "BlackOnly"
                                End If
                            Else
                                .EnableCopy2 = "Off"
                            End If

                        Else
                            ' Monochrome機の場合
                            If source.PublicUserSetting.FunctionLimit.IsEnableCopy Then
                                ' A monochrome machine ignores the colour and black-and-white
                                ' print settings, so each enabled function maps straight to "All"
                                ' and each disabled one to "Off".
                                .EnableCopy2 = "All"
                            Else
                                .EnableCopy2 = "Off"
                            End If


                            If source.PublicUserSetting.FunctionLimit.IsEnablePrint Then
                                .EnablePrint2 = "All"
                            Else
                                .EnablePrint2 = "Off"
                            End If

                            If source.PublicUserSetting.FunctionLimit.IsEnablePrintSend Then
                                .EnablePrintSend2 = "All"
                            Else
                                .EnablePrintSend2 = "Off"
                            End If
                        End If

                    End With


                    'Print枚数制限
                    With .TotalPrint
                        ' The Enable*2 decisions above read the source's Is* properties, not the
                        ' dest values set from here on, so the order of these With blocks does not
                        ' change the result.
                        .Limit = source.PublicUserSetting.TotalPrint.Limit
                        .IsLimitOn = Common.CCommon.ChengeBoolean(source.PublicUserSetting.TotalPrint.LimitOn)
                    End With

                    'Bw
                    With .BwPrint
                        ' Limits are copied unchanged; only the on/off switches go through
                        ' ChengeBoolean, so an empty switch means off.
                        .IsLimitOn = CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.LimitOn)
                        .IsPrint = CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.Print)
                        .Limit = source.PublicUserSetting.BwPrint.Limit
                    End With

                    'Clolor
                    With .ColorPrint
                        .IsLimitOn = CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.LimitOn)
                        .IsPrint = CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.Print)
                        .Limit = source.PublicUserSetting.ColorPrint.Limit
                    End With

                    With .ColorSend

                        ' Only the send switch is carried over for colour send.
                        .IsSend = CCommon.ChengeBoolean(source.PublicUserSetting.ColorSend.Send)

                    End With

                End With

            End With

            Return dest

        End Function



        ''' <summary>
        ''' ActiveDirectoryDomainInfo
        ''' </summary>
        ''' <remarks></remarks>
        Public Shared Function ConvertList(ByVal source As V30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, _
                                         ByRef dest As V53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As V53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

            ' Creates dest when it is Nothing, as ConvertItem does, then copies Index, Entry and
            ' the domain as they are; Entry is not passed through ChengeBoolean here, unlike in
            ' the overload that builds a server entry.
            If dest Is Nothing Then
                dest = New V53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            End If
            With dest
                .Index = source.Index
                .Entry = source.Entry
                .ActiveDirectoryDomain = source.ActiveDirectoryDomain
            End With

            Return dest
        End Function

        ''' <summary>
        ''' Builds the primary authentication-server entry from the single server described in
        ''' ServerSetting, with Index "1" and IsEntryInfo True. A ServerType other than
        ''' ActiveDirectory, Nds or Ntlm matches no case, so a new entry comes back with none of
        ''' these fields set.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As V30.Device.UserAuth.Parameter.CServerSetting) As V53.Device.UserAuth.Parameter.CAuthenticationServerInfo

            Dim dest As New V53.Device.UserAuth.Parameter.CAuthenticationServerInfo

            With dest
                ' ServerName takes the value that identifies the server for each type: the domain
                ' for ActiveDirectory and Ntlm, and the tree for Nds, whose tree and context are
                ' also copied into NdsInfo.
                Select Case source.ServerType
                    Case "ActiveDirectory" ' ドメインコントローラ
                        .Index = "1"
                        .IsEntryInfo = True
                        .ServerName = source.ActiveDirectoryDomain
                        .ServerType = "ActiveDirectory"
                        .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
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

        ''' <summary>
        ''' CActiveDirectoryDomainInfoをCAuthenticationServerInfoに変換する。
        ''' </summary>
        ''' <param name="source"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertList(ByVal source As V30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As V53.Device.UserAuth.Parameter.CAuthenticationServerInfo
            ' Turns one domain of the domain list into an ActiveDirectory server entry. It keeps
            ' the source's Index rather than its position in the list, and Entry goes through
            ' ChengeBoolean.
            Dim ret As New V53.Device.UserAuth.Parameter.CAuthenticationServerInfo
            With ret
                .Index = source.Index
                .IsEntryInfo = Common.CCommon.ChengeBoolean(source.Entry)
                .ServerType = "ActiveDirectory"
                .ServerName = source.ActiveDirectoryDomain
                .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
                SetEditFlag(.EditFlag)
            End With

            Return ret

        End Function

        ''' <summary>
        ''' EditFlagを1にする 
        ''' </summary>
        ''' <param name="enmEditFlag"></param>
        ''' <remarks></remarks>
        Private Shared Sub SetEditFlag(ByRef enmEditFlag As V53.Device.Common.CEnumDefine.EEditFlag)

            ' Only a Modified flag changes, becoming Appended; every other value passes through
            ' unchanged. The parameter is ByRef, so callers pass the entry's EditFlag and the new
            ' value is written back to it.
            Select Case enmEditFlag
                Case V53.Device.Common.CEnumDefine.EEditFlag.Modified
                    enmEditFlag = V53.Device.Common.CEnumDefine.EEditFlag.Appended
                Case Else
            End Select

        End Sub


    End Class
End Namespace
