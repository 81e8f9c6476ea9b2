' Converts a version 3.1 user-authentication settings object into its version 5.2 counterpart.
' ConvertItem walks the source section by section: common mode, authentication mode with its
' server settings, tracking mode, then public-user settings. Along the way it copies values, turns
' source flags into Booleans through the shared Common.CCommon helpers, and derives the new
' All/BlackOnly/Off function-limit strings. The three ConvertList overloads build the entries of
' the two lists ConvertItem fills: copied Active Directory domain entries, the first
' authentication-server entry taken from the server settings, and one server entry per domain.
' SetEditFlag runs on each server entry built from source data, so an entry flagged Registered
' ends up flagged Modified.
Option Explicit On

' 3.1
Imports SrcCommon = DRADEVIO.bt.psa.v3.DataObjectV31.Device.Common
Imports SrcUserAuth = DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth
Imports SrcCAuthData = DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.CAuthSetting
Imports SrcCParameter = DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.Parameter
Imports SrcCAuthMode = DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.Parameter.CAuthMode
Imports SrcCServerSetting = DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.Parameter.CServerSetting
Imports SrcCActiveDirectoryDomainInfo = DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
Imports SrcCAuthUserSetting = DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.Parameter.CAuthUserSetting
Imports SrcCTrackMode = DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.Parameter.CTrackMode
Imports SrcCTotalPrint = DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.Parameter.CTotalPrint
Imports SrcCBwPrint = DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.Parameter.CBwPrint
Imports SrcCColorPrint = DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.Parameter.CColorPrint
Imports SrcCUserColorSend = DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.Parameter.CUserColorSend
Imports SrcCCommonMode = DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.Parameter.CCommonMode
Imports SrcCFunctionLimit = DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.Parameter.CFunctionLimit

' 5.2
Imports DestCommon = DRADEVIO.bt.psa.v4.DataObjectV52.Device.Common
Imports DestUserAuth = DRADEVIO.bt.psa.v4.DataObjectV52.Device.UserAuth
Imports DestCAuthData = DRADEVIO.bt.psa.v4.DataObjectV52.Device.UserAuth.CAuthSetting
Imports DestCParameter = DRADEVIO.bt.psa.v4.DataObjectV52.Device.UserAuth.Parameter
Imports DestCAuthMode = DRADEVIO.bt.psa.v4.DataObjectV52.Device.UserAuth.Parameter.CAuthMode
Imports DestCServerSetting = DRADEVIO.bt.psa.v4.DataObjectV52.Device.UserAuth.Parameter.CServerSetting
Imports DestCActiveDirectoryDomainInfo = DRADEVIO.bt.psa.v4.DataObjectV52.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
Imports DestCActiveDirectoryDomainInfoList = DRADEVIO.bt.psa.v4.DataObjectV52.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList
Imports DestCAuthenticationServerInfo = DRADEVIO.bt.psa.v4.DataObjectV52.Device.UserAuth.Parameter.CAuthenticationServerInfo
Imports DestCAuthenticationServerInfoList = DRADEVIO.bt.psa.v4.DataObjectV52.Device.UserAuth.Parameter.CAuthenticationServerInfoList
Imports DestCAuthUserSetting = DRADEVIO.bt.psa.v4.DataObjectV52.Device.UserAuth.Parameter.CAuthUserSetting
Imports DestCTrackMode = DRADEVIO.bt.psa.v4.DataObjectV52.Device.UserAuth.Parameter.CTrackMode
Imports DestCTotalPrint = DRADEVIO.bt.psa.v4.DataObjectV52.Device.UserAuth.Parameter.CTotalPrint
Imports DestCBwPrint = DRADEVIO.bt.psa.v4.DataObjectV52.Device.UserAuth.Parameter.CBwPrint
Imports DestCColorPrint = DRADEVIO.bt.psa.v4.DataObjectV52.Device.UserAuth.Parameter.CColorPrint
Imports DestCUserColorSend = DRADEVIO.bt.psa.v4.DataObjectV52.Device.UserAuth.Parameter.CUserColorSend
Imports DestCCommonMode = DRADEVIO.bt.psa.v4.DataObjectV52.Device.UserAuth.Parameter.CCommonMode
Imports DestCFunctionLimit = DRADEVIO.bt.psa.v4.DataObjectV52.Device.UserAuth.Parameter.CFunctionLimit

Namespace V31tov52.UserAuth
''' <summary>
''' Has no fields and only shared members, so nothing is kept between conversions and no instance is
''' needed to call them.
''' </summary>
Public Class CAuthSetting
    ''' <summary>
    ''' コンバートList
    ''' </summary>
    ''' <param name="source">コンバート元データ</param>
    ''' <param name="dest">コンバート先変数</param>
    Public Shared Function ConvertItem(ByVal source As SrcCAuthData, ByRef dest As DestCAuthData) As DestCAuthData
        ' iCnt is the counter for all three loops below; each For statement resets it, so its
        ' initial zero is not relied on.
        Dim iCnt As Integer = 0

        ' dest is ByRef, so a caller passing Nothing receives the new object both in its own
        ' variable and as the return value. A caller passing an existing object has it filled in
        ' place and gets the same reference back.
        If dest Is Nothing Then
            dest = New DestCAuthData
        End If

        With dest
            .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
            With .CommonMode
                .LimitAction = source.CommonMode.LimitAction
                .IsNoAuthPrintOn = Common.CCommon.ChengeBoolean(source.CommonMode.NoAuthPrintOn)
                .IsNoAuthPullScanOn = Common.CCommon.ChengeBoolean(source.CommonMode.NoAuthPullScanOn)
            End With
            ' kind keeps the source authentication type so the server-list decision can be made
            ' later, inside the ServerSetting With block, where .AuthType no longer refers to the
            ' mode object.
            Dim kind As String

            With .AuthMode
                kind = source.AuthMode.AuthType
                .AuthType = source.AuthMode.AuthType
                .IsListOn = Common.CCommon.ChengeBoolean(source.AuthMode.ListOn)
                .AssignedAuthUser = source.AuthMode.AssignedAuthUser
                .IsPublicUser = Common.CCommon.ChengeBoolean(source.AuthMode.PublicUser)
                .IsBoxAdmin = Common.CCommon.ChengeBoolean(source.AuthMode.BoxAdmin)
                With .ServerSetting
                    With .FunctionLimit
                        .IsEnablePrint = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrint)
                        .IsEnableScan = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableScan)
                        .IsEnableFaxSend = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend)
                        .IsEnableCopy = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableCopy)
                        .IsEnablePrintSend = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend)
                        .IsEnableBox = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableBox)

                        ' The ...2 strings are driven by the source's IsEnable members, not by the
                        ' Enable values converted just above. An enabled function becomes "All"
                        ' and a disabled one "Off"; for server settings "BlackOnly" is never
                        ' produced. Box has no string counterpart.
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

                    ' Both lists are replaced with new instances rather than appended to, so
                    ' converting into an existing dest discards entries it held before. Each
                    ' domain goes through the two-argument ConvertList with Nothing, which yields
                    ' a fresh object per entry.
                    .ActiveDirectoryDomainInfoList = New DestCActiveDirectoryDomainInfoList
                    For iCnt = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                        .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(iCnt), Nothing))
                    Next iCnt
                    ' kjCnt is the index the first padding entry will take. It stays 1 when no
                    ' server entry is added.
                    Dim kjCnt As Integer = 1
                    .AuthenticationServerInfoList = New DestCAuthenticationServerInfoList
                    Dim kind_s As String
                    ' Server entries are added only when the authentication type is "Server". For
                    ' any other type, or a server type other than the three handled here, kjCnt
                    ' stays 1 and the list becomes 20 blank entries indexed 1 through 20. In that
                    ' case DefaultServer is not set.
                    If kind = "Server" Then
                        kind_s = source.AuthMode.ServerSetting.ServerType
                        If kind_s = "ActiveDirectory" Then
                            ' Active Directory uses the default domain name as DefaultServer,
                            ' whereas Nds and Ntlm point it at index "1". Entry 1 is built from
                            ' the server settings themselves.
                            .DefaultServer = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
                            .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                            kjCnt = 2
                            For iCnt = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                                ' The guard adds at most 19 domain entries after entry 1, capping
                                ' the list at 20. For example, with 25 domains only the first 19
                                ' are added. Domain entries keep their source Index values; kjCnt
                                ' only counts them to place the padding.
                                If iCnt < 19 Then
                                    .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(iCnt)))
                                    kjCnt = kjCnt + 1
                                End If
                            Next
                        ElseIf kind_s = "Nds" Then
                            ' Nds and Ntlm have a single server, so only entry 1 is added and
                            ' padding starts at index 2, adding 19 blanks.
                            .DefaultServer = "1"
                            .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                            kjCnt = 2
                        ElseIf kind_s = "Ntlm" Then
                            .DefaultServer = "1"
                            .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                            kjCnt = 2
                        End If
                    End If
                    Dim authsvrinfo As DestCAuthenticationServerInfo
                    ' Pads the list with blank entries numbered kjCnt through 20 inclusive. For
                    ' example, Active Directory with 3 domains leaves kjCnt at 5, so 16 blanks are
                    ' added for 20 entries in all. With exactly 18 domains kjCnt reaches 20 and
                    ' blank 20 is added, giving 20 entries. With 19 or more domains
                    ' kjCnt is 21 and the list already holds 20.
                    If kjCnt <= 20 Then
                        For iCnt = kjCnt To 20
                            ' A blank entry gets only its Index; every other member keeps whatever
                            ' a new DestCAuthenticationServerInfo starts with.
                            authsvrinfo = New DestCAuthenticationServerInfo
                            authsvrinfo.Index = iCnt.ToString
                            .AuthenticationServerInfoList.Add(authsvrinfo)
                        Next
                    End If
                End With
            End With
            With .TrackMode
                .TrackType = source.TrackMode.TrackType
            End With

            ' Public-user fields are copied one to one; only the flag members pass through
            ' ChengeBoolean.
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
                    .IsEnablePrint = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrint)
                    .IsEnableScan = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableScan)
                    .IsEnablePrintSend = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrintSend)
                    .IsEnableCopy = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableCopy)
                    .IsEnableFaxSend = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableFaxSend)
                    .IsEnableBox = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableBox)

                    ' For print, print-send and copy, an enabled function becomes "All" when the
                    ' source allows colour printing, or else "BlackOnly" when it allows
                    ' black-and-white printing. If neither is allowed, the string is left at
                    ' whatever dest already held. A disabled function gives "Off".
                    If source.PublicUserSetting.FunctionLimit.IsEnablePrint Then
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

                    ' Scan and fax send depend on the colour-send setting instead. Colour allowed
                    ' gives "All", otherwise "BlackOnly", so an enabled function always receives
                    ' one of the two values.
                    If source.PublicUserSetting.FunctionLimit.IsEnableScan Then
                        If source.PublicUserSetting.ColorSend.IsSend Then
                            .EnableScan2 = "All"
                        Else
                            .EnableScan2 = "BlackOnly"
                        End If
                    Else
                        .EnableScan2 = "Off"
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
                ' The limit blocks read the source's LimitOn, Print and Send members. The strings
                ' above read its IsPrint and IsSend members, which are separate members of the
                ' source objects.
                With .TotalPrint
                    .Limit = source.PublicUserSetting.TotalPrint.Limit
                    .IsLimitOn = Common.CCommon.ChengeBoolean(source.PublicUserSetting.TotalPrint.LimitOn)
                End With
                With .BwPrint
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
                    .IsSend = Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorSend.Send)
                End With
            End With
        End With

        ' The same object is also in the caller's ByRef variable.
        Return dest
    End Function

    ''' <summary>
    ''' コンバートList 3.1 5.2 
    ''' </summary>
    ''' <param name="source">コンバート元データ</param>
    ''' <param name="dest">コンバート先変数</param>
    ''' <remarks>V4.0.0.0 対応</remarks>
    Public Shared Function ConvertList(ByVal source As SrcCActiveDirectoryDomainInfo, ByRef dest As DestCActiveDirectoryDomainInfo) As DestCActiveDirectoryDomainInfo
        ' ConvertItem always passes Nothing here, so each call it makes creates a new entry. A
        ' caller passing an existing object has that object overwritten and returned.
        If dest Is Nothing Then
            dest = New DestCActiveDirectoryDomainInfo
        End If

        With dest
            .Index = source.Index
            .Entry = source.Entry
            .ActiveDirectoryDomain = source.ActiveDirectoryDomain
        End With

        Return dest

    End Function

    ''' <summary>
    ''' 3.1から5.2へのDefault設定の変換
    ''' </summary>
    ''' <param name="source">コンバート元データ</param>
    Public Shared Function ConvertList(ByVal source As SrcCServerSetting) As DestCAuthenticationServerInfo
        ' Builds entry 1 of the 5.2 server list. ServerName takes the Active Directory domain, NDS
        ' tree or NTLM domain according to ServerType, and the matching type-specific info block
        ' gets the same value. Any other ServerType falls through the Select, so the entry comes
        ' back with nothing set and SetEditFlag not applied.
        Dim list As New DestCAuthenticationServerInfo
        With list
            Select Case source.ServerType
                Case "ActiveDirectory"
                    .Index = "1"
                    .IsEntryInfo = True
                    .ServerName = source.ActiveDirectoryDomain
                    .ServerType = "ActiveDirectory"
                    .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
                    ' EditFlag is passed ByRef. If it is a property, VB copies the changed value
                    ' back after the call, so the update reaches the entry either way.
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
        Return list
    End Function

    ''' <summary>
    ''' 3.1から5.2へのServerList
    ''' </summary>
    ''' <param name="source">コンバート元データ</param>
    Public Shared Function ConvertList(ByVal source As SrcCActiveDirectoryDomainInfo) As DestCAuthenticationServerInfo
        ' Builds one server entry from a 3.1 domain entry. The type is fixed to Active Directory
        ' and the domain name serves as both ServerName and the Active Directory info.
        Dim list As New DestCAuthenticationServerInfo
        With list
            ' Index and entry state come from the source domain, so these entries follow the 3.1
            ' numbering, not the running count ConvertItem keeps.
            .Index = source.Index
            .IsEntryInfo = Common.CCommon.ChengeBoolean(source.Entry)
            .ServerType = "ActiveDirectory"
            .ServerName = source.ActiveDirectoryDomain
            .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
            SetEditFlag(.EditFlag)

        End With
        Return list
    End Function

    ''' <summary>
    ''' EditFlag設定
    ''' </summary>
    ''' <param name="enmEditFlag"></param>
    ''' <remarks>登録時に使用します。参照時は使用されません。</remarks>
    Private Shared Sub SetEditFlag(ByRef enmEditFlag As DestCommon.CEnumDefine.EEditFlag)
        ' Only Registered is changed, to Modified; any other value passes through untouched.
        Select Case enmEditFlag
            Case DestCommon.CEnumDefine.EEditFlag.Registered
                enmEditFlag = DestCommon.CEnumDefine.EEditFlag.Modified
        End Select
    End Sub
End Class
End Namespace
