' Converts the v3.0 user-authentication setting into the v5.3 model. ConvertItem walks the source
' section by section (common mode, authentication mode with its server setting, track mode, public
' user setting) and writes into the matching nested objects of dest, turning string flags into
' Booleans through CCommon.ChengeBoolean. It also derives the v5.3 tri-state function limits
' ("All", "BlackOnly", "Off") from the v3.0 Boolean limits and color permissions, with
' IsMonochrome narrowing them. The ConvertList overloads turn Active Directory domains and the
' server setting into entries of a 20-slot authentication server list, and SetEditFlag adjusts the
' edit flag of each new entry.
Imports System
Imports System.Collections.Generic
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth
Imports DataObjectV30 = DRADEVIO.bt.psa.v3.DataObjectV30


Namespace V30toV53.UserAuth
    Public Class CAuthSetting

        ''' <summary>
        ''' source and all its nested sections are read without Nothing checks, so every one must be
        ''' present. dest's nested objects (CommonMode, AuthMode, ServerSetting, PublicUserSetting
        ''' and the rest) are written through here, not created. The same dest is returned and,
        ''' being ByRef, is also handed back through the caller's variable.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DataObjectV30.Device.UserAuth.CAuthSetting, ByRef dest As DataObjectV53.Device.UserAuth.CAuthSetting, ByVal IsMonochrome As Boolean) As DataObjectV53.Device.UserAuth.CAuthSetting

            ' indexR is reused by three loops below; serverSeq holds the next free slot number of
            ' the 20-entry server list.
            Dim indexR As Integer
            Dim userAuth As String
            Dim serverSeq As Integer

            ' Passing Nothing, as CConvertDevice does, makes a new setting; a supplied dest is
            ' filled in place, and fields not written below keep their values.
            If dest Is Nothing Then
                dest = New DataObjectV53.Device.UserAuth.CAuthSetting
            End If

            With dest
                .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

                ' AuthenticationSetting - commonmode
                With .CommonMode
                    .LimitAction = source.CommonMode.LimitAction
                    ' Each flag string becomes Boolean through ChengeBoolean, so an empty value
                    ' gives False and text that is neither Boolean nor numeric throws.
                    .IsNoAuthPrintOn = Common.CCommon.ChengeBoolean(source.CommonMode.NoAuthPrintOn)
                    .IsNoAuthPullScanOn = Common.CCommon.ChengeBoolean(source.CommonMode.NoAuthPullScanOn)
                End With

                ' AuthenticationSetting - authenticationmode
                With .AuthMode
                    ' The source auth type is kept in userAuth for the "Server" test further down,
                    ' which runs inside the server-setting With scope.
                    userAuth = source.AuthMode.AuthType
                    .AuthType = source.AuthMode.AuthType
                    .IsListOn = Common.CCommon.ChengeBoolean(source.AuthMode.ListOn)
                    .AssignedAuthUser = source.AuthMode.AssignedAuthUser
                    .IsPublicUser = Common.CCommon.ChengeBoolean(source.AuthMode.PublicUser)
                    .IsBoxAdmin = Common.CCommon.ChengeBoolean(source.AuthMode.BoxAdmin)

                    ' AuthenticationSetting - Server Setting
                    With .ServerSetting
                        ' function limit
                        With .FunctionLimit
                            .IsEnablePrint = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrint)
                            .IsEnableScan = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableScan)
                            .IsEnableFaxSend = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend)
                            .IsEnableCopy = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableCopy)
                            .IsEnablePrintSend = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend)
                            .IsEnableBox = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableBox)

                            ' The server-mode limits get only "All" or "Off" from the v3.0 Boolean
                            ' properties. Unlike the public user limits below, they never become
                            ' "BlackOnly", and IsMonochrome is not consulted.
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

                        .ServerType = source.AuthMode.ServerSetting.ServerType
                        .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
                        .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
                        .NdsTree = source.AuthMode.ServerSetting.NdsTree
                        .NdsContext = source.AuthMode.ServerSetting.NdsContext
                        .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword
                        .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain

                        ' AD Domain info
                        .ActiveDirectoryDomainInfoList = New DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList()
                        ' Every source domain is copied, however many there are, and an empty list
                        ' gives an empty v5.3 list. Nothing is passed as dest, so each call builds
                        ' a new entry.
                        For indexR = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                            .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(indexR), Nothing))
                        Next

                        ' AuthenticationServerInfo is made to aggregate everything into one server.
                        ' 1's authentication info is common to all authentication information * Nds / Ntlm (previous behavior of Nds/Ntlm), 2 to 20's AD info = AD info in AD custum 

                        serverSeq = 1

                        ' The list is rebuilt from scratch and always ends with 20 entries. Slot 1
                        ' holds the main server when the auth type is "Server" and the server type
                        ' is one of the three handled. Active Directory domains follow, then empty
                        ' padding entries up to 20.
                        .AuthenticationServerInfoList = New DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfoList()
                        If userAuth = "Server" Then
                            Select Case source.AuthMode.ServerSetting.ServerType
                                Case "ActiveDirectory"
                                    ' For Active Directory the default server is the default
                                    ' domain name. Nds and Ntlm below use "1", the index of the
                                    ' single entry they add.
                                    .DefaultServer = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
                                    .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))

                                    ' AD Domain info
                                    serverSeq = 2
                                    ' The indexR < 19 test admits at most 19 domains, so slot 1
                                    ' plus these never exceeds 20. serverSeq ends at 2 plus the
                                    ' number added, for example 21 when 19 or more domains exist.
                                    ' Domain entries keep their own source Index rather than
                                    ' serverSeq.
                                    For indexR = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                                        If indexR < 19 Then
                                            .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(indexR)))
                                            serverSeq = serverSeq + 1
                                        End If
                                    Next
                                Case "Nds"
                                    .DefaultServer = "1"
                                    .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                    serverSeq = 2
                                Case "Ntlm"
                                    .DefaultServer = "1"
                                    .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                    serverSeq = 2
                            End Select
                        End If


                        ' Pads with empty entries numbered from serverSeq to 20. For example,
                        ' Active Directory with 3 domains leaves serverSeq at 5, so entries 5 to
                        ' 20 (16 of them) are added, giving 1 + 3 + 16 = 20. With Nds or Ntlm
                        ' serverSeq is 2 and 19 pads follow. When the auth type is not "Server",
                        ' serverSeq stays 1 and all 20 entries are padding. With 19 or more
                        ' domains serverSeq is 21 and nothing is added.
                        If serverSeq <= 20 Then
                            Dim sv As DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo
                            ' AuthenticationServerInfo
                            For indexR = serverSeq To 20
                                sv = New DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo
                                ' Padding entries carry only their slot number as Index; every
                                ' other member stays as the constructor sets it.
                                sv.Index = indexR.ToString()

                                .AuthenticationServerInfoList.Add(sv)
                            Next
                        End If

                    End With
                End With


                ' AuthenticationSetting - trackmode
                With .TrackMode
                    .TrackType = source.TrackMode.TrackType
                End With

                ' AuthenticationSetting - PublicUserSetting
                With .PublicUserSetting
                    ' Public user fields, Password included, are assigned as they stand; only the
                    ' flag strings below pass through ChengeBoolean.
                    .AuthNo = source.PublicUserSetting.AuthNo
                    .UserType = source.PublicUserSetting.UserType
                    .Address = source.PublicUserSetting.Address
                    .UserName = source.PublicUserSetting.UserName
                    .OverWritePassword = source.PublicUserSetting.OverWritePassword
                    .Password = source.PublicUserSetting.Password
                    .TargetTrackType = source.PublicUserSetting.TargetTrackType
                    .TrackID = source.PublicUserSetting.TrackID
                    .TrackName = source.PublicUserSetting.TrackName

                    ' function limit
                    With .FunctionLimit
                        .IsEnablePrint = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrint)
                        .IsEnableScan = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableScan)
                        .IsEnablePrintSend = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrintSend)
                        .IsEnableCopy = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableCopy)
                        .IsEnableFaxSend = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableFaxSend)
                        .IsEnableBox = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableBox)

                        ' Fax send and scan use the color-send permission regardless of
                        ' IsMonochrome. Enabled with color send gives "All", enabled without it
                        ' gives "BlackOnly", and disabled gives "Off".
                        If source.PublicUserSetting.FunctionLimit.IsEnableFaxSend Then
                            If source.PublicUserSetting.ColorSend.IsSend Then
                                .EnableFaxSend2 = "All"
                            Else
                                .EnableFaxSend2 = "BlackOnly"
                            End If
                        Else
                            .EnableFaxSend2 = "Off"
                        End If

                        If source.PublicUserSetting.FunctionLimit.IsEnableScan Then
                            If source.PublicUserSetting.ColorSend.IsSend Then
                                .EnableScan2 = "All"
                            Else
                                .EnableScan2 = "BlackOnly"
                            End If
                        Else
                            .EnableScan2 = "Off"
                        End If

                        ' This block reads only source values, so it does not depend on dest's
                        ' BwPrint and ColorPrint sections, which are filled after it. On a color
                        ' device, print, print-send and copy follow the print permissions; on a
                        ' monochrome device they are only "All" or "Off".
                        If Not IsMonochrome Then
                            ' Enabled with color printing allowed gives "All", and enabled with
                            ' only black-and-white printing gives "BlackOnly". For example,
                            ' IsEnablePrint True, ColorPrint.IsPrint False and BwPrint.IsPrint
                            ' True yields "BlackOnly". When the limit is enabled but neither print
                            ' permission holds, EnablePrint2 is not assigned and keeps its prior
                            ' value. Print-send and copy below follow the same pattern.
                            If source.PublicUserSetting.FunctionLimit.IsEnablePrint Then
                                If source.PublicUserSetting.ColorPrint.IsPrint Then
                                    .EnablePrint2 = "All"
                                Else
                                    If source.PublicUserSetting.BwPrint.IsPrint Then
                                        .EnablePrint2 = "BlackOnly"
                                    End If
                                End If
                            Else
                                .EnablePrint2 = "Off"
                            End If

                            If source.PublicUserSetting.FunctionLimit.IsEnablePrintSend Then
                                If source.PublicUserSetting.ColorPrint.IsPrint Then
                                    .EnablePrintSend2 = "All"
                                Else
                                    If source.PublicUserSetting.BwPrint.IsPrint Then
                                        .EnablePrintSend2 = "BlackOnly"
                                    End If
                                End If
                            Else
                                .EnablePrintSend2 = "Off"
                            End If

                            If source.PublicUserSetting.FunctionLimit.IsEnableCopy Then
                                If source.PublicUserSetting.ColorPrint.IsPrint Then
                                    .EnableCopy2 = "All"
                                Else
                                    If source.PublicUserSetting.BwPrint.IsPrint Then
                                        .EnableCopy2 = "BlackOnly"
                                    End If
                                End If
                            Else
                                .EnableCopy2 = "Off"
                            End If
                        Else
                            ' On a monochrome device an enabled limit maps straight to "All", and
                            ' the color and black-and-white print permissions are not consulted.
                            If source.PublicUserSetting.FunctionLimit.IsEnableCopy Then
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

                    ' Total Print
                    With .TotalPrint
                        ' Limit values are copied unchanged; only the LimitOn, Print and Send
                        ' strings are converted to Boolean, so an empty string becomes False.
                        .Limit = source.PublicUserSetting.TotalPrint.Limit
                        .IsLimitOn = Common.CCommon.ChengeBoolean(source.PublicUserSetting.TotalPrint.LimitOn)
                    End With

                    ' BW Print
                    With .BwPrint
                        .IsLimitOn = Common.CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.LimitOn)
                        .IsPrint = Common.CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.Print)
                        .Limit = source.PublicUserSetting.BwPrint.Limit
                    End With

                    ' color Print
                    With .ColorPrint
                        .IsLimitOn = Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.LimitOn)
                        .IsPrint = Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.Print)
                        .Limit = source.PublicUserSetting.ColorPrint.Limit
                    End With

                    ' color Send
                    With .ColorSend
                        .IsSend = Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorSend.Send)
                    End With

                End With

            End With

            Return dest
        End Function

        ''' <summary>
        ''' Convert item of Active Directory List
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertList(ByVal source As DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, ByRef dest As DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

            ' Reuses dest when the caller supplies one. ConvertItem passes Nothing at its only
            ' call, so each domain gets a new object.
            If dest Is Nothing Then
                dest = New DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            End If

            ' item
            With dest
                .Index = source.Index
                .Entry = source.Entry
                .ActiveDirectoryDomain = source.ActiveDirectoryDomain
            End With

            Return dest
        End Function

        ''' <summary>
        ''' Convert item of AuthenticationServerInfoList
        ''' </summary>
        ''' <param name="source"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertList(ByVal source As DataObjectV30.Device.UserAuth.Parameter.CServerSetting) As DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo
            ' Builds slot 1 of the server list from the server setting: Index "1", marked as an
            ' entry, with the server name taken from the field of the chosen type (domain, NDS
            ' tree or NTLM domain). For any other ServerType the object is returned as
            ' constructed, with nothing set.
            Dim ret As New DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo
            With ret
                Select Case source.ServerType
                    Case "ActiveDirectory"
                        .Index = "1"
                        .IsEntryInfo = True
                        .ServerName = source.ActiveDirectoryDomain
                        .ServerType = "ActiveDirectory"
                        .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
                        ' SetEditFlag receives the EditFlag property ByRef. VB copies the value in
                        ' and writes it back after the call, so a Deleted flag on the new entry
                        ' ends up Registered.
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
            Return ret
        End Function

        ''' <summary>
        ''' Convert item of AuthenticationServerInfoList
        ''' </summary>
        ''' <param name="source"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertList(ByVal source As DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo
            ' Turns one Active Directory domain into a server-list entry, keeping the source Index
            ' and converting the Entry string, so an empty value means the entry flag is False.
            Dim ret As New DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo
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
        ''' Set edit flag for adaptive data.
        ''' </summary>
        ''' <param name="enmEditFlag">enumEditFlag</param>
        ''' <remarks></remarks>
        Private Shared Sub SetEditFlag(ByRef enmEditFlag As DataObjectV53.Device.Common.CEnumDefine.EEditFlag)
            ' Only Deleted is changed, to Registered; every other flag is left as it is. Both
            ' callers apply it to newly built entries, so none of them reaches the v5.3 list
            ' marked Deleted.
            Select Case enmEditFlag
                Case DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Deleted
                    enmEditFlag = DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Registered
            End Select
        End Sub

    End Class
End Namespace
