' Converts DataObjectV40 user-authentication settings into DataObjectV65 ones. ConvertItem walks
' the source section by section and turns "0"/"1" style strings into Booleans through
' CCommon.ChengeBoolean. It derives the new "All"/"BlackOnly"/"Off" permission strings from the
' old Boolean flags and rebuilds the domain and authentication-server lists with the ConvertList
' overloads. The CServerSetting overload fills server slot 1 from the main setting, the
' one-argument domain overload fills the following Active Directory slots, and the two-argument
' overload copies domain entries into the V65 domain list.
Option Strict On
Imports DRADEVIO.bt.psa.v4

Namespace V40toV65.UserAuth
Public Class CAuthSetting

    Public Shared Function ConvertItem( _
           ByVal source As DataObjectV40.Device.UserAuth.CAuthSetting, _
           ByRef dest As DataObjectV65.Device.UserAuth.CAuthSetting) As DataObjectV65.Device.UserAuth.CAuthSetting

        ' Loop counter shared by the three loops below.
        Dim i As Integer = 0

        ' When the caller passes Nothing, its ByRef variable receives the new object. An existing
        ' object is filled in place, and that same reference is returned.
        If dest Is Nothing Then
            dest = New DataObjectV65.Device.UserAuth.CAuthSetting
        End If

        With dest

            .EditFlag = V40toV65.Common.CCommon.GetEditFlag(source.EditFlag)

            With .CommonMode
                ' LimitAction is copied as a string. The other two values are flag strings turned
                ' into Booleans, where an empty string gives False.
                .LimitAction = source.CommonMode.LimitAction
                .IsNoAuthPrintOn = V40toV65.Common.CCommon.ChengeBoolean(source.CommonMode.NoAuthPrintOn)
                .IsNoAuthPullScanOn = V40toV65.Common.CCommon.ChengeBoolean(source.CommonMode.NoAuthPullScanOn)
            End With

            ' AuthType is kept in a local because, inside the nested With .ServerSetting block, a
            ' leading dot no longer reaches AuthMode. The local is read at the "Server" check
            ' below.
            Dim AuthType As String
            With .AuthMode
                AuthType = source.AuthMode.AuthType
                .AuthType = source.AuthMode.AuthType
                .IsListOn = V40toV65.Common.CCommon.ChengeBoolean(source.AuthMode.ListOn)
                .AssignedAuthUser = source.AuthMode.AssignedAuthUser
                .IsPublicUser = V40toV65.Common.CCommon.ChengeBoolean(source.AuthMode.PublicUser)
                .IsBoxAdmin = V40toV65.Common.CCommon.ChengeBoolean(source.AuthMode.BoxAdmin)

                With .ServerSetting
                    With .FunctionLimit
                        ' These Is* Booleans come from the V40 string flags, while the *2 strings
                        ' below come from the separate V40 Boolean flags, so each follows its own
                        ' source field.
                        .IsEnablePrint = V40toV65.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrint)
                        .IsEnableScan = V40toV65.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableScan)
                        .IsEnableFaxSend = V40toV65.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend)
                        .IsEnableCopy = V40toV65.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableCopy)
                        .IsEnablePrintSend = V40toV65.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend)
                        .IsEnableBox = V40toV65.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableBox)

                        '数値範囲検証による移行時データ不整合（別Issue上げ済み) 2014.11.5    
                        '  (.Net FrameWorkの写像のソースのみ修正)
                        .IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb
                        ' Like IsEnableScanToUsb above, this is already a Boolean in V40 and is
                        ' assigned without ChengeBoolean.
                        .IsEnableAddressManualInput = source.AuthMode.ServerSetting.FunctionLimit.IsEnableAddressManualInput

                        ' Server-side *2 strings take only two values: "All" when the V40 Boolean
                        ' is True and "Off" otherwise. "BlackOnly" is never chosen here, unlike in
                        ' the public-user block, and Box has no *2 counterpart.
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

                    ' A new list replaces any list already on dest. The source list must exist
                    ' because Count is read unchecked; an empty one leaves the new list empty,
                    ' since For 0 To -1 does not run.
                    .ActiveDirectoryDomainInfoList = New DataObjectV65.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList
                    For i = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                        .ActiveDirectoryDomainInfoList.Add( _
                            ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(i), Nothing))
                    Next

                    ' index is the next server slot number to fill. It stays 1 unless a recognised
                    ' server setting fills slot 1.
                    Dim index As Integer = 1
                    Dim dat As DataObjectV65.Device.UserAuth.Parameter.CAuthenticationServerInfo
                    .AuthenticationServerInfoList = New DataObjectV65.Device.UserAuth.Parameter.CAuthenticationServerInfoList
                    ' Real server entries are added only for the "Server" auth type. For any other
                    ' AuthType, or a ServerType other than the three cases, DefaultServer is not
                    ' assigned and all 20 slots become blank padding.
                    If AuthType = "Server" Then
                        Select Case source.AuthMode.ServerSetting.ServerType
                            Case "ActiveDirectory"
                                ' DefaultServer takes the default domain name here, whereas Nds
                                ' and Ntlm store the slot number "1". Slot 1 comes from the main
                                ' setting, and at most 19 domain entries follow because only i = 0
                                ' to 18 pass. With 3 entries the list holds 4 items and index ends
                                ' at 5; with 25 entries only 19 are added, index reaches 21 and no
                                ' padding follows.
                                .DefaultServer = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
                                .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                index = 2
                                For i = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                                    If i < 19 Then
                                        ' The one-argument overload builds a server entry that
                                        ' keeps the source entry's own Index, not its position in
                                        ' this list.
                                        .AuthenticationServerInfoList.Add( _
                                         ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(i)))
                                        index += 1
                                    End If
                                Next

                            Case "Nds"
                                ' Nds and Ntlm each add one entry in slot 1, so padding starts at
                                ' 2.
                                .DefaultServer = "1"
                                .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                index = 2
                            Case "Ntlm"
                                .DefaultServer = "1"
                                .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                index = 2
                        End Select
                    End If

                    ' Padding entries get the slot number as text for Index, so every branch ends
                    ' with exactly 20 entries. For example, 1 main entry plus 3 domains leaves
                    ' slots 5 to 20, which is 16 blanks.
                    If index <= 20 Then
                        For i = index To 20
                            dat = New DataObjectV65.Device.UserAuth.Parameter.CAuthenticationServerInfo
                            dat.Index = i.ToString
                            .AuthenticationServerInfoList.Add(dat)
                        Next i
                    End If

                End With

            End With

            With .TrackMode
                .TrackType = source.TrackMode.TrackType
            End With

            With .PublicUserSetting
                ' Identity fields, including Password, are copied unchanged.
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
                    .IsEnablePrint = V40toV65.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrint)
                    .IsEnableScan = V40toV65.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableScan)
                    .IsEnablePrintSend = V40toV65.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrintSend)
                    .IsEnableCopy = V40toV65.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableCopy)
                    .IsEnableFaxSend = V40toV65.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableFaxSend)
                    .IsEnableBox = V40toV65.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableBox)

                    '数値範囲検証による移行時データ不整合（別Issue上げ済み) 2014.11.5    
                    '  (.Net FrameWorkの写像のソースのみ修正)
                    .IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb
                    .IsEnableAddressManualInput = source.PublicUserSetting.FunctionLimit.IsEnableAddressManualInput

                    ' For print, print-send and copy, the level follows the V40 IsPrint Booleans:
                    ' colour allowed gives "All", and black-and-white only gives "BlackOnly". If
                    ' the function is enabled but neither flag is set, the *2 value is not
                    ' assigned and keeps whatever dest held. These read the source, so converting
                    ' ColorPrint and BwPrint later does not affect them.
                    If source.PublicUserSetting.FunctionLimit.IsEnablePrint = True Then
                        If source.PublicUserSetting.ColorPrint.IsPrint = True Then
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
                        ' Scan and fax use ColorSend.IsSend and are always assigned. When enabled,
                        ' they give "All" with colour sending and "BlackOnly" otherwise.
                        If source.PublicUserSetting.ColorSend.IsSend = True Then
                            .EnableScan2 = "All"
                        Else
                            .EnableScan2 = "BlackOnly"
                        End If
                    Else
                        .EnableScan2 = "Off"
                    End If

                    ' Example: IsEnableCopy True, ColorPrint.IsPrint False and BwPrint.IsPrint
                    ' True give "BlackOnly". With BwPrint.IsPrint also False, EnableCopy2 is left
                    ' unchanged.
                    If source.PublicUserSetting.FunctionLimit.IsEnableCopy = True Then
                        If source.PublicUserSetting.ColorPrint.IsPrint = True Then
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
                            .EnableFaxSend2 = "All"
                        Else
                            .EnableFaxSend2 = "BlackOnly"
                        End If
                    Else
                        .EnableFaxSend2 = "Off"
                    End If

                End With

                With .TotalPrint
                    ' Limit values are copied unchanged. Only the LimitOn, Print and Send strings
                    ' go through ChengeBoolean, which throws on text that is neither numeric nor
                    ' "True"/"False".
                    .Limit = source.PublicUserSetting.TotalPrint.Limit
                    .IsLimitOn = V40toV65.Common.CCommon.ChengeBoolean(source.PublicUserSetting.TotalPrint.LimitOn)
                End With

                With .BwPrint
                    .IsLimitOn = V40toV65.Common.CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.LimitOn)
                    .IsPrint = V40toV65.Common.CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.Print)
                    .Limit = source.PublicUserSetting.BwPrint.Limit
                End With

                With .ColorPrint
                    .IsLimitOn = V40toV65.Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.LimitOn)
                    .IsPrint = V40toV65.Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.Print)
                    .Limit = source.PublicUserSetting.ColorPrint.Limit
                End With

                With .ColorSend
                    .IsSend = V40toV65.Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorSend.Send)
                End With
            End With

        End With

        Return dest

    End Function

    ''' <summary>
    ''' Copies one V40 domain entry into the V65 domain-list type and keeps Entry as the same
    ''' string. A dest of Nothing is replaced by a new object, which also reaches the caller through
    ''' ByRef.
    ''' </summary>
    Public Shared Function ConvertList( _
            ByVal source As DataObjectV40.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, _
            ByRef dest As DataObjectV65.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectV65.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

        If dest Is Nothing Then
            dest = New DataObjectV65.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
        End If

        With dest
            .Index = source.Index
            .Entry = source.Entry
            .ActiveDirectoryDomain = source.ActiveDirectoryDomain
        End With

        Return dest

    End Function

    ''' <summary>
    ''' Reassigns Modified when the flag already holds Modified; any other value is left as it is.
    ''' </summary>
    Private Shared Sub SetEditFlag(ByRef enmEditFlag As DataObjectV65.Device.Common.CEnumDefine.EEditFlag)
        Select Case enmEditFlag
            Case DataObjectV65.Device.Common.CEnumDefine.EEditFlag.Modified
                enmEditFlag = DataObjectV65.Device.Common.CEnumDefine.EEditFlag.Modified
            Case Else
                '何もしない
        End Select
    End Sub

    ''' <summary>
    ''' Builds the slot-1 entry from the main server setting. ActiveDirectory and Ntlm set Index
    ''' "1", mark the entry in use and take ServerName from the matching domain field. Nds only sets
    ''' IsEntryInfo False, leaving Index and ServerName as constructed, and any other ServerType
    ''' returns the object untouched.
    ''' </summary>
    Public Shared Function ConvertList( _
           ByVal source As DataObjectV40.Device.UserAuth.Parameter.CServerSetting) As DataObjectV65.Device.UserAuth.Parameter.CAuthenticationServerInfo

        Dim dest As New DataObjectV65.Device.UserAuth.Parameter.CAuthenticationServerInfo
        With dest
            Select Case source.ServerType
                Case "ActiveDirectory"
                    .Index = "1"
                    .IsEntryInfo = True
                    .ServerName = source.ActiveDirectoryDomain
                    .ServerType = "ActiveDirectory"
                    .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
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
    ''' Builds one Active Directory server slot: Index comes from the source, ServerType is fixed,
    ''' and the domain fills both ServerName and ActiveDirectoryInfo. Entry must be empty, numeric
    ''' or "True"/"False", since other text makes CBool throw.
    ''' </summary>
    Public Shared Function ConvertList( _
        ByVal source As DataObjectV40.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectV65.Device.UserAuth.Parameter.CAuthenticationServerInfo

        Dim dest As New DataObjectV65.Device.UserAuth.Parameter.CAuthenticationServerInfo
        With dest
            .Index = source.Index
            .IsEntryInfo = V40toV65.Common.CCommon.ChengeBoolean(source.Entry)
            .ServerType = "ActiveDirectory"
            .ServerName = source.ActiveDirectoryDomain
            .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
            SetEditFlag(.EditFlag)
        End With
        Return dest

    End Function

End Class
End Namespace
