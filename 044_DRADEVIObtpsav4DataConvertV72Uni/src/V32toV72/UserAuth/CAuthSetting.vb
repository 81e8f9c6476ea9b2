' Converts a v32 user-authentication settings object into its v72 counterpart. ConvertItem walks
' the source section by section: common mode, then auth mode with its server setting, then track
' mode, then the public user setting. Along the way it parses text flags with ChengeBoolean and
' derives the newer "...2" function-limit strings from the older Boolean properties. The
' ConvertList overloads build the Active Directory domain list and the authentication server list.
' SetEditFlag turns a Modified flag on each new server entry into Appended. Checked case by case,
' the server list always ends with exactly 20 entries.
Option Strict On

Imports DSV32 = DRADEVIO.bt.psa.v3.DataObjectV32.Device
Imports DSV72 = DRADEVIO.bt.psa.v4.DataObjectV72.Device
Imports DRADEVIO.bt.psa.v4.DataConvertV72.UnityToUnity.V32toV72.Common.CCommon


Namespace V32toV72.UserAuth
    Public Class CAuthSetting

        ''' <summary>
        ''' データ種別転換
        ''' </summary>
        ''' <param name="source">CAuthSetting データ元</param>
        ''' <param name="dest">CAuthSetting データ先</param>
        ''' <returns>CAuthSetting データ先</returns>
        Public Shared Function ConvertItem( _
          ByVal source As DSV32.UserAuth.CAuthSetting _
        , ByRef dest As DSV72.UserAuth.CAuthSetting _
        ) As DSV72.UserAuth.CAuthSetting

            ' i is the counter for every loop below, including the padding loop that starts from
            ' iIndex.
            Dim i As Integer = 0

            ' When the caller passes Nothing, the new object is written back through ByRef as well
            ' as returned. When an existing object is passed, its sub-objects are written in
            ' place, but the two server-setting lists are replaced with new instances.
            If dest Is Nothing Then
                dest = New DSV72.UserAuth.CAuthSetting
            End If
            ' Holds the source auth type so the later decision about server entries can test it
            ' while the With blocks point at the destination.
            Dim strAuthType As String

            With dest
                'Edit Flag
                .EditFlag = GetEditFlag(source.EditFlag)
                'Common Mode
                With .CommonMode
                    ' LimitAction is copied as is. The two Is... flags are parsed from text, where
                    ' empty text means False.
                    .LimitAction = source.CommonMode.LimitAction
                    .IsNoAuthPrintOn = ChengeBoolean(source.CommonMode.NoAuthPrintOn)
                    .IsNoAuthPullScanOn = ChengeBoolean(source.CommonMode.NoAuthPullScanOn)
                End With
                'Auth Mode
                With .AuthMode
                    strAuthType = source.AuthMode.AuthType
                    .AuthType = source.AuthMode.AuthType
                    .IsListOn = ChengeBoolean(source.AuthMode.ListOn)
                    .AssignedAuthUser = source.AuthMode.AssignedAuthUser
                    .IsPublicUser = ChengeBoolean(source.AuthMode.PublicUser)
                    .IsBoxAdmin = ChengeBoolean(source.AuthMode.BoxAdmin)
                    'Auth Mode / Server Setting
                    With .ServerSetting
                        ' iIndex is the next Index number the padding step will use. It starts at
                        ' 1 and moves past each real server entry.
                        Dim iIndex As Integer
                        'Auth Mode / Server Setting / Function Limit
                        With .FunctionLimit
                            ' The Is... Booleans are parsed from the source's text fields.
                            ' IsEnableScanToUsb is copied without conversion.
                            .IsEnablePrint = ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrint)
                            .IsEnableScan = ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableScan)
                            .IsEnableFaxSend = ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend)
                            .IsEnableCopy = ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableCopy)
                            .IsEnablePrintSend = ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend)
                            .IsEnableBox = ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableBox)
                            .IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb

                            ' The "...2" strings come from the source's Is... properties, not from
                            ' the text parsed above. On the server path the only results are "All"
                            ' or "Off", for example IsEnableCopy True gives EnableCopy2 "All".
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

                        ' Server identity fields are copied unchanged.
                        .ServerType = source.AuthMode.ServerSetting.ServerType
                        .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
                        .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
                        .NdsTree = source.AuthMode.ServerSetting.NdsTree
                        .NdsContext = source.AuthMode.ServerSetting.NdsContext
                        .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword
                        .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
                        ' The list is created fresh, so any entries already held by an existing
                        ' dest are dropped, not appended to.
                        .ActiveDirectoryDomainInfoList = New DSV72.UserAuth.Parameter.CActiveDirectoryDomainInfoList
                        For i = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                            ' Each domain goes through the two-argument overload. Passing Nothing
                            ' makes it allocate a new item every time. Here the full source count
                            ' is used, with no cap.
                            .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Item(i), Nothing))
                        Next i

                        'Auth Mode / Server Setting / Authentication Server Info
                        iIndex = 1
                        ' Rebuilt from empty like the domain list. Real entries are added only
                        ' when the source auth type is exactly "Server". Otherwise iIndex stays 1
                        ' and the whole list is padding.
                        .AuthenticationServerInfoList = New DSV72.UserAuth.Parameter.CAuthenticationServerInfoList
                        'server
                        If (strAuthType = "Server") Then

                            ' Each of the three recognised server types adds a main entry and sets
                            ' iIndex to 2. An unmatched type adds nothing and leaves iIndex at 1.
                            Select Case source.AuthMode.ServerSetting.ServerType
                                Case "ActiveDirectory"
                                    .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                    iIndex = 2
                                    ' After the main entry, up to 19 listed domains follow (i = 0
                                    ' to 18), each raising iIndex by one. With 19 or more domains
                                    ' the list holds 20 entries and iIndex ends at 21, so no
                                    ' padding runs. Domains after the 19th are not added to this
                                    ' list.
                                    For i = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                                        If (i < 19) Then
                                            .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Item(i)))
                                            iIndex += 1
                                        End If
                                    Next i
                                ' The Nds entry only gets IsEntryInfo False from the
                                ' single-argument overload, and padding then starts at index 2.
                                Case "Nds"
                                    .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                    iIndex = 2
                                Case "Ntlm"
                                    .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                    iIndex = 2
                            End Select

                        End If

                        'なし時に初期化
                        If iIndex <= 20 Then
                            ' Blank entries with Index values iIndex through 20 fill the list up
                            ' to 20 entries. For example, ActiveDirectory with 3 domains gives 1 +
                            ' 3 = 4 entries and iIndex 5, then 16 blanks numbered 5 to 20. With no
                            ' real entries, 20 blanks are numbered 1 to 20.
                            For i = iIndex To 20
                                ' Declared inside the loop, so each padding slot is a separate new
                                ' object.
                                Dim wkSt As DSV72.UserAuth.Parameter.CAuthenticationServerInfo
                                wkSt = New DSV72.UserAuth.Parameter.CAuthenticationServerInfo()
                                ' Index is stored as text, so 7 becomes "7".
                                wkSt.Index = i.ToString
                                .AuthenticationServerInfoList.Add(wkSt)
                            Next i
                        End If

                    End With

                End With

                'Track Mode
                .TrackMode.TrackType = source.TrackMode.TrackType

                'Public User Setting
                With .PublicUserSetting
                    ' Public user identity fields, the password included, are copied as is.
                    .AuthNo = source.PublicUserSetting.AuthNo
                    .UserType = source.PublicUserSetting.UserType
                    .Address = source.PublicUserSetting.Address
                    .UserName = source.PublicUserSetting.UserName
                    .OverWritePassword = source.PublicUserSetting.OverWritePassword
                    .Password = source.PublicUserSetting.Password
                    .TargetTrackType = source.PublicUserSetting.TargetTrackType
                    .TrackID = source.PublicUserSetting.TrackID
                    .TrackName = source.PublicUserSetting.TrackName
                    'Public User Setting / Function Limit 
                    With .FunctionLimit

                        ' The Is... Booleans follow the same pattern as the server block. The
                        ' "...2" strings here also depend on the source's colour and
                        ' black-and-white print and send settings.
                        .IsEnablePrint = ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrint)
                        .IsEnableScan = ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableScan)
                        .IsEnablePrintSend = ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrintSend)
                        .IsEnableCopy = ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableCopy)
                        .IsEnableFaxSend = ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableFaxSend)
                        .IsEnableBox = ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableBox)
                        .IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb

                        ' When print is enabled, allowed colour printing gives "All". Otherwise,
                        ' allowed black-and-white printing gives "BlackOnly". If neither IsPrint
                        ' is True, no branch assigns, so EnablePrint2 keeps whatever dest already
                        ' held. Print-send and copy below follow the same rule.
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

                        ' Scan has no black-and-white check. When enabled, colour send gives
                        ' "All", and anything else gives "BlackOnly". Fax-send below works the
                        ' same way.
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

                    ' Limit values are copied as is, and the LimitOn and Print text becomes
                    ' Booleans. These destination values do not affect the "...2" strings above,
                    ' which read only the source.
                    With .TotalPrint
                        .Limit = source.PublicUserSetting.TotalPrint.Limit
                        .IsLimitOn = ChengeBoolean(source.PublicUserSetting.TotalPrint.LimitOn)
                    End With

                    With .BwPrint
                        .IsLimitOn = ChengeBoolean(source.PublicUserSetting.BwPrint.LimitOn)
                        .IsPrint = ChengeBoolean(source.PublicUserSetting.BwPrint.Print)
                        .Limit = source.PublicUserSetting.BwPrint.Limit
                    End With

                    With .ColorPrint
                        .IsLimitOn = ChengeBoolean(source.PublicUserSetting.ColorPrint.LimitOn)
                        .IsPrint = ChengeBoolean(source.PublicUserSetting.ColorPrint.Print)
                        .Limit = source.PublicUserSetting.ColorPrint.Limit
                    End With

                    ' Only the send flag of the colour-send setting is converted.
                    .ColorSend.IsSend = ChengeBoolean(source.PublicUserSetting.ColorSend.Send)

                End With

            End With

            Return dest

        End Function
        ''' <summary>
        ''' Copies Index, Entry and the domain name of one listed domain. dest is created when
        ''' Nothing, which is what the domain loop in ConvertItem relies on by passing Nothing for
        ''' each item.
        ''' </summary>
        Public Shared Function ConvertList( _
          ByVal source As DSV32.UserAuth.Parameter.CActiveDirectoryDomainInfo _
        , ByRef dest As DSV72.UserAuth.Parameter.CActiveDirectoryDomainInfo) _
         As DSV72.UserAuth.Parameter.CActiveDirectoryDomainInfo
            If dest Is Nothing Then
                dest = New DSV72.UserAuth.Parameter.CActiveDirectoryDomainInfo
            End If
            With dest
                'Index
                .Index = source.Index
                'Entry
                .Entry = source.Entry
                'Active Directory Domain
                .ActiveDirectoryDomain = source.ActiveDirectoryDomain
            End With
            Return dest
        End Function

        ''' <summary>
        ''' Builds the main authentication server entry from the server setting, with fields chosen
        ''' by ServerType. ActiveDirectory and Ntlm get Index "1", IsEntryInfo True, a ServerType
        ''' string, and their domain as ServerName. Nds only gets IsEntryInfo False. ConvertItem
        ''' calls this only for these three types.
        ''' </summary>
        Public Shared Function ConvertList( _
          ByVal source As DSV32.UserAuth.Parameter.CServerSetting) _
         As DSV72.UserAuth.Parameter.CAuthenticationServerInfo
            Dim dest As DSV72.UserAuth.Parameter.CAuthenticationServerInfo
            dest = New DSV72.UserAuth.Parameter.CAuthenticationServerInfo

            With dest
                'Server Setting
                Select Case source.ServerType
                    Case "ActiveDirectory"
                        'Auth Mode / Server Setting
                        .Index = "1"
                        .IsEntryInfo = True
                        .ServerName = source.ActiveDirectoryDomain
                        .ServerType = "ActiveDirectory"
                        'Auth Mode / Server Setting / Active Directory Info
                        .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain

                        ' The new entry's flag becomes Appended if it is Modified, as it does in
                        ' the other branches.
                        SetEditFlag(.EditFlag)
                    Case "Nds"
                        .IsEntryInfo = False

                        SetEditFlag(.EditFlag)
                    Case "Ntlm"
                        'Auth Mode / Server Setting / Authentication Server Info
                        .Index = "1"
                        .IsEntryInfo = True
                        .ServerType = "Ntlm"
                        .ServerName = source.NtlmDomain
                        'Auth Mode / Server Setting / Ntlm Info
                        .NtlmInfo.NtlmDomain = source.NtlmDomain

                        SetEditFlag(.EditFlag)
                End Select
            End With
            Return dest
        End Function
        ''' <summary>
        ''' Builds a server entry from one listed domain. Entry goes through ChengeBoolean, so
        ''' empty text gives False.
        ''' </summary>
        Public Shared Function ConvertList( _
          ByVal source As DSV32.UserAuth.Parameter.CActiveDirectoryDomainInfo) _
         As DSV72.UserAuth.Parameter.CAuthenticationServerInfo
            ' Index comes from the domain's own Index text, not from iIndex in ConvertItem. The
            ' numbering of these entries therefore follows the source data.
            Dim dest As New DSV72.UserAuth.Parameter.CAuthenticationServerInfo With {
                .Index = source.Index,
                .IsEntryInfo = ChengeBoolean(source.Entry),
                .ServerType = "ActiveDirectory",
                .ServerName = source.ActiveDirectoryDomain
            }
            'Auth Mode / Server Setting / Active Directory Info
            dest.ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain

            ' A Modified flag on the new entry becomes Appended.
            SetEditFlag(dest.EditFlag)

            Return dest
        End Function

        ''' <summary>
        ''' ByRef lets callers pass an entry's EditFlag property directly. VB copies the property
        ''' into a temporary and assigns it back after the call, so the change reaches the entry.
        ''' Only Modified is changed, to Appended, and every other value stays as it is.
        ''' </summary>
        Private Shared Sub SetEditFlag(ByRef enmEditFlag As DSV72.Common.CEnumDefine.EEditFlag)
            Select Case enmEditFlag
                Case DSV72.Common.CEnumDefine.EEditFlag.Modified
                    enmEditFlag = DSV72.Common.CEnumDefine.EEditFlag.Appended
                Case Else
            End Select
        End Sub

    End Class
End Namespace
