' Converts v3 user-authentication settings into the v4 form, filling one destination section at a
' time: common mode, auth mode with its server settings, track mode and public user. Text flags
' become Booleans through CCommon.ChengeBoolean. Boolean permissions become the "All", "BlackOnly"
' or "Off" strings of the newer "2" fields. Server settings produce two lists: a direct copy of
' the Active Directory domains, and an authentication server list padded to exactly 20 numbered
' entries. The ConvertList overloads build the entries of both lists, and SetEditFlag adjusts each
' new server entry's edit state.
Option Strict On

Namespace V32toV53.UserAuth
Public Class CAuthSetting

#Region "ConvertItem"

    ''' <summary>
    ''' Fills dest in place and returns it. When dest is Nothing, a new object is made and assigned
    ''' back through ByRef. source and every nested section it reads (CommonMode, AuthMode,
    ''' ServerSetting, FunctionLimit, the domain list, TrackMode, PublicUserSetting) must be
    ''' non-Nothing, since none is checked.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As v3.DataObjectV32.Device.UserAuth.CAuthSetting, _
                                       ByRef dest As v4.DataObjectV53.Device.UserAuth.CAuthSetting) _
                                        As v4.DataObjectV53.Device.UserAuth.CAuthSetting

        ' Shared counter reused by the domain copy loop, the capped server-entry loop and the
        ' padding loop.
        Dim ADcon As Integer = 0


        If dest Is Nothing Then
            dest = New v4.DataObjectV53.Device.UserAuth.CAuthSetting
        End If

        Dim Auth_Type As String
        ' Position number of the next server list entry to fill. Padding at the end starts here.
        Dim ADcon_NextLine As Integer
        Dim serverInfo As v4.DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo
        With dest
            ' A v3 edit state with no v4 counterpart comes back as the enum's zero value.
            .EditFlag = v4.DataConvertV611.UnityToUnity.V32toV53.Common.CCommon.GetEditFlag(source.EditFlag)

            With .CommonMode
                .LimitAction = source.CommonMode.LimitAction
                .IsNoAuthPrintOn = v4.DataConvertV611.UnityToUnity.V32toV53.Common.CCommon.ChengeBoolean(source.CommonMode.NoAuthPrintOn)
                .IsNoAuthPullScanOn = v4.DataConvertV611.UnityToUnity.V32toV53.Common.CCommon.ChengeBoolean(source.CommonMode.NoAuthPullScanOn)
            End With

            With .AuthMode
                ' Kept for the "Server" test further down, which runs inside the nested With
                ' blocks.
                Auth_Type = source.AuthMode.AuthType
                .AuthType = source.AuthMode.AuthType
                .IsListOn = v4.DataConvertV611.UnityToUnity.V32toV53.Common.CCommon.ChengeBoolean(source.AuthMode.ListOn)
                .AssignedAuthUser = source.AuthMode.AssignedAuthUser
                .IsPublicUser = v4.DataConvertV611.UnityToUnity.V32toV53.Common.CCommon.ChengeBoolean(source.AuthMode.PublicUser)
                .IsBoxAdmin = v4.DataConvertV611.UnityToUnity.V32toV53.Common.CCommon.ChengeBoolean(source.AuthMode.BoxAdmin)

                With .ServerSetting
                    With .FunctionLimit
                        .IsEnablePrint = v4.DataConvertV611.UnityToUnity.V32toV53.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrint)
                        .IsEnableScan = v4.DataConvertV611.UnityToUnity.V32toV53.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableScan)
                        .IsEnableFaxSend = v4.DataConvertV611.UnityToUnity.V32toV53.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend)
                        .IsEnableCopy = v4.DataConvertV611.UnityToUnity.V32toV53.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableCopy)
                        .IsEnablePrintSend = v4.DataConvertV611.UnityToUnity.V32toV53.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend)
                        .IsEnableBox = v4.DataConvertV611.UnityToUnity.V32toV53.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableBox)

                        ' Already Boolean in the source, so copied without conversion.
                        .IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb

                        ' The "2" fields come from the source's Boolean Is* members, not the text
                        ' fields converted above. At server level they are only ever "All" or
                        ' "Off"; "BlackOnly" arises only for the public user.
                        If source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = True Then .EnableCopy2 = "All" Else .EnableCopy2 = "Off"
                        If source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = True Then .EnableScan2 = "All" Else .EnableScan2 = "Off"
                        If source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = True Then .EnablePrintSend2 = "All" Else .EnablePrintSend2 = "Off"
                        If source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = True Then .EnableFaxSend2 = "All" Else .EnableFaxSend2 = "Off"
                        If source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = True Then .EnablePrint2 = "All" Else .EnablePrint2 = "Off"



                    End With
                    .ServerType = source.AuthMode.ServerSetting.ServerType
                    .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
                    .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
                    .NdsTree = source.AuthMode.ServerSetting.NdsTree
                    .NdsContext = source.AuthMode.ServerSetting.NdsContext
                    .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword

                    .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
                    ' Any existing list in dest is replaced. Each domain is converted with a
                    ' Nothing dest, so every element is a new object. An empty source list leaves
                    ' this list empty, and unlike the server list it has no size cap.
                    .ActiveDirectoryDomainInfoList = New v4.DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList
                    For ADcon = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                        .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(ADcon), Nothing))
                    Next

                    ' A value of 1 means no server entry has been added yet. If no case below adds
                    ' one, padding fills positions 1 to 20.
                    ADcon_NextLine = 1
                    .AuthenticationServerInfoList = New v4.DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfoList

                    ' Only the "Server" auth type gets real server entries. Any other type, or a
                    ' server type not listed below, leaves the list to padding alone.
                    If Auth_Type = "Server" Then
                        Select Case source.AuthMode.ServerSetting.ServerType
                            Case "ActiveDirectory"
                                ' For Active Directory the default server is the default domain
                                ' text. Nds and Ntlm use "1", the Index that ConvertList gives
                                ' their single entry.
                                .DefaultServer = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain

                                ' The first entry is built from the server setting itself with
                                ' Index "1", so the next free position is 2.
                                .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                ADcon_NextLine = 2

                                For ADcon = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                                    ' The cap lets at most 19 domains follow the first entry,
                                    ' keeping the list at 20. With 25 domains only indexes 0 to 18
                                    ' are added, and ADcon_NextLine reaches 21, so no padding
                                    ' follows.
                                    If ADcon < 19 Then
                                        .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(ADcon)))
                                        ADcon_NextLine = ADcon_NextLine + 1
                                    End If
                                Next


                            Case "Nds"
                                .DefaultServer = "1"
                                .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                ADcon_NextLine = 2

                            Case "Ntlm"
                                .DefaultServer = "1"
                                .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                ADcon_NextLine = 2

                        End Select

                    End If
                    ' Fills positions ADcon_NextLine through 20 with blank entries, so every path
                    ' ends with exactly 20. For example, Active Directory with 3 domains gives 1 +
                    ' 3 entries and ADcon_NextLine = 5, and positions 5 to 20 add 16 blanks.
                    ' Domain entries keep their source Index, while blanks are numbered by
                    ' position.
                    If ADcon_NextLine <= 20 Then


                        For ADcon = ADcon_NextLine To 20

                            ' Each blank is a separate new object. Only Index is set, and every
                            ' other member keeps its constructor value.
                            serverInfo = New v4.DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo
                            serverInfo.Index = ADcon.ToString
                            .AuthenticationServerInfoList.Add(serverInfo)
                        Next
                    End If

                End With
            End With

            With .TrackMode
                .TrackType = source.TrackMode.TrackType
            End With

            With .PublicUserSetting
                ' Identity, password and track fields are copied unchanged.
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
                    .IsEnablePrint = v4.DataConvertV611.UnityToUnity.V32toV53.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrint)
                    .IsEnableScan = v4.DataConvertV611.UnityToUnity.V32toV53.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableScan)
                    .IsEnablePrintSend = v4.DataConvertV611.UnityToUnity.V32toV53.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrintSend)
                    .IsEnableCopy = v4.DataConvertV611.UnityToUnity.V32toV53.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableCopy)
                    .IsEnableFaxSend = v4.DataConvertV611.UnityToUnity.V32toV53.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableFaxSend)
                    .IsEnableBox = v4.DataConvertV611.UnityToUnity.V32toV53.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableBox)

                    ' Already Boolean in the source, so copied without conversion.
                    .IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb


                    ' The source's Boolean IsPrint members decide the level here, not the Print
                    ' text converted further down. Color allowed gives "All", and only
                    ' black-and-white allowed gives "BlackOnly". When neither is allowed, nothing
                    ' is assigned and the field keeps its prior value in dest.
                    If source.PublicUserSetting.FunctionLimit.IsEnablePrint = True Then
                        If source.PublicUserSetting.ColorPrint.IsPrint = True Then
                            .EnablePrint2 = "All"
                        ElseIf source.PublicUserSetting.BwPrint.IsPrint = True Then
                            .EnablePrint2 = "BlackOnly"
                        End If
                    Else
                        .EnablePrint2 = "Off"
                    End If

                    ' Same rule as print: color gives "All", black-and-white only gives
                    ' "BlackOnly", and neither leaves the field untouched.
                    If source.PublicUserSetting.FunctionLimit.IsEnablePrintSend = True Then
                        If source.PublicUserSetting.ColorPrint.IsPrint = True Then
                            .EnablePrintSend2 = "All"
                        ElseIf source.PublicUserSetting.BwPrint.IsPrint = True Then
                            .EnablePrintSend2 = "BlackOnly"
                        End If
                    Else
                        .EnablePrintSend2 = "Off"
                    End If


                    ' Sending has no black-and-white fallback check. An enabled scan without color
                    ' send always becomes "BlackOnly".
                    If source.PublicUserSetting.FunctionLimit.IsEnableScan = True Then
                        If source.PublicUserSetting.ColorSend.IsSend = True Then
                            .EnableScan2 = "All"
                        Else
                            .EnableScan2 = "BlackOnly"
                        End If
                    Else
                        .EnableScan2 = "Off"
                    End If

                    ' Copy follows the print rule and reads the same ColorPrint and BwPrint flags.
                    If source.PublicUserSetting.FunctionLimit.IsEnableCopy = True Then
                        If source.PublicUserSetting.ColorPrint.IsPrint = True Then
                            .EnableCopy2 = "All"
                        ElseIf source.PublicUserSetting.BwPrint.IsPrint = True Then
                            .EnableCopy2 = "BlackOnly"
                        End If
                    Else
                        .EnableCopy2 = "Off"
                    End If

                    ' Fax follows the scan rule: color send gives "All", otherwise "BlackOnly".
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
                    .Limit = source.PublicUserSetting.TotalPrint.Limit
                    ' Limits are copied as they are, and only the on/off flags go through
                    ' ChengeBoolean.
                    .IsLimitOn = v4.DataConvertV611.UnityToUnity.V32toV53.Common.CCommon.ChengeBoolean(source.PublicUserSetting.TotalPrint.LimitOn)
                End With


                With .BwPrint
                    .IsLimitOn = v4.DataConvertV611.UnityToUnity.V32toV53.Common.CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.LimitOn)
                    .IsPrint = v4.DataConvertV611.UnityToUnity.V32toV53.Common.CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.Print)
                    .Limit = source.PublicUserSetting.BwPrint.Limit

                End With

                With .ColorPrint
                    .IsLimitOn = v4.DataConvertV611.UnityToUnity.V32toV53.Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.LimitOn)
                    .IsPrint = v4.DataConvertV611.UnityToUnity.V32toV53.Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.Print)
                    .Limit = source.PublicUserSetting.ColorPrint.Limit
                End With

                With .ColorSend
                    ' This dest flag is converted from the Send text. The "2" fields above read
                    ' the source's IsSend instead.
                    .IsSend = v4.DataConvertV611.UnityToUnity.V32toV53.Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorSend.Send)
                End With

            End With
        End With

        Return dest

    End Function
    ''' <summary>
    ''' Copies one Active Directory domain into the v4 domain-list type. Like ConvertItem, it
    ''' creates dest when it is Nothing, writes it back through ByRef and returns the same object.
    ''' </summary>
    Public Shared Function ConvertList(ByVal source As v3.DataObjectV32.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, _
                                       ByRef dest As v4.DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) _
                                        As v4.DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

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
    ''' Builds the first authentication server entry from the server setting, always with Index "1"
    ''' and IsEntryInfo True. ServerName comes from the field that matches the type: domain, NDS
    ''' tree or NTLM domain. Any other ServerType returns an entry holding only constructor values.
    ''' </summary>
    Public Shared Function ConvertList(ByVal source As v3.DataObjectV32.Device.UserAuth.Parameter.CServerSetting) _
                                            As v4.DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo


        Dim outServerInfo As New v4.DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo

        With outServerInfo
            Select Case source.ServerType
                Case "ActiveDirectory"

                    .Index = "1"
                    .IsEntryInfo = True
                    .ServerName = source.ActiveDirectoryDomain
                    .ServerType = "ActiveDirectory"
                    .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
                    With outServerInfo
                        ' EditFlag is passed ByRef so SetEditFlag can rewrite it on the new entry.
                        SetEditFlag(.EditFlag)
                    End With

                Case "Nds"

                    .Index = "1"
                    .IsEntryInfo = True
                    .ServerType = "Nds"
                    .ServerName = source.NdsTree
                    .NdsInfo.NdsTree = source.NdsTree
                    .NdsInfo.NdsContext = source.NdsContext
                    With outServerInfo
                        SetEditFlag(.EditFlag)
                    End With

                Case "Ntlm"

                    .Index = "1"
                    .IsEntryInfo = True
                    .ServerType = "Ntlm"
                    .ServerName = source.NtlmDomain
                    .NtlmInfo.NtlmDomain = source.NtlmDomain
                    With outServerInfo
                        SetEditFlag(.EditFlag)
                    End With

            End Select
        End With

        Return outServerInfo
    End Function

    ''' <summary>
    ''' Turns one Active Directory domain into a server list entry. It keeps the source Index, so
    ''' its position is not renumbered.
    ''' </summary>
    Public Shared Function ConvertList(ByVal source As v3.DataObjectV32.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) _
                                            As v4.DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo

        Dim outServerInfo As New v4.DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo

        With outServerInfo
            .Index = source.Index
            ' Entry goes through ChengeBoolean, so empty text reads as False.
            .IsEntryInfo = v4.DataConvertV611.UnityToUnity.V32toV53.Common.CCommon.ChengeBoolean(source.Entry)
            ' The type is fixed because this overload only ever receives Active Directory domains.
            .ServerType = "ActiveDirectory"
            .ServerName = source.ActiveDirectoryDomain
            .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
            With outServerInfo
                SetEditFlag(.EditFlag)
            End With
        End With

        Return outServerInfo
    End Function

    ''' <summary>
    ''' Only Registered is changed, to Appended. Every other value, including the enum default,
    ''' passes through unchanged.
    ''' </summary>
    Private Shared Sub SetEditFlag(ByRef enmEditFlag As v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag)

        Select Case enmEditFlag
            Case v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Registered
                enmEditFlag = v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Appended
        End Select

    End Sub

#End Region

End Class
End Namespace
