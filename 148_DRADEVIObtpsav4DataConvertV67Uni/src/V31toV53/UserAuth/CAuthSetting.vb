' Converts a V31 user-authentication setting into its V53 form, copying it section by section and
' turning the V31 text flags into booleans through CCommon.ChengeBoolean. ConvertItem drives the
' whole conversion, filling the common mode, auth mode, track mode and public-user setting in that
' order. The ConvertList overloads each build one list entry: a copied domain record, or an
' authentication-server entry made from the server setting or from a domain record. SetEditFlag
' turns an Appended flag on those server entries into Modified. The authentication-server list
' ConvertItem builds always holds exactly twenty entries, padded with blank ones.
Option Explicit On
Option Strict On

Imports System

Imports DRADEVIO.bt.psa.v3
Imports DRADEVIO.bt.psa.v4
Namespace V31toV53.UserAuth
Public Class CAuthSetting


    ''' <summary>
    ''' Fills dest from source and returns that same instance. Source and every nested section it
    ''' reads must be set, or a NullReferenceException follows. When a dest is passed in, its
    ''' sections are overwritten in place, but both server lists are replaced with new ones.
    ''' </summary>
    Public Shared Overloads Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.CAuthSetting, ByRef dest As DataObjectV53.Device.UserAuth.CAuthSetting) As DataObjectV53.Device.UserAuth.CAuthSetting

        Dim intAuthCount As Integer = 0

        ' dest is ByRef, so a newly created object also reaches the caller's variable.
        If dest Is Nothing Then
            dest = New DataObjectV53.Device.UserAuth.CAuthSetting
        End If

        With dest

            .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
            '' 専用 00281
            ' 追加 00023
            With .CommonMode
                .LimitAction = source.CommonMode.LimitAction
                .IsNoAuthPrintOn = Common.CCommon.ChengeBoolean(source.CommonMode.NoAuthPrintOn) '' 10.03.17 00031 

                .IsNoAuthPullScanOn = Common.CCommon.ChengeBoolean(source.CommonMode.NoAuthPullScanOn) '' 00294 update end
            End With ''' end 追加 00023
            Dim strAuthNode As String
            With .AuthMode
                ' The auth type is kept so that the authentication-server list below gets real
                ' entries only for the "Server" type.
                strAuthNode = source.AuthMode.AuthType
                .AuthType = source.AuthMode.AuthType
                .IsListOn = Common.CCommon.ChengeBoolean(source.AuthMode.ListOn)
                .AssignedAuthUser = source.AuthMode.AssignedAuthUser
                .IsPublicUser = Common.CCommon.ChengeBoolean(source.AuthMode.PublicUser)
                .IsBoxAdmin = Common.CCommon.ChengeBoolean(source.AuthMode.BoxAdmin) 'ADD 10.08.19 00025

                With .ServerSetting

                    ' 追加 00023
                    With .FunctionLimit
                        ' The V53 booleans come from the V31 text fields, for example EnablePrint
                        ' becomes IsEnablePrint.
                        .IsEnablePrint = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrint) '' 10.03.17 00031 
                        .IsEnableScan = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableScan) '' 10.03.17 00031 
                        .IsEnableFaxSend = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend) '' 00294 update end
                        .IsEnableCopy = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableCopy) '' 10.03.17 00031 
                        .IsEnablePrintSend = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend) '' 00294 update end
                        .IsEnableBox = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableBox) '' 00294 update end
                        ' The text values ending in 2 are read from the source's separate boolean
                        ' properties, not from the values just converted. For the server limits
                        ' they are only ever All or Off, never BlackOnly.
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
                    End With ''' end 追加 00023

                    .ServerType = source.AuthMode.ServerSetting.ServerType
                    .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
                    .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
                    .NdsTree = source.AuthMode.ServerSetting.NdsTree
                    .NdsContext = source.AuthMode.ServerSetting.NdsContext
                    .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword

                    .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain '' 10.03.21 00031

                    ' Each domain record goes through the ByRef overload with Nothing, so every
                    ' entry is a new object and the source list is left untouched.
                    .ActiveDirectoryDomainInfoList = New DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList
                    For intAuthCount = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                        .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(intAuthCount), Nothing))
                    Next
                    Dim intCount As Integer

                    ' intCount is the index the next padding entry will take. A value of 1 means
                    ' no real server entry has been added yet.
                    intCount = 1

                    .AuthenticationServerInfoList = New DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfoList
                    ' For any other auth type, or an unlisted server type, no real entry is added
                    ' and the list becomes twenty blank entries numbered 1 to 20.
                    If strAuthNode = "Server" Then
                        Select Case source.AuthMode.ServerSetting.ServerType
                            Case "ActiveDirectory"
                                ' For ActiveDirectory the default server is the default domain
                                ' name, while Nds and Ntlm use "1", the index of their single
                                ' entry.
                                .DefaultServer = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain

                                ' The primary entry built from the server setting always takes
                                ' index "1".
                                .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))

                                intCount = 2
                                For intAuthCount = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                                    ' Only the first 19 domain records are taken, so with the
                                    ' primary entry there are at most 20. With 25 records, 19 are
                                    ' added and intCount ends at 21, so no padding follows.
                                    If intAuthCount < 19 Then
                                        .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(intAuthCount)))
                                        intCount += 1
                                    End If
                                Next

                                'Add 10.04.16 00031
                            Case "Nds"
                                '00227 10/01/11 ADD Start 
                                .DefaultServer = "1" 'ADD 00299 10.05.25

                                ' Nds and Ntlm get only the primary entry, so intCount becomes 2
                                ' and padding fills indexes 2 to 20.
                                .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))

                                '00227 10/01/11 ADD End 
                                intCount = 2
                            Case "Ntlm"
                                '00227 10/01/11 ADD Start
                                .DefaultServer = "1" 'ADD 00299 10.05.25

                                .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))

                                '00227 10/01/11 ADD End 
                                intCount = 2
                        End Select 'End 10.03.21 00031
                    End If

                    ' Padding brings the list to twenty entries. For example, ActiveDirectory with
                    ' 3 domains gives 4 entries and intCount 5, so 16 blank entries numbered 5 to
                    ' 20 are added. Domain entries keep the Index from their source, while padding
                    ' numbers continue from the count.
                    If intCount <= 20 Then
                        For intAuthCount = intCount To 20
                            ' The Dim with New runs on each pass, so every blank entry is its own
                            ' object with only Index set.
                            Dim objAuth As New DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo
                            objAuth.Index = intAuthCount.ToString
                            .AuthenticationServerInfoList.Add(objAuth)
                        Next
                    End If
                End With
            End With
            With .TrackMode

                ' Only the track type is carried over from the track mode.
                .TrackType = source.TrackMode.TrackType

            End With

            'Mod Start 00010 2008.01.11
            With .PublicUserSetting
                ' Public-user identity, password and track fields are copied unchanged.
                .AuthNo = source.PublicUserSetting.AuthNo
                .UserType = source.PublicUserSetting.UserType
                .Address = source.PublicUserSetting.Address
                .UserName = source.PublicUserSetting.UserName
                .OverWritePassword = source.PublicUserSetting.OverWritePassword
                .Password = source.PublicUserSetting.Password

                .TargetTrackType = source.PublicUserSetting.TargetTrackType '' 10.03.25 00032
                .TrackID = source.PublicUserSetting.TrackID '' 10.03.25 00032
                .TrackName = source.PublicUserSetting.TrackName '' 10.03.25 00032

                ' 追加 00023
                With .FunctionLimit
                    ' As in the server limits, the V53 booleans come from the V31 text fields.
                    .IsEnablePrint = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrint) '' 10.03.19 00031 
                    .IsEnableScan = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableScan) '' 10.03.19 00031 
                    .IsEnablePrintSend = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrintSend) '' 10.03.19 00031 'ADD 00481 2010/12/07
                    .IsEnableCopy = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableCopy) '' 10.03.19 00031 'ADD 00481 2010/12/07
                    .IsEnableFaxSend = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableFaxSend) '' 00294 update end
                    .IsEnableBox = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableBox) '' 00294 update end
                    '------- Print -------
                    If source.PublicUserSetting.FunctionLimit.IsEnablePrint = True Then
                        ' When print is enabled, colour print gives All and black-and-white print
                        ' alone gives BlackOnly. If neither print flag is set, EnablePrint2 is not
                        ' assigned and keeps whatever dest already held.
                        If source.PublicUserSetting.ColorPrint.IsPrint = True Then
                            .EnablePrint2 = "All"
                        ElseIf source.PublicUserSetting.BwPrint.IsPrint = True Then
                            .EnablePrint2 = "BlackOnly"
                        End If
                    Else
                        .EnablePrint2 = "Off"
                    End If
                    '------- PrintSend -------
                    If source.PublicUserSetting.FunctionLimit.IsEnablePrintSend = True Then
                        ' This follows the same rule as print, so PrintSend2 is likewise left
                        ' unassigned when neither print flag is set.
                        If source.PublicUserSetting.ColorPrint.IsPrint = True Then
                            .EnablePrintSend2 = "All"
                        ElseIf source.PublicUserSetting.BwPrint.IsPrint = True Then
                            .EnablePrintSend2 = "BlackOnly"
                        End If
                    Else
                        .EnablePrintSend2 = "Off"
                    End If
                    '------- Scan -------
                    If source.PublicUserSetting.FunctionLimit.IsEnableScan = True Then
                        ' Scan has no unassigned case: when enabled it is All with colour send and
                        ' BlackOnly otherwise.
                        If source.PublicUserSetting.ColorSend.IsSend = True Then
                            .EnableScan2 = "All"
                        Else
                            .EnableScan2 = "BlackOnly"
                        End If
                    Else
                        .EnableScan2 = "Off"
                    End If
                    'ADD START 00010 2008.02.19
                    '------- Copy -------
                    If source.PublicUserSetting.FunctionLimit.IsEnableCopy = True Then
                        ' Copy follows the print rule and reads the print flags, not the send
                        ' flag.
                        If source.PublicUserSetting.ColorPrint.IsPrint = True Then
                            .EnableCopy2 = "All"
                        ElseIf source.PublicUserSetting.BwPrint.IsPrint = True Then
                            .EnableCopy2 = "BlackOnly"
                        End If
                    Else
                        .EnableCopy2 = "Off"
                    End If
                    '------- FaxSend -------
                    If source.PublicUserSetting.FunctionLimit.IsEnableFaxSend = True Then
                        ' Fax send follows the scan rule, keyed on the colour send flag.
                        If source.PublicUserSetting.ColorSend.IsSend = True Then
                            .EnableFaxSend2 = "All"
                        Else
                            .EnableFaxSend2 = "BlackOnly"
                        End If
                    Else
                        .EnableFaxSend2 = "Off"
                    End If
                End With ''' 追加 00023
                'ADD E N D 00010 2008.02.19

                'END 10.03.19 00031

                'ADD END 00009 2008.01.11

                'ADD START 00010 2008.02.16
                With .TotalPrint
                    ' The limits are copied as they stand, and only the on/off flags go through
                    ' ChengeBoolean.
                    .Limit = source.PublicUserSetting.TotalPrint.Limit
                    .IsLimitOn = Common.CCommon.ChengeBoolean(source.PublicUserSetting.TotalPrint.LimitOn)

                End With

                With .BwPrint
                    ' These print sections are filled after the function limits, but that order
                    ' has no effect, because the limits above read the source's flags and not
                    ' these.
                    .IsLimitOn = Common.CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.LimitOn)
                    .IsPrint = Common.CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.Print)
                    .Limit = source.PublicUserSetting.BwPrint.Limit

                End With

                With .ColorPrint
                    .IsLimitOn = Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.LimitOn)
                    .IsPrint = Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.Print)
                    .Limit = source.PublicUserSetting.ColorPrint.Limit

                End With

                With .ColorSend
                    ' ColorSend carries only the send flag, the flag that scan and fax send were
                    ' keyed on above.
                    .IsSend = Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorSend.Send)

                End With 'END 2008.03.08 00006


                'ADD END 00010 2008.02.16

            End With '' ADD 00010 2008.01.11 
        End With

        ' The return value and the ByRef dest refer to the same object.
        ConvertItem = dest

    End Function

    ''' <summary>
    ''' Copies index, entry flag and domain name unchanged into dest, creating dest when it is
    ''' Nothing. Because dest is ByRef, the caller's variable also gets the new object.
    ''' </summary>
    Public Shared Overloads Function ConvertList(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, ByRef dest As DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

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

    ''' <summary>
    ''' Builds the primary authentication-server entry from the server type. Each recognised type
    ''' yields index "1", marked as an entry, with the server name taken from that type's own field.
    ''' </summary>
    Public Shared Overloads Function ConvertList(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.Parameter.CServerSetting) As DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo

        Dim objAuth As New DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo

        With objAuth

            ' An unrecognised server type returns a new entry with nothing set. ConvertItem only
            ' calls this inside its matching ActiveDirectory, Nds and Ntlm cases.
            Select Case source.ServerType


                Case "ActiveDirectory"
                    .Index = "1"
                    .IsEntryInfo = True
                    .ServerName = source.ActiveDirectoryDomain

                    .ServerType = "ActiveDirectory"
                    .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
                    ' Because EditFlag is passed ByRef, any change SetEditFlag makes is written
                    ' back to the entry.
                    SetEditFlag(.EditFlag)
                Case "Nds"
                    .Index = "1"
                    .IsEntryInfo = True
                    .ServerType = "Nds"
                    .ServerName = source.NdsTree
                    ' Nds is the only type that carries a second value, the context, beside the
                    ' tree used as the server name.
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

        Return objAuth

    End Function

    ''' <summary>
    ''' Turns a domain entry into an ActiveDirectory server entry. CStr converts Index and
    ''' ChengeBoolean reads Entry, giving False for empty text.
    ''' </summary>
    Public Shared Overloads Function ConvertList(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo

        Dim objAuth As New DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo

        With objAuth
            .Index = CStr(source.Index)
            .IsEntryInfo = Common.CCommon.ChengeBoolean(source.Entry)

            ' Every domain record becomes an ActiveDirectory entry, with its domain used both as
            ' the server name and in the ActiveDirectory info.
            .ServerType = "ActiveDirectory"
            .ServerName = source.ActiveDirectoryDomain
            .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
            SetEditFlag(.EditFlag)
        End With

        Return objAuth

    End Function

    ''' <summary>
    ''' Turns Appended into Modified and leaves every other value as it is. Passed a property ByRef,
    ''' VB copies the value back after the call, so the change lands on the owning object.
    ''' </summary>
    Private Shared Sub SetEditFlag(ByRef enmEditFlag As DataObjectV53.Device.Common.CEnumDefine.EEditFlag) 'ADD 00323 10.10.25
        Select Case enmEditFlag
            Case DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Appended
                enmEditFlag = DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Modified
        End Select

    End Sub

End Class
End Namespace
