' Converts a DataObjectV32 user-authentication setting into the DataObjectV53 form. ConvertItem
' walks the common mode, auth mode, server setting, tracking and public-user sections in turn. It
' turns the old string switches into Booleans through CCommon.ChengeBoolean and derives the new
' "...2" function-limit values from the source's Boolean flags. The ConvertList overloads build
' single list entries: domain entries are copied one to one, while the main server setting and
' each domain become entries of the authentication server list. SetEditFlag is applied to every
' server-list entry built that way, and ConvertItem pads that list with blank numbered entries up
' to twenty.
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common
Imports DRADEVIO.bt.psa.v4.DataConvertV613.UnityToUnity.V32toV53.Common


Namespace V32toV53.UserAuth
    Public Class CAuthSetting
        ''' <summary>
        ''' Fills dest from source and returns it; a Nothing dest is created and, being ByRef, also
        ''' reaches the caller. An existing dest is overwritten field by field, and its two server
        ''' lists are replaced by new lists rather than appended to.
        ''' ActiveDirectoryDomainInfoListCount holds the next Index number free for padding in the
        ''' authentication server list.
        ''' </summary>
        Public Overloads Shared Function ConvertItem(ByVal source As v3.DataObjectV32.Device.UserAuth.CAuthSetting, ByRef dest As v4.DataObjectV53.Device.UserAuth.CAuthSetting) As v4.DataObjectV53.Device.UserAuth.CAuthSetting
            Dim AuthTypeBack As String
            Dim ActiveDirectoryDomainInfoListCount As Integer = 0
            Dim strServerType As String
            Dim intCount As Integer
            Dim i As Integer
            Dim objAuthenticationServerInfo As v4.DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo

            If dest Is Nothing Then
                dest = New v4.DataObjectV53.Device.UserAuth.CAuthSetting
            End If

            With dest

                .EditFlag = v4.DataConvertV613.UnityToUnity.V32toV53.Common.CCommon.GetEditFlag(source.EditFlag)

                With .CommonMode
                    .LimitAction = source.CommonMode.LimitAction
                    .IsNoAuthPrintOn = CCommon.ChengeBoolean(source.CommonMode.NoAuthPrintOn)
                    .IsNoAuthPullScanOn = CCommon.ChengeBoolean(source.CommonMode.NoAuthPullScanOn)
                End With

                With .AuthMode
                    ' The source auth type is kept aside in AuthTypeBack; only the value "Server"
                    ' later adds real entries to the authentication server list.
                    AuthTypeBack = source.AuthMode.AuthType
                    .AuthType = source.AuthMode.AuthType
                    .IsListOn = CCommon.ChengeBoolean(source.AuthMode.ListOn)
                    .AssignedAuthUser = source.AuthMode.AssignedAuthUser

                    .IsPublicUser = CCommon.ChengeBoolean(source.AuthMode.PublicUser)
                    .IsBoxAdmin = CCommon.ChengeBoolean(source.AuthMode.BoxAdmin)

                    With .ServerSetting

                        With .FunctionLimit
                            ' The old string switches become Booleans, and an empty or Nothing
                            ' value reads as False.
                            .IsEnablePrint = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrint)
                            .IsEnableScan = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableScan)
                            .IsEnableFaxSend = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend)
                            .IsEnableCopy = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableCopy)
                            .IsEnablePrintSend = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend)
                            .IsEnableBox = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableBox)
                            ' IsEnableScanToUsb is already Boolean on the source side and is
                            ' copied as it is.
                            .IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb

                            ' The server-side "...2" fields have two states. They are read from
                            ' the source's Boolean IsEnable... flags, not from the string
                            ' Enable... fields converted above: True gives "All" and False gives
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


                        .ServerType = source.AuthMode.ServerSetting.ServerType
                        .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
                        .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
                        .NdsTree = source.AuthMode.ServerSetting.NdsTree
                        .NdsContext = source.AuthMode.ServerSetting.NdsContext
                        .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword

                        .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain

                        ' The domain list is rebuilt from scratch and copied in full, with no cap
                        ' on length, through the ConvertList overload that keeps the domain entry
                        ' type.
                        .ActiveDirectoryDomainInfoList = New v4.DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList
                        For intCount = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                            .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(intCount), Nothing))
                        Next
                        ' At this point slot 1 is the first free Index in the server list; the
                        ' Server branch below raises the count past the entries it adds.
                        ActiveDirectoryDomainInfoListCount = 1

                        .AuthenticationServerInfoList = New v4.DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfoList

                        ' Only the "Server" auth type adds real entries. For any other auth type,
                        ' or a server type outside the three cases, the list stays empty and
                        ' padding fills all slots 1 to 20.
                        If AuthTypeBack = "Server" Then        'v3.2.2.uからv4.0.0.uに変更

                            Select Case source.AuthMode.ServerSetting.ServerType
                                Case "ActiveDirectory"
                                    ' ActiveDirectory uses the default domain name as its default
                                    ' server. The primary entry takes slot 1, then at most 19
                                    ' domain entries follow (intCount 0 to 18), so the count ends
                                    ' at 2 plus the number added, at most 21. For example, 3
                                    ' domains give 5, and padding then fills 5 to 20.
                                    .DefaultServer = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
                                    .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                    ActiveDirectoryDomainInfoListCount = 2
                                    For intCount = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                                        If intCount < 19 Then
                                            .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(intCount)))
                                            ActiveDirectoryDomainInfoListCount = ActiveDirectoryDomainInfoListCount + 1
                                        End If
                                    Next
                                Case "Nds"
                                    ' NDS and NTLM add only the single primary entry, so the
                                    ' default server is fixed at "1" and padding starts at index
                                    ' 2.
                                    .DefaultServer = "1"
                                    .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                    ActiveDirectoryDomainInfoListCount = 2
                                Case "Ntlm"
                                    .DefaultServer = "1"
                                    .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                    ActiveDirectoryDomainInfoListCount = 2

                            End Select

                        End If       'v3.2.2.uからv4.0.0.uに変更

                        ' Pads with blank entries whose Index runs from the count up to 20, so
                        ' every branch ends with twenty entries. For n added domains, 1 + n + (20
                        ' - (2 + n) + 1) = 20. Only when 19 domains were added does the count
                        ' reach 21, and the loop is skipped with the list already at twenty.
                        If ActiveDirectoryDomainInfoListCount <= 20 Then
                            For i = ActiveDirectoryDomainInfoListCount To 20
                                objAuthenticationServerInfo = New v4.DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo
                                objAuthenticationServerInfo.Index = i.ToString
                                .AuthenticationServerInfoList.Add(objAuthenticationServerInfo)
                            Next
                        End If

                    End With

                End With

                .TrackMode.TrackType = source.TrackMode.TrackType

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
                        .IsEnablePrint = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrint)
                        .IsEnableScan = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableScan)
                        .IsEnablePrintSend = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrintSend)
                        .IsEnableCopy = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableCopy)
                        .IsEnableFaxSend = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableFaxSend)
                        .IsEnableBox = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableBox)
                        .IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb

                        'FunctionLimit追加
                        'モノクロのみ(mono only)を追加する対応
                        'V52は値を保持しているが旧版の操作画面は常に無効表示になっている。
                        'V60移行時エラーにならないように変換プログラムの修正
                        If source.PublicUserSetting.FunctionLimit.IsEnablePrint = True Then
                            'カラープリントがOnの場合All
                            'カラープリントがOff,モノクロプリントがOnの場合monochrome only
                            If source.PublicUserSetting.ColorPrint.IsPrint = True Then
                                ' For public users the "...2" fields have three states and come
                                ' from the source's Boolean flags. With IsEnablePrint off the
                                ' field is "Off". With it on, ColorPrint.IsPrint gives "All", and
                                ' BwPrint.IsPrint alone gives "BlackOnly". With neither set,
                                ' EnablePrint2 is left untouched and keeps whatever value dest
                                ' already had.
                                .EnablePrint2 = "All"
                            Else
                                If source.PublicUserSetting.BwPrint.IsPrint = True Then
                                    .EnablePrint2 = "BlackOnly"
                                End If
                            End If
                        Else
                            .EnablePrint2 = "Off"
                        End If
                        If source.PublicUserSetting.FunctionLimit.IsEnablePrintSend = True Then
                            If source.PublicUserSetting.ColorPrint.IsPrint = True Then
                                ' Print send follows the same colour then black-and-white test as
                                ' print, including leaving the field untouched when neither is on.
                                .EnablePrintSend2 = "All"
                            Else
                                If source.PublicUserSetting.BwPrint.IsPrint = True Then
                                    .EnablePrintSend2 = "BlackOnly"
                                End If
                            End If
                        Else
                            .EnablePrintSend2 = "Off"
                        End If
                        If source.PublicUserSetting.FunctionLimit.IsEnableScan = True Then
                            If source.PublicUserSetting.ColorSend.IsSend = True Then
                                ' Unlike print, scan checks only ColorSend.IsSend and always sets
                                ' a value, falling back to "BlackOnly".
                                .EnableScan2 = "All"
                            Else
                                '白黒送信がoff,色送信がOFFの場合も
                                '白黒送信がOn、色送信がOffの場合も
                                '旧版はcheckboxだった為monochrome onlyの表示はない
                                .EnableScan2 = "BlackOnly"
                            End If
                        Else
                            .EnableScan2 = "Off"
                        End If
                        If source.PublicUserSetting.FunctionLimit.IsEnableCopy = True Then
                            If source.PublicUserSetting.ColorPrint.IsPrint = True Then
                                ' Copy is gated on the print colour flags rather than a send flag.
                                ' Like print, it leaves EnableCopy2 unchanged when neither colour
                                ' nor black-and-white print is on.
                                .EnableCopy2 = "All"
                            Else
                                If source.PublicUserSetting.BwPrint.IsPrint = True Then
                                    .EnableCopy2 = "BlackOnly"
                                End If
                            End If
                        Else
                            .EnableCopy2 = "Off"
                        End If
                        If source.PublicUserSetting.FunctionLimit.IsEnableFaxSend = True Then
                            If source.PublicUserSetting.ColorSend.IsSend = True Then
                                ' Fax send mirrors scan: ColorSend.IsSend gives "All", and
                                ' otherwise the value is "BlackOnly".
                                .EnableFaxSend2 = "All"
                            Else
                                .EnableFaxSend2 = "BlackOnly"
                            End If
                        Else
                            .EnableFaxSend2 = "Off"
                        End If
                    End With

                    With .TotalPrint
                        ' Limits are copied unchanged; only the on/off strings are converted.
                        .Limit = source.PublicUserSetting.TotalPrint.Limit
                        .IsLimitOn = CCommon.ChengeBoolean(source.PublicUserSetting.TotalPrint.LimitOn)
                    End With

                    With .BwPrint
                        .IsLimitOn = CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.LimitOn)
                        ' These converted IsPrint values are written after the "...2" fields were
                        ' derived. Those derivations read the source's own Boolean IsPrint, not
                        ' these strings, so the order does not change them.
                        .IsPrint = CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.Print)
                        .Limit = source.PublicUserSetting.BwPrint.Limit
                    End With

                    With .ColorPrint
                        .IsLimitOn = CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.LimitOn)
                        .IsPrint = CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.Print)
                        .Limit = source.PublicUserSetting.ColorPrint.Limit
                    End With

                    'ColorSend
                    .ColorSend.IsSend = CCommon.ChengeBoolean(source.PublicUserSetting.ColorSend.Send)


                End With

            End With

            Return dest


        End Function


        ''' <summary>
        ''' Copies one domain entry field for field into a new or supplied DataObjectV53 domain
        ''' entry. Entry stays a string here, unlike in the overload that builds server-list
        ''' entries.
        ''' </summary>
        Shared Function ConvertList(ByVal source As v3.DataObjectV32.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, ByRef dest As v4.DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As v4.DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            If dest Is Nothing Then
                dest = New v4.DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            End If

            With dest
                .Index = source.Index
                .Entry = source.Entry
                .ActiveDirectoryDomain = source.ActiveDirectoryDomain
            End With
            Return dest
        End Function

        ''' <summary>
        ''' Builds the slot-1 server-list entry from the main server setting. The server name comes
        ''' from the domain, the NDS tree or the NTLM domain for ActiveDirectory, Nds or Ntlm. Any
        ''' other ServerType returns a freshly constructed entry with nothing set, though
        ''' ConvertItem calls this only for those three types.
        ''' </summary>
        Shared Function ConvertList(ByVal source As v3.DataObjectV32.Device.UserAuth.Parameter.CServerSetting) As v4.DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo
            Dim objAuthenticationServerInfo As v4.DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo
            Dim enmEditFlag As v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag

            objAuthenticationServerInfo = New v4.DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo

            With objAuthenticationServerInfo

                Select Case source.ServerType
                    Case "ActiveDirectory"
                        .Index = "1"
                        .IsEntryInfo = True
                        .ServerName = source.ActiveDirectoryDomain
                        .ServerType = "ActiveDirectory"
                        .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
                        ' The entry's current flag is read into a local, passed through
                        ' SetEditFlag (Registered becomes Appended) and written back.
                        enmEditFlag = .EditFlag
                        SetEditFlag(enmEditFlag)
                        .EditFlag = enmEditFlag

                    Case "Nds"
                        .Index = "1"
                        .IsEntryInfo = True
                        .ServerType = "Nds"
                        .ServerName = source.NdsTree
                        .NdsInfo.NdsTree = source.NdsTree
                        .NdsInfo.NdsContext = source.NdsContext
                        enmEditFlag = .EditFlag
                        SetEditFlag(enmEditFlag)
                        .EditFlag = enmEditFlag
                    Case "Ntlm"
                        .Index = "1"
                        .IsEntryInfo = True
                        .ServerType = "Ntlm"
                        .ServerName = source.NtlmDomain
                        .NtlmInfo.NtlmDomain = source.NtlmDomain
                        enmEditFlag = .EditFlag
                        SetEditFlag(enmEditFlag)
                        .EditFlag = enmEditFlag

                End Select

            End With

            Return objAuthenticationServerInfo
        End Function

        ''' <summary>
        ''' Turns one domain entry into a server-list entry. It keeps the source Index, so the slot
        ''' number comes from the source data rather than from the entry's place in ConvertItem's
        ''' loop. ServerName and the ActiveDirectory info both take the domain name.
        ''' </summary>
        Shared Function ConvertList(ByVal source As v3.DataObjectV32.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As v4.DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo
            Dim enmEditFlag As v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag
            ' Entry goes through ChengeBoolean, so the rule that empty means False applies here.
            Dim objAuthenticationServerInfo As v4.DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo =
                New v4.DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo With {.Index = source.Index,
                                                                                               .IsEntryInfo = CCommon.ChengeBoolean(source.Entry),
                                                                                               .ServerType = "ActiveDirectory",
                                                                                               .ServerName = source.ActiveDirectoryDomain}
            objAuthenticationServerInfo.ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
            enmEditFlag = objAuthenticationServerInfo.EditFlag
            SetEditFlag(enmEditFlag)
            objAuthenticationServerInfo.EditFlag = enmEditFlag
            Return objAuthenticationServerInfo
        End Function

        ''' <summary>
        ''' Replaces Registered with Appended and leaves every other flag as it was. The callers
        ''' apply it to whatever flag a newly constructed CAuthenticationServerInfo starts with.
        ''' </summary>
        Private Shared Sub SetEditFlag(ByRef enmEditFlag As v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag)

            Select Case enmEditFlag
                Case v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Registered
                    enmEditFlag = v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Appended
            End Select

        End Sub


    End Class


End Namespace
