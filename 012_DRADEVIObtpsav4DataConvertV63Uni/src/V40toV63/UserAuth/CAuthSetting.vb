' Converts a V40 user-authentication setting into its V63 form, filling either an existing V63
' object or a new one. ConvertItem walks the source section by section, turns string flags into
' Booleans with ChengeBoolean, and derives the V63 "2" fields as "All", "BlackOnly" or "Off". It
' also rebuilds the authentication server list so that it holds 20 entries: the configured server
' first, then any Active Directory domains, then blank placeholders. The three ConvertList
' overloads create the individual entries, and SetEditFlag turns an OnError flag on an entry into
' Appended.
Imports DRADEVIO.bt.psa.v4.DataConvertV63.UnityToUnity.V40toV63.Common
Imports DRADEVIO.bt.psa.v4.DataConvertV63.UnityToUnity.V40toV63.Common.CCommon

Namespace V40toV63.UserAuth

    ''' <summary>
    ''' データ変換クラス:コピー機能設定Device保持クラス
    ''' </summary>
    Public Class CAuthSetting

        ''' <summary>
        ''' データ変入処理
        ''' </summary>
        ''' <param name="source">変換前データセット</param>
        ''' <param name="dest">変換後データセット</param>
        ''' <returns>data</returns>
        Public Shared Function ConvertItem(ByVal source As DataObjectV40.Device.UserAuth.CAuthSetting _
                                             , ByRef dest As DataObjectV63.Device.UserAuth.CAuthSetting) As DataObjectV63.Device.UserAuth.CAuthSetting

            ' i is reused as the counter for both domain loops and the placeholder loop. Number
            ' tracks the next free server index; starting at 1 means that, when no server is
            ' configured, the placeholders fill indexes 1 through 20.
            Dim i As Integer = 0
            Dim Number As Integer = 0
            Dim ServerType As String = ""

            ' Because dest is ByRef, a newly created object also reaches the caller's variable,
            ' not only the return value. An existing dest has its fields overwritten in place.
            If dest Is Nothing Then dest = New DataObjectV63.Device.UserAuth.CAuthSetting
            With dest

                ' Maps the V40 edit flag to the V63 enum; a value outside the known set comes back
                ' as the V63 enum's default.
                .EditFlag = CCommon.GetEditFlag(source.EditFlag)

                With .CommonMode
                    ' LimitAction is copied as it is, and the two NoAuth strings become Booleans,
                    ' with an empty string giving False.
                    .LimitAction = source.CommonMode.LimitAction
                    .IsNoAuthPrintOn = ChengeBoolean(source.CommonMode.NoAuthPrintOn)
                    .IsNoAuthPullScanOn = ChengeBoolean(source.CommonMode.NoAuthPullScanOn)
                End With


                With .AuthMode
                    ' The authentication type, not the server type, decides later whether a
                    ' configured server goes at the head of the server list; only the exact value
                    ' "Server" does.
                    ServerType = source.AuthMode.AuthType
                    .AuthType = source.AuthMode.AuthType

                    .IsListOn = ChengeBoolean(source.AuthMode.ListOn)
                    .AssignedAuthUser = source.AuthMode.AssignedAuthUser
                    .IsPublicUser = ChengeBoolean(source.AuthMode.PublicUser)
                    .IsBoxAdmin = ChengeBoolean(source.AuthMode.BoxAdmin)

                    'Server
                    With .ServerSetting

                        'Functional Limit
                        With .FunctionLimit
                            ' Function limits that are strings in V40 go through ChengeBoolean.
                            ' The ScanToUsb and manual-input flags are already Booleans and are
                            ' copied directly.
                            .IsEnablePrint = ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrint)
                            .IsEnableScan = ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableScan)
                            .IsEnableFaxSend = ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend)
                            .IsEnableCopy = ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableCopy)
                            .IsEnablePrintSend = ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend)
                            .IsEnableBox = ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableBox)
                            .IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb
                            .IsEnableAddressManualInput = source.AuthMode.ServerSetting.FunctionLimit.IsEnableAddressManualInput

                            '2006ADD<
                            'V40未対応
                            If source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = True Then
                                ' The server-level "2" fields come from the source's Boolean Is*
                                ' flags, not from the strings converted above. They only take
                                ' "All" or "Off", because there is no colour split at server
                                ' level.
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
                            '2006ADD>
                        End With


                        ' Server identity fields are copied verbatim; the server list and
                        ' DefaultServer below are derived from them.
                        .ServerType = source.AuthMode.ServerSetting.ServerType
                        .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
                        .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
                        .NdsTree = source.AuthMode.ServerSetting.NdsTree
                        .NdsContext = source.AuthMode.ServerSetting.NdsContext
                        .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword
                        .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain

                        'ServerSetting info

                        .ActiveDirectoryDomainInfoList = New DataObjectV63.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList
                        ' Every V40 domain entry is copied, with no upper bound, into the freshly
                        ' emptied V63 domain list. Passing Nothing to the two-argument ConvertList
                        ' makes each entry a new object.
                        For i = 0 To (source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1)
                            .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(i), Nothing))
                        Next

                        ' Number is reset to 1 before the server list is built, and each branch
                        ' below raises it past the indexes it fills.
                        Number = 1

                        '2006ADD<
                        .AuthenticationServerInfoList = New DataObjectV63.Device.UserAuth.Parameter.CAuthenticationServerInfoList
                        '2006ADD>
                        If ServerType = "Server" Then
                            ' Runs only when the authentication type is "Server". A ServerType
                            ' other than the three handled adds nothing and leaves Number at 1, so
                            ' all 20 slots become placeholders.
                            Select Case source.AuthMode.ServerSetting.ServerType
                                Case "ActiveDirectory" 'active directory
                                    ' For Active Directory the default server is the default
                                    ' domain name, while Nds and Ntlm use "1", the index of the
                                    ' primary entry.
                                    .DefaultServer = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
                                    .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting)) 'ADD 2006.08.09


                                    'ADD>> 2006.07.12
                                    Number = 2
                                    ' Domains follow the primary entry, capped at 19 by i < 19 so
                                    ' the list stays at 20. Each keeps its own source Index while
                                    ' Number counts them; for example, 3 domains leave Number at
                                    ' 5, and the placeholders then take indexes 5 to 20.
                                    For i = 0 To (source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1) 'ADD 2006.08.09
                                        If i < 19 Then
                                            .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(i)))
                                            Number = Number + 1
                                        End If
                                    Next

                                    'ADD<< 2006.07.12


                                Case "Nds"
                                    .DefaultServer = "1"
                                    .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting)) 'ADD 2006.08.09
                                    ' Nds adds only the primary entry, so placeholders start at
                                    ' index 2; the same holds for Ntlm.
                                    Number = 2
                                Case "Ntlm"
                                    .DefaultServer = "1"
                                    .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                    Number = 2
                            End Select
                        End If

                        'ADD>> 2006.07.12
                        If Number <= 20 Then
                            For i = Number To 20
                                Dim strSource As New DataObjectV63.Device.UserAuth.Parameter.CAuthenticationServerInfo
                                strSource.Index = i.ToString
                                .AuthenticationServerInfoList.Add(strSource)
                            Next
                        End If
                        'ADD<< 2006.07.12

                        '2006ADD<

                    End With

                End With

                'ADD<
                'V40未対応
                With .TrackMode
                    ' Only the track type is carried over for track mode.
                    .TrackType = source.TrackMode.TrackType
                End With
                'ADD>


                'Public
                With .PublicUserSetting
                    ' Public user identity, password and track values are copied verbatim as
                    ' strings.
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

                    'Functional Limit
                    With .FunctionLimit
                        ' Same string-to-Boolean conversion as the server function limits, so
                        ' empty strings give False.
                        .IsEnablePrint = ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrint)
                        .IsEnableScan = ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableScan)
                        .IsEnablePrintSend = ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrintSend)
                        .IsEnableCopy = ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableCopy)
                        .IsEnableFaxSend = ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableFaxSend)
                        .IsEnableBox = ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableBox)
                        .IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb
                        .IsEnableAddressManualInput = source.PublicUserSetting.FunctionLimit.IsEnableAddressManualInput

                        '2006ADD<
                        'V40未対応
                        If source.PublicUserSetting.FunctionLimit.IsEnablePrint = True Then
                            ' Unlike the server level, the public-user "2" fields consider colour.
                            ' A True ColorPrint.IsPrint gives "All", otherwise a True
                            ' BwPrint.IsPrint gives "BlackOnly", and if neither is True the field
                            ' is not assigned and keeps the value dest already held. These checks
                            ' read the source's Is* flags, not the values converted further down.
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

                        If source.PublicUserSetting.FunctionLimit.IsEnableScan = True Then
                            ' Scan uses ColorSend.IsSend instead of the print flags, so an enabled
                            ' scan without colour sending is "BlackOnly" and the field is always
                            ' assigned.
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
                            ' Fax follows the scan rule: colour sending gives "All", and any other
                            ' enabled case gives "BlackOnly".
                            If source.PublicUserSetting.ColorSend.IsSend = True Then
                                .EnableFaxSend2 = "All"
                            Else
                                .EnableFaxSend2 = "BlackOnly"
                            End If
                        Else
                            .EnableFaxSend2 = "Off"
                        End If

                        '2006ADD>
                    End With

                    'Total Print
                    With .TotalPrint
                        ' Limits are copied unchanged; only the on/off, print and send strings are
                        ' converted.
                        .Limit = source.PublicUserSetting.TotalPrint.Limit
                        .IsLimitOn = ChengeBoolean(source.PublicUserSetting.TotalPrint.LimitOn)
                    End With

                    'Bw Print
                    With .BwPrint
                        .IsLimitOn = ChengeBoolean(source.PublicUserSetting.BwPrint.LimitOn)
                        .IsPrint = ChengeBoolean(source.PublicUserSetting.BwPrint.Print)
                        .Limit = source.PublicUserSetting.BwPrint.Limit
                    End With

                    'Color Print
                    With .ColorPrint
                        .IsLimitOn = ChengeBoolean(source.PublicUserSetting.ColorPrint.LimitOn)
                        .IsPrint = ChengeBoolean(source.PublicUserSetting.ColorPrint.Print)
                        .Limit = source.PublicUserSetting.ColorPrint.Limit
                    End With

                    'Color Send
                    With .ColorSend 'ColorSend
                        .IsSend = ChengeBoolean(source.PublicUserSetting.ColorSend.Send)
                    End With

                End With


            End With


            ' This is the same object the caller now holds through the ByRef dest.
            Return dest

        End Function

        Public Shared Function ConvertList(ByVal source As DataObjectV40.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo _
                                                  , ByRef dest As DataObjectV63.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectV63.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

            ' Fills an existing entry or a new one. Entry stays a string here, unlike the
            ' single-argument overload, which converts it to Boolean.
            If dest Is Nothing Then dest = New DataObjectV63.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            With dest 'ActiveDirectoryDomainInfo List
                .Index = source.Index
                .Entry = source.Entry
                .ActiveDirectoryDomain = source.ActiveDirectoryDomain
            End With

            Return dest

        End Function

        Public Shared Function ConvertList(ByVal source As DataObjectV40.Device.UserAuth.Parameter.CServerSetting) As DataObjectV63.Device.UserAuth.Parameter.CAuthenticationServerInfo

            Dim dest As New DataObjectV63.Device.UserAuth.Parameter.CAuthenticationServerInfo
            With dest
                ' Builds the primary server entry at Index "1", marked as an entry. ServerName
                ' takes the domain, the NDS tree or the NTLM domain according to the server type,
                ' and any other type returns a blank entry with none of these set.
                Select Case source.ServerType
                    Case "ActiveDirectory" '   AUthenticationServerInfo List
                        .Index = "1"
                        .IsEntryInfo = True
                        .ServerName = source.ActiveDirectoryDomain
                        .ServerType = "ActiveDirectory"
                        .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain

                        ' The edit flag is passed ByRef, so the adjusted value is written back to
                        ' the entry.
                        SetEditFlag(.EditFlag)

                    Case "Nds" 'Nds
                        .Index = "1"
                        .IsEntryInfo = True
                        .ServerType = "Nds"
                        .ServerName = source.NdsTree ' add 20060803
                        .NdsInfo.NdsTree = source.NdsTree
                        .NdsInfo.NdsContext = source.NdsContext

                        SetEditFlag(.EditFlag)

                    Case "Ntlm" 'Ntlm
                        .Index = "1"
                        .IsEntryInfo = True
                        .ServerType = "Ntlm"
                        .ServerName = source.NtlmDomain ' add 20060803
                        .NtlmInfo.NtlmDomain = source.NtlmDomain

                        SetEditFlag(.EditFlag)

                End Select
            End With

            Return dest

        End Function

        Public Shared Function ConvertList(ByVal source As DataObjectV40.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectV63.Device.UserAuth.Parameter.CAuthenticationServerInfo

            Dim dest As New DataObjectV63.Device.UserAuth.Parameter.CAuthenticationServerInfo 'Add 2006.07.10
            With dest
                ' Turns one Active Directory domain into a server-list entry, keeping the source
                ' Index and converting the Entry string to Boolean, so an empty Entry gives False.
                .Index = source.Index
                .IsEntryInfo = ChengeBoolean(source.Entry)
                .ServerType = "ActiveDirectory"
                .ServerName = source.ActiveDirectoryDomain
                .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain

                SetEditFlag(.EditFlag)

            End With

            Return dest

        End Function

        ''' <summary>
        ''' Only OnError is changed, to Appended; every other flag is left as it was.
        ''' </summary>
        Private Shared Sub SetEditFlag(ByRef enmEditFlag As DataObjectV63.Device.Common.CEnumDefine.EEditFlag)

            Select Case enmEditFlag
                Case DataObjectV63.Device.Common.CEnumDefine.EEditFlag.OnError
                    enmEditFlag = DataObjectV63.Device.Common.CEnumDefine.EEditFlag.Appended
                    Exit Select
            End Select

        End Sub

    End Class

End Namespace
