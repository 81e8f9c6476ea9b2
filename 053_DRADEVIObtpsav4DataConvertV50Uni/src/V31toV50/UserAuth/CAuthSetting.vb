' Converts a V31 user-authentication setting object into its V50 counterpart, field by field.
' ConvertItem is the entry point. It fills or creates the V50 object and copies the common,
' authentication, tracking and public-user settings, handing list items to the ConvertList
' overloads. Switch values pass through CCommon.ChengeBoolean. The V50 function-limit strings
' ending in 2 are derived from the source's Is... flags. For server authentication it also builds
' a 20-slot authentication server list from the single V31 server setting and its Active Directory
' domain list, and SetEditFlag turns Deleted into NotRegistered on server entries built by
' ConvertList.
Imports DataObjectV31 = DRADEVIO.bt.psa.v3.DataObjectV31
Imports DRADEVIO.bt.psa.v4.DataObjectV50
Imports DRADEVIO.bt.psa.v4.DataConvertV50.UnityToUnity.V31toV50.Common

Namespace V31toV50.UserAuth

    ''' <summary>
    ''' クラス定義(CAuthSetting)
    ''' </summary>
    Public Class CAuthSetting

        ''' <summary>
        ''' dest is ByRef. When it is Nothing, a new V50 object is created and also assigned back to
        ''' the caller's variable. When it is given, its nested objects are overwritten in place and
        ''' any member not set here keeps its prior value. The source, its nested objects and dest's
        ''' nested objects (CommonMode, AuthMode, ServerSetting, FunctionLimit, PublicUserSetting
        ''' and so on) are dereferenced without checks and never created here, so a null one throws.
        ''' </summary>
        Public Shared Function ConvertItem(source As DataObjectV31.Device.UserAuth.CAuthSetting, ByRef dest As DataObjectV50.Device.UserAuth.CAuthSetting) As DataObjectV50.Device.UserAuth.CAuthSetting
            ' One counter is reused by the domain-list loop, the server-list loop and the padding
            ' loop.
            Dim idx As Integer = 0

            If dest Is Nothing Then
                dest = New DataObjectV50.Device.UserAuth.CAuthSetting
            End If

            With dest
                ' EditFlag goes through CCommon.GetEditFlag, while the server entries built below
                ' go through SetEditFlag instead.
                .EditFlag = CCommon.GetEditFlag(source.EditFlag)

                With .CommonMode
                    .LimitAction = source.CommonMode.LimitAction
                    ' Each switch value is converted to the V50 Boolean by CCommon.ChengeBoolean;
                    ' the same pattern recurs through the rest of the method.
                    .IsNoAuthPrintOn = CCommon.ChengeBoolean(source.CommonMode.NoAuthPrintOn)
                    .IsNoAuthPullScanOn = CCommon.ChengeBoolean(source.CommonMode.NoAuthPullScanOn)
                End With

                '********************認証***********************

                Dim strNudAuthenticationFoldType As String = String.Empty
                Dim firstServerIndex As Integer

                With .AuthMode
                    ' AuthType is kept in a local so the server-list section further down can
                    ' branch on it inside the nested With blocks. Only the value "Server" leads to
                    ' real server entries.
                    strNudAuthenticationFoldType = source.AuthMode.AuthType
                    .AuthType = source.AuthMode.AuthType
                    .IsListOn = CCommon.ChengeBoolean(source.AuthMode.ListOn)
                    .AssignedAuthUser = source.AuthMode.AssignedAuthUser
                    .IsPublicUser = CCommon.ChengeBoolean(source.AuthMode.PublicUser)
                    .IsBoxAdmin = CCommon.ChengeBoolean(source.AuthMode.BoxAdmin)

                    With .ServerSetting
                        '*************認証 - ユーザー制限*********************************
                        With .FunctionLimit

                            .IsEnablePrint = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrint)
                            .IsEnableScan = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableScan)
                            .IsEnableFaxSend = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend)
                            .IsEnableCopy = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableCopy)
                            .IsEnablePrintSend = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend)
                            .IsEnableBox = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableBox)

                            ' The V50 fields ending in 2 are strings derived from the source's
                            ' Boolean Is... properties, not from the values converted just above.
                            ' True gives "All" and False gives "Off". Server limits have no
                            ' "BlackOnly" case, and Box gets no such field.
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

                        '*************認証 - ユーザー制限*********************************

                        .ServerType = source.AuthMode.ServerSetting.ServerType
                        ' Server fields are copied unchanged. ConvertList(CServerSetting) reads
                        ' the same source fields again when it builds the primary server entry.
                        .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
                        .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
                        .NdsTree = source.AuthMode.ServerSetting.NdsTree
                        .NdsContext = source.AuthMode.ServerSetting.NdsContext
                        .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword
                        .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain

                        '*************Active Directory*********************

                        .ActiveDirectoryDomainInfoList = New DataObjectV50.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList
                        ' Every V31 domain entry is copied through the two-argument ConvertList.
                        ' Passing Nothing makes it allocate a fresh object each time. This list
                        ' has no 19-entry cap, unlike the server list built from the same source
                        ' below.
                        For idx = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                            .ActiveDirectoryDomainInfoList.Add(CAuthSetting.ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(idx), Nothing))
                        Next


                        '*****************V31のInitから移植************************************************
                        firstServerIndex = 1
                        ' The server list is rebuilt from scratch and always ends with 20 entries.
                        ' firstServerIndex is the next free slot number, and it stays at 1 when
                        ' nothing is mapped.
                        .AuthenticationServerInfoList = New DataObjectV50.Device.UserAuth.Parameter.CAuthenticationServerInfoList

                        ' Only Server authentication yields real entries. Any other AuthType, or a
                        ' ServerType other than the three handled, leaves firstServerIndex at 1
                        ' and DefaultServer untouched, so the list becomes 20 blank slots.
                        Select Case strNudAuthenticationFoldType
                            Case "Server"
                                Select Case source.AuthMode.ServerSetting.ServerType
                                    Case "ActiveDirectory"
                                        ' For Active Directory the default server is the default
                                        ' domain name itself, whereas Nds and Ntlm use the slot
                                        ' number "1".
                                        .DefaultServer = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
                                        .AuthenticationServerInfoList.Add(CAuthSetting.ConvertList(source.AuthMode.ServerSetting))
                                        firstServerIndex = 2
                                        For idx = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                                            ' Slot 1 holds the primary domain, so at most 19 list
                                            ' domains fit. Example: 3 domains fill slots 2 to 4
                                            ' and leave firstServerIndex at 5. With 25 domains,
                                            ' adding stops after 19 and firstServerIndex reaches
                                            ' 21. These entries carry the source Index, not the
                                            ' slot number counted here.
                                            If idx < 19 Then
                                                .AuthenticationServerInfoList.Add(CAuthSetting.ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(idx)))
                                                firstServerIndex += 1
                                            End If
                                        Next
                                    Case "Nds"
                                        .DefaultServer = "1"
                                        .AuthenticationServerInfoList.Add(CAuthSetting.ConvertList(source.AuthMode.ServerSetting))
                                        firstServerIndex = 2
                                    Case "Ntlm"
                                        .DefaultServer = "1"
                                        .AuthenticationServerInfoList.Add(CAuthSetting.ConvertList(source.AuthMode.ServerSetting))
                                        firstServerIndex = 2
                                End Select
                        End Select

                        ' Pads with blank entries, each with the slot number as its Index, up to
                        ' slot 20. Example: after Nds, slots 2 to 20 are added (19 blanks). When
                        ' firstServerIndex is 21, nothing is added. Blank entries do not pass
                        ' through SetEditFlag.
                        If firstServerIndex <= 20 Then
                            For idx = firstServerIndex To 20
                                Dim adcdiempty As New DataObjectV50.Device.UserAuth.Parameter.CAuthenticationServerInfo()
                                adcdiempty.Index = idx.ToString()
                                .AuthenticationServerInfoList.Add(adcdiempty)
                            Next
                        End If
                        '*****ここまで

                    End With
                End With


                With .TrackMode
                    .TrackType = source.TrackMode.TrackType
                End With

                '*************公共ユーザーの設定******************************************

                With .PublicUserSetting
                    .AuthNo = source.PublicUserSetting.AuthNo
                    .UserType = source.PublicUserSetting.UserType
                    .Address = source.PublicUserSetting.Address
                    .UserName = source.PublicUserSetting.UserName
                    ' Password and OverWritePassword are copied as they are, with no conversion.
                    .OverWritePassword = source.PublicUserSetting.OverWritePassword
                    .Password = source.PublicUserSetting.Password
                    .TargetTrackType = source.PublicUserSetting.TargetTrackType
                    .TrackID = source.PublicUserSetting.TrackID
                    .TrackName = source.PublicUserSetting.TrackName

                    '***********公共ユーザー - ファンクション制限****************
                    With .FunctionLimit
                        .IsEnablePrint = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrint)
                        .IsEnableScan = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableScan)
                        .IsEnablePrintSend = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrintSend)
                        .IsEnableCopy = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableCopy)
                        .IsEnableFaxSend = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableFaxSend)
                        .IsEnableBox = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableBox)


                        ' For the public user, print-type limits also depend on the source's
                        ' colour and black-and-white print permissions. When enabled,
                        ' ColorPrint.IsPrint gives "All"; otherwise BwPrint.IsPrint gives
                        ' "BlackOnly". If printing is enabled but neither permission is set, no
                        ' branch assigns EnablePrint2, so it keeps whatever dest already held.
                        ' Example: IsEnablePrint True, ColorPrint.IsPrint False and
                        ' BwPrint.IsPrint True yield "BlackOnly".
                        If source.PublicUserSetting.FunctionLimit.IsEnablePrint Then
                            If source.PublicUserSetting.ColorPrint.IsPrint Then
                                .EnablePrint2 = "All"
                            ElseIf source.PublicUserSetting.BwPrint.IsPrint Then
                                .EnablePrint2 = "BlackOnly"
                            End If
                        Else
                            .EnablePrint2 = "Off"
                        End If

                        ' Print send follows the same print-permission rule as printing, including
                        ' keeping the old value when neither colour nor black-and-white printing
                        ' is allowed.
                        If source.PublicUserSetting.FunctionLimit.IsEnablePrintSend Then
                            If source.PublicUserSetting.ColorPrint.IsPrint Then
                                .EnablePrintSend2 = "All"
                            ElseIf source.PublicUserSetting.BwPrint.IsPrint Then
                                .EnablePrintSend2 = "BlackOnly"
                            End If
                        Else
                            .EnablePrintSend2 = "Off"
                        End If

                        ' Scan and fax send depend only on ColorSend, so an enabled function
                        ' always gets a value: "All" with colour sending, otherwise "BlackOnly".
                        If source.PublicUserSetting.FunctionLimit.IsEnableScan Then
                            If source.PublicUserSetting.ColorSend.IsSend Then
                                .EnableScan2 = "All"
                            Else
                                .EnableScan2 = "BlackOnly"
                            End If
                        Else
                            .EnableScan2 = "Off"
                        End If


                        ' Copy uses the print permissions, not the send one, and keeps the old
                        ' value in the same case as printing.
                        If source.PublicUserSetting.FunctionLimit.IsEnableCopy Then
                            If source.PublicUserSetting.ColorPrint.IsPrint Then
                                .EnableCopy2 = "All"
                            ElseIf source.PublicUserSetting.BwPrint.IsPrint Then
                                .EnableCopy2 = "BlackOnly"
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
                    '***********公共ユーザー - ファンクション制限****************

                    With .TotalPrint
                        .Limit = source.PublicUserSetting.TotalPrint.Limit
                        .IsLimitOn = CCommon.ChengeBoolean(source.PublicUserSetting.TotalPrint.LimitOn)
                    End With


                    ' The counters here are converted from the source's own fields. The values
                    ' ending in 2 above read the source's Is... properties, not these dest fields,
                    ' so the order of these blocks does not affect them.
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
                '*************公共ユーザーの設定******************************************
            End With

            ' Returns the same object held in dest, so the caller can use either the return value
            ' or its ByRef variable.
            ConvertItem = dest


        End Function

        ''' <summary>
        ''' Copies an Active Directory domain entry into the V50 domain-list type without converting
        ''' any value. Entry stays in its source form here, whereas the one-argument overload turns
        ''' it into a Boolean. Like ConvertItem, it creates dest when it is Nothing and writes the
        ''' new object back through the ByRef parameter.
        ''' </summary>
        Public Shared Function ConvertList(source As DataObjectV31.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, ByRef dest As DataObjectV50.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectV50.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo


            If dest Is Nothing Then
                dest = New DataObjectV50.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            End If

            With dest
                .Index = source.Index
                .Entry = source.Entry
                .ActiveDirectoryDomain = source.ActiveDirectoryDomain
            End With

            ConvertList = dest

        End Function

        ''' <summary>
        ''' Builds the primary server entry, always at Index "1", from the single V31 server
        ''' setting. ServerName and the type-specific info come from the field that matches
        ''' ServerType. For any other ServerType the new object is returned with only its
        ''' constructor defaults, though ConvertItem calls this only inside the three matching
        ''' cases.
        ''' </summary>
        Public Shared Function ConvertList(source As DataObjectV31.Device.UserAuth.Parameter.CServerSetting) As DataObjectV50.Device.UserAuth.Parameter.CAuthenticationServerInfo
            ConvertList = New DataObjectV50.Device.UserAuth.Parameter.CAuthenticationServerInfo

            With ConvertList
                Select Case source.ServerType
                    Case "ActiveDirectory"
                        .Index = "1"
                        .IsEntryInfo = True
                        .ServerName = source.ActiveDirectoryDomain
                        .ServerType = "ActiveDirectory"
                        .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
                        ' SetEditFlag receives the new entry's EditFlag and changes it only if it
                        ' is Deleted.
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

        End Function

        ''' <summary>
        ''' This overload is picked by argument count. Unlike the two-argument version, it turns a
        ''' domain entry into a full authentication server entry for the server list. It fixes
        ''' ServerType to ActiveDirectory and uses the domain as ServerName.
        ''' </summary>
        Public Shared Function ConvertList(source As DataObjectV31.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectV50.Device.UserAuth.Parameter.CAuthenticationServerInfo
            ConvertList = New DataObjectV50.Device.UserAuth.Parameter.CAuthenticationServerInfo

            With ConvertList
                ' Index comes from the source, so an entry's Index can differ from the slot it
                ' fills in ConvertItem's list.
                .Index = source.Index
                ' ChengeBoolean reads an empty Entry as False.
                .IsEntryInfo = CCommon.ChengeBoolean(source.Entry)
                .ServerType = "ActiveDirectory"
                .ServerName = source.ActiveDirectoryDomain
                .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
                SetEditFlag(.EditFlag)
            End With

        End Function

        ''' <summary>
        ''' メソッドの説明(SetEditFlag)
        ''' EditFlagのDeleteをUnityではUnSpecifiedとする。
        ''' </summary>
        Private Shared Sub SetEditFlag(ByRef enmEditFlag As DataObjectV50.Device.Common.CEnumDefine.EEditFlag)

            ' The parameter is ByRef, so the new value reaches the caller's EditFlag; Visual Basic
            ' writes a ByRef argument back even when it is a property. Every value other than
            ' Deleted is left as it is.
            Select Case enmEditFlag
                Case DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Deleted
                    enmEditFlag = DataObjectV50.Device.Common.CEnumDefine.EEditFlag.NotRegistered
            End Select

        End Sub
    End Class
End Namespace
