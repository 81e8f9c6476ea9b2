' Copies a V40 user-authentication setting into its V53 counterpart field by field, with
' ConvertItem as the entry point. ConvertItem walks the common mode, auth mode, server setting,
' track mode and public-user sections. Along the way it passes V40 flag values through
' Common.CCommon.ChengeBoolean and derives the V53 "...2" strings from the V40 booleans. The
' ConvertList overloads build single list entries: one copies an Active Directory domain record,
' and the other two build authentication-server entries from the whole server setting or from one
' domain record. SetEditFlag marks these server entries as Appended when they start NotRegistered,
' and the authentication-server list always ends up with 20 entries.
Namespace V40toV53.UserAuth
Public Class CAuthSetting
    ''' <summary>
    ''' dest is ByRef, so when the caller passes Nothing a new V53 object is created, stored back
    ''' into the caller's variable and also returned. When an existing object is passed, its fields
    ''' are overwritten and both server lists are replaced by new instances, so their earlier
    ''' entries are dropped. source and every nested section it reads must be non-Nothing, because
    ''' they are dereferenced without checks.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As DataObjectV40.Device.UserAuth.CAuthSetting, ByRef dest As DataObjectV53.Device.UserAuth.CAuthSetting) As DataObjectV53.Device.UserAuth.CAuthSetting
        If dest Is Nothing Then dest = New DataObjectV53.Device.UserAuth.CAuthSetting

        Dim i As Integer

        With dest
            .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

            'Common
            With .CommonMode
                .LimitAction = source.CommonMode.LimitAction

                .IsNoAuthPrintOn = Common.CCommon.ChengeBoolean(source.CommonMode.NoAuthPrintOn)
                .IsNoAuthPullScanOn = Common.CCommon.ChengeBoolean(source.CommonMode.NoAuthPullScanOn)
            End With

            'AuthMode
            With .AuthMode
                ' Read here and tested further down to decide whether real server entries are
                ' added; any value other than "Server" leaves the server list as 20 blank entries.
                Dim authtype = source.AuthMode.AuthType

                .AuthType = source.AuthMode.AuthType

                .IsListOn = Common.CCommon.ChengeBoolean(source.AuthMode.ListOn)
                .AssignedAuthUser = source.AuthMode.AssignedAuthUser

                .IsPublicUser = Common.CCommon.ChengeBoolean(source.AuthMode.PublicUser)

                .IsBoxAdmin = Common.CCommon.ChengeBoolean(source.AuthMode.BoxAdmin)

                'AuthMode > ServerSetting
                With .ServerSetting
                    'AuthMode > ServerSetting > FunctionLimit
                    With .FunctionLimit
                        .IsEnablePrint = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrint)
                        .IsEnableScan = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableScan)
                        .IsEnableFaxSend = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend)
                        .IsEnableCopy = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableCopy)
                        .IsEnablePrintSend = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend)
                        .IsEnableBox = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableBox)

                        ' These V40 members are already booleans, so they are copied directly
                        ' instead of going through ChengeBoolean.
                        .IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb

                        .IsEnableAddressManualInput = source.AuthMode.ServerSetting.FunctionLimit.IsEnableAddressManualInput

                        ' The "...2" values come from the V40 IsEnable* booleans, not from the
                        ' EnableX values converted above. At server level there are only two
                        ' outcomes, "All" or "Off", because no colour or black-and-white
                        ' permission is consulted here.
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

                    'AuthMode > ServerSetting 
                    .ServerType = source.AuthMode.ServerSetting.ServerType

                    .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain

                    .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain

                    .NdsTree = source.AuthMode.ServerSetting.NdsTree

                    .NdsContext = source.AuthMode.ServerSetting.NdsContext

                    .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword

                    .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain

                    'AuthMode > ServerSetting > ActiveDirectoryDomainInfoList
                    .ActiveDirectoryDomainInfoList = New DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList

                    ' One converted copy per V40 domain record, kept in source order and with no
                    ' cap on the count; the two-argument ConvertList overload is given Nothing, so
                    ' each entry is a new object.
                    For i = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                        .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Item(i), Nothing))
                    Next

                    ' Holds the Index the first padding entry will get. It starts at 1, so with no
                    ' real entries the padding fills indexes 1 to 20.
                    Dim addCount As Integer = 1

                    'AuthMode > ServerSetting > AuthenticationServerInfoList
                    .AuthenticationServerInfoList = New DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfoList

                    ' A ServerType other than the three cases below adds no entry and leaves
                    ' addCount at 1, giving 20 blank entries.
                    If authtype = "Server" Then


                        Dim serverType = source.AuthMode.ServerSetting.ServerType

                        Select Case serverType
                            Case "ActiveDirectory"

                                ' For Active Directory the default server is the default domain
                                ' name, whereas Nds and Ntlm use the fixed "1", which is the Index
                                ' given to the primary entry.
                                .DefaultServer = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain

                                'AuthMode > ServerSetting > AuthenticationServerInfoList > Item
                                .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                ' The primary entry built from the whole server setting occupies
                                ' slot 1, so the domain records and the padding start counting
                                ' from 2.
                                addCount = 2

                                For i = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                                    ' Caps the appended domain records at 19, so that together
                                    ' with the primary entry the list holds at most 20. Records
                                    ' past the 19th still appear in ActiveDirectoryDomainInfoList
                                    ' but get no server entry. For example, 3 domain records leave
                                    ' addCount at 5.
                                    If i < 19 Then
                                        'AuthMode > ServerSetting > AuthenticationServerInfoList > Item
                                        .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Item(i)))
                                        addCount += 1
                                    End If
                                Next

                            Case "Nds"
                                .DefaultServer = "1"

                                'AuthMode > ServerSetting > AuthenticationServerInfoList > Item
                                .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                addCount = 2
                            Case "Ntlm"
                                .DefaultServer = "1"

                                'AuthMode > ServerSetting > AuthenticationServerInfoList > Item
                                .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                addCount = 2

                        End Select
                    End If


                    ' When 19 domain entries were copied, addCount is 21 and the list is
                    ' full, so this guard adds no padding.
                    If addCount <= 20 Then
                        ' With Nds or Ntlm, addCount is 2, so blank entries with Index "2" through
                        ' "20" are added: 1 real plus 19 blank makes 20. With 3 Active Directory
                        ' records, indexes 5 to 20 are padded: 1 + 3 + 16 = 20. The padding Index
                        ' comes from the running count, not from the Index values the copied
                        ' domain records carry.
                        For i = addCount To 20

                            ' Blank entries keep their V53 defaults apart from Index, and
                            ' SetEditFlag is not applied to them.
                            Dim aserver = New DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo()
                            aserver.Index = i.ToString()

                            .AuthenticationServerInfoList.Add(aserver)
                        Next
                    End If
                End With

            End With

            'TrackMode
            .TrackMode.TrackType = source.TrackMode.TrackType

            'PublicUserSetting
            With .PublicUserSetting
                ' The public-user fields are copied unchanged, Password included, so each V53
                ' value is exactly what the V40 object held.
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

                'PublicUserSetting > FunctionLimit
                With .FunctionLimit
                    .IsEnablePrint = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrint)
                    .IsEnableScan = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableScan)
                    .IsEnablePrintSend = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrintSend)
                    .IsEnableCopy = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableCopy)
                    .IsEnableFaxSend = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableFaxSend)
                    .IsEnableBox = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableBox)

                    .IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb

                    .IsEnableAddressManualInput = source.PublicUserSetting.FunctionLimit.IsEnableAddressManualInput

                    ' Print, print-send and copy read the colour and black-and-white print
                    ' permissions: colour yields "All", otherwise black-and-white yields
                    ' "BlackOnly". If the function is enabled but neither permission is set, no
                    ' branch assigns, so the field keeps whatever dest already held. The checks
                    ' read source's IsPrint flags, not the values written to dest further down.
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

                    ' Scan and fax send look only at the colour-send flag. An enabled function
                    ' without colour send therefore always becomes "BlackOnly" and is never left
                    ' unassigned.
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

                'PublicUserSetting > TotalPrint
                With .TotalPrint
                    ' The limit values are copied as-is, while the on/off switches go through
                    ' ChengeBoolean like the other V40 flags.
                    .Limit = source.PublicUserSetting.TotalPrint.Limit

                    .IsLimitOn = Common.CCommon.ChengeBoolean(source.PublicUserSetting.TotalPrint.LimitOn)
                End With

                'PublicUserSetting > BwPrint
                With .BwPrint
                    .IsLimitOn = Common.CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.LimitOn)

                    .IsPrint = Common.CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.Print)

                    .Limit = source.PublicUserSetting.BwPrint.Limit
                End With

                'PublicUserSetting > ColorPrint
                With .ColorPrint
                    .IsLimitOn = Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.LimitOn)

                    .IsPrint = Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.Print)

                    .Limit = source.PublicUserSetting.ColorPrint.Limit
                End With

                'PublicUserSetting > ColorSend
                With .ColorSend
                    .IsSend = Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorSend.Send)
                End With

            End With
        End With

        ' Returns the same instance that the caller's dest variable now refers to.
        Return dest
    End Function

    ''' <summary>
    ''' Entry is copied without conversion, unlike in the one-argument overload for the same source
    ''' type. dest follows the same ByRef create-if-Nothing rule as ConvertItem.
    ''' </summary>
    Public Shared Function ConvertList(ByVal source As DataObjectV40.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, ByRef dest As DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
        If dest Is Nothing Then dest = New DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo()

        With dest
            .Index = source.Index
            .Entry = source.Entry
            .ActiveDirectoryDomain = source.ActiveDirectoryDomain
        End With

        Return dest
    End Function

    ''' <summary>
    ''' Builds the primary server entry at Index "1" with IsEntryInfo True, named after the Active
    ''' Directory domain, the NDS tree or the NTLM domain according to ServerType. An unrecognised
    ''' ServerType returns an entry with its defaults and an unchanged EditFlag; ConvertItem only
    ''' calls this for the three handled types.
    ''' </summary>
    Public Shared Function ConvertList(ByVal source As DataObjectV40.Device.UserAuth.Parameter.CServerSetting) As DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo

        Dim aserver = New DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo()

        With aserver
            Select Case (source.ServerType)
                Case "ActiveDirectory"
                    .Index = "1"
                    .IsEntryInfo = True
                    .ServerName = source.ActiveDirectoryDomain
                    .ServerType = "ActiveDirectory"
                    .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain

                    ' EditFlag is passed ByRef, and if it is a property, VB copies the updated
                    ' value back after the call. The entry therefore ends up Appended whenever it
                    ' started as NotRegistered.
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

        Return aserver
    End Function

    ''' <summary>
    ''' Entry goes through ChengeBoolean, so an empty value reads as False.
    ''' </summary>
    Public Shared Function ConvertList(ByVal source As DataObjectV40.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo

        ' The entry takes the domain record's own Index, which is why these indexes and
        ' ConvertItem's padding indexes are counted independently.
        Dim aserver = New DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo() With {
            .Index = source.Index,
            .IsEntryInfo = Common.CCommon.ChengeBoolean(source.Entry),
            .ServerType = "ActiveDirectory",
            .ServerName = source.ActiveDirectoryDomain
        }
        aserver.ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain

        ' Same marking as the primary entry, so the primary entry and the domain-based entries
        ' carry the same edit state.
        SetEditFlag(aserver.EditFlag)

        Return aserver
    End Function

    ''' <summary>
    ''' Only NotRegistered is changed, to Appended; every other value is left as it was, so calling
    ''' it on an entry that already has another state changes nothing.
    ''' </summary>
    Private Shared Sub SetEditFlag(ByRef enmEditFlag As DataObjectV53.Device.Common.CEnumDefine.EEditFlag)
        Select Case enmEditFlag
            Case DataObjectV53.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                enmEditFlag = DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Appended
        End Select
    End Sub
End Class
End Namespace
