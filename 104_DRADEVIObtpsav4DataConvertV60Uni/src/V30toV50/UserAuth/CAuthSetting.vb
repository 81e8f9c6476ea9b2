' Converts a version 3.0 user authentication settings object into its version 5.0 form, section by
' section. ConvertItem drives the whole conversion: it copies the common, authentication, tracking
' and public user sections, turning string flags into booleans through CCommon.ChengeBoolean. It
' calls the ConvertList overloads to rebuild the domain list and to build the authentication
' server list. One ConvertList overload copies a domain entry into the new domain type. The other
' two build server entries from the server setting or from a domain entry, passing each entry's
' edit flag through SetEditFlag. The server list is then padded with numbered blank entries up to
' index 20.
Imports DRADEVIO.bt.psa.v3
Imports DRADEVIO.bt.psa.v4.DataObjectV50.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataConvertV60.UnityToUnity.V30toV50.Common


Namespace V30toV50.UserAuth
''' -----------------------------------------------------------------------------
''' <summary>
''' 認証メニュー変換クラス
''' </summary>
''' -----------------------------------------------------------------------------
Public Class CAuthSetting


    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' CAuthSettingの設定情報を変換します
    ''' </summary>
    ''' -----------------------------------------------------------------------------
    Public Shared Function ConvertItem(source As DataObjectV30.Device.UserAuth.CAuthSetting, ByRef dest As DataObjectV50.Device.UserAuth.CAuthSetting) As DataObjectV50.Device.UserAuth.CAuthSetting

        ' Keeps the source authentication type so the server list step further down can check
        ' whether server authentication is selected.
        Dim strAuthType As String
        ' Next index number for blank server entries; it ends one past the last slot filled from
        ' the source.
        Dim intServerIndex As Integer

        ' A new object is built only when the caller passes Nothing; because dest is ByRef, the
        ' caller's variable then refers to it as well as the return value.
        If dest Is Nothing Then
            dest = New DataObjectV50.Device.UserAuth.CAuthSetting
        End If


        With dest
            ' The edit flag is mapped through CCommon.GetEditFlag rather than copied as it stands.
            .EditFlag = CCommon.GetEditFlag(source.EditFlag)


            With .CommonMode

                '---- LimitAction  ----'
                .LimitAction = source.CommonMode.LimitAction
                '---- NoAuthPrintOn  ----'
                .IsNoAuthPrintOn = CCommon.ChengeBoolean(source.CommonMode.NoAuthPrintOn)
                '---- NoAuthPullScanOn  ----'
                .IsNoAuthPullScanOn = CCommon.ChengeBoolean(source.CommonMode.NoAuthPullScanOn)
            End With


            With .AuthMode

                '---- AuthType  ----'
                strAuthType = source.AuthMode.AuthType
                .AuthType = source.AuthMode.AuthType
                '---- ListOn  ----'
                .IsListOn = CCommon.ChengeBoolean(source.AuthMode.ListOn)
                '---- AssignedAuthUser ----'
                .AssignedAuthUser = source.AuthMode.AssignedAuthUser
                '---- PublicUser  ----'
                .IsPublicUser = CCommon.ChengeBoolean(source.AuthMode.PublicUser)
                '---- BoxAdmin  ----'
                .IsBoxAdmin = CCommon.ChengeBoolean(source.AuthMode.BoxAdmin)


                ' ---- ServerSetting ---- '
                With .ServerSetting

                    ' ---- FunctionLimit ---- '
                    With .FunctionLimit
                        ' Each flag is converted from the source's matching value through
                        ' CCommon.ChengeBoolean.
                        .IsEnablePrint = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrint)
                        .IsEnableScan = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableScan)
                        .IsEnableFaxSend = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend)
                        .IsEnableCopy = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableCopy)
                        .IsEnablePrintSend = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend)
                        .IsEnableBox = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableBox)
                        ' The string settings ending in 2 come from the source's boolean Is
                        ' properties: True gives All and False gives Off. Unlike the public user
                        ' section below, this section never produces BlackOnly.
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


                    ' Server type, domains, NDS tree and context, and the password setting are
                    ' copied without conversion.
                    .ServerType = source.AuthMode.ServerSetting.ServerType
                    .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
                    .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
                    .NdsTree = source.AuthMode.ServerSetting.NdsTree
                    .NdsContext = source.AuthMode.ServerSetting.NdsContext
                    .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword
                    .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
                    ' ---- ActiveDirectoryDomainInfoList ----'

                    .ActiveDirectoryDomainInfoList = New DataObjectV50.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList
                    ' The domain list is replaced by a new list, so any entries an existing dest
                    ' held are dropped. Each item goes through ConvertList with Nothing, which
                    ' gives a new object per entry. An empty source list leaves the new list
                    ' empty.
                    For index As Integer = 0 To (source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1)
                        .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Item(index), Nothing))
                    Next


                    ' Set to 1 here so that, when no server entry is added below, padding fills
                    ' indexes 1 to 20.
                    intServerIndex = 1
                    ' ---- AuthenticationServerInfoList ----'
                    .AuthenticationServerInfoList = New DataObjectV50.Device.UserAuth.Parameter.CAuthenticationServerInfoList
                    ' Server entries are built only when the authentication type is Server. For
                    ' any other type, or a server type not matched below, the list gets only blank
                    ' entries 1 to 20, and DefaultServer keeps the value dest already held.
                    If strAuthType = "Server" Then

                        Select Case source.AuthMode.ServerSetting.ServerType
                            Case "ActiveDirectory"

                                ' ---- DefaultServer  ----'
                                .DefaultServer = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain

                                ' ---- List ----'
                                .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                ' The primary entry built from the server setting takes index 1,
                                ' so the domain entries that follow are counted from 2.
                                intServerIndex = 2
                                For index As Integer = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1

                                    ' Only the first 19 domains (list positions 0 to 18) are
                                    ' added, so ActiveDirectory adds at most 20 entries. With 19
                                    ' or more domains, intServerIndex reaches 21 and no padding
                                    ' follows. Domain entries keep their own source Index;
                                    ' intServerIndex only counts them.
                                    If index < 19 Then

                                        .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Item(index)))
                                        intServerIndex += 1
                                    End If

                                Next


                            ' NDS and NTLM use a single server entry with index 1, which is also
                            ' the default server, so padding starts at 2.
                            Case "Nds"
                                ' ---- DefaultServer  ----'
                                .DefaultServer = "1"

                                ' ---- List ----'
                                .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                intServerIndex = 2

                            Case "Ntlm"

                                ' ---- DefaultServer  ----'
                                .DefaultServer = "1"

                                ' ---- List ----'
                                .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                intServerIndex = 2
                        End Select
                    End If

                    ' Padding runs only while intServerIndex is at most 20, and covers
                    ' intServerIndex through 20 inclusive. Example: ActiveDirectory with 3 domains
                    ' gives 4 entries and intServerIndex 5, so blanks 5 to 20 (16 entries) bring
                    ' the list to 20.
                    If intServerIndex <= 20 Then
                        For index As Integer = intServerIndex To 20
                            ' Blank entries carry only their index number as text; every other
                            ' field keeps the new object's defaults.
                            Dim AuthenticationServerInfo As New CAuthenticationServerInfo
                            AuthenticationServerInfo.Index = index.ToString
                            .AuthenticationServerInfoList.Add(AuthenticationServerInfo)
                        Next
                    End If


                End With
            End With


            With .TrackMode

                '---- TrackType  ----'
                .TrackType = source.TrackMode.TrackType
            End With


            ' Public user fields, including the password, are copied without conversion.
            With .PublicUserSetting

                '---- AuthNo  ----'
                .AuthNo = source.PublicUserSetting.AuthNo
                '---- UserType  ----'
                .UserType = source.PublicUserSetting.UserType
                '---- Address  ----'
                .Address = source.PublicUserSetting.Address
                '---- UserName  ----'
                .UserName = source.PublicUserSetting.UserName
                '---- OverWritePassword  ----'
                .OverWritePassword = source.PublicUserSetting.OverWritePassword
                '---- Password  ----'
                .Password = source.PublicUserSetting.Password
                '---- TargetTrackType  ----'
                .TargetTrackType = source.PublicUserSetting.TargetTrackType
                '---- TrackID  ----'
                .TrackID = source.PublicUserSetting.TrackID
                '---- TrackName  ----'
                .TrackName = source.PublicUserSetting.TrackName

                ' ---- FunctionLimit ---- '
                With .FunctionLimit

                    ' Each flag is converted from the source value through CCommon.ChengeBoolean.
                    .IsEnablePrint = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrint)
                    .IsEnableScan = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableScan)
                    .IsEnablePrintSend = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrintSend)
                    .IsEnableCopy = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableCopy)
                    .IsEnableFaxSend = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableFaxSend)
                    .IsEnableBox = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableBox)
                    ' If print is enabled, source colour print gives All; otherwise source
                    ' black-and-white print gives BlackOnly. If print is enabled but neither is
                    ' set, EnablePrint2 is not assigned and keeps the value dest already had.
                    ' These checks read the source's ColorPrint and BwPrint, so converting those
                    ' sections further down does not change the result.
                    If source.PublicUserSetting.FunctionLimit.IsEnablePrint = True Then
                        If source.PublicUserSetting.ColorPrint.IsPrint = True Then

                            .EnablePrint2 = "All"
                        ElseIf source.PublicUserSetting.BwPrint.IsPrint = True Then

                            .EnablePrint2 = "BlackOnly"
                        End If
                    Else
                        .EnablePrint2 = "Off"
                    End If
                    ' Print-send follows the same rule as print, including the case where neither
                    ' print section is set and the value is left unassigned.
                    If source.PublicUserSetting.FunctionLimit.IsEnablePrintSend = True Then
                        If source.PublicUserSetting.ColorPrint.IsPrint = True Then

                            .EnablePrintSend2 = "All"
                        ElseIf source.PublicUserSetting.BwPrint.IsPrint = True Then

                            .EnablePrintSend2 = "BlackOnly"
                        End If
                    Else
                        .EnablePrintSend2 = "Off"
                    End If
                    ' Scan depends only on colour sending. If enabled, source colour send gives
                    ' All and anything else gives BlackOnly; if disabled, the result is Off.
                    If source.PublicUserSetting.FunctionLimit.IsEnableScan = True Then
                        If source.PublicUserSetting.ColorSend.IsSend = True Then

                            .EnableScan2 = "All"
                        Else
                            .EnableScan2 = "BlackOnly"
                        End If
                    Else
                        .EnableScan2 = "Off"
                    End If
                    ' Copy follows the print rule: colour print gives All, black-and-white print
                    ' gives BlackOnly, and neither leaves the value unassigned.
                    If source.PublicUserSetting.FunctionLimit.IsEnableCopy = True Then
                        If source.PublicUserSetting.ColorPrint.IsPrint = True Then

                            .EnableCopy2 = "All"
                        ElseIf source.PublicUserSetting.BwPrint.IsPrint = True Then

                            .EnableCopy2 = "BlackOnly"
                        End If
                    Else
                        .EnableCopy2 = "Off"
                    End If
                    ' Fax send follows the scan rule: source colour send alone decides between All
                    ' and BlackOnly.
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


                ' ---- TotalPrint ---- '
                With .TotalPrint
                    ' The limit is copied as it stands, while the on flag is converted to boolean.
                    .Limit = source.PublicUserSetting.TotalPrint.Limit
                    .IsLimitOn = CCommon.ChengeBoolean(source.PublicUserSetting.TotalPrint.LimitOn)

                End With


                ' ---- BwPrint ---- '
                With .BwPrint
                    ' Both flags are converted to boolean and the limit is copied unchanged.
                    .IsLimitOn = CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.LimitOn)
                    .IsPrint = CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.Print)
                    .Limit = source.PublicUserSetting.BwPrint.Limit
                End With


                ' ---- ColorPrint ---- '
                With .ColorPrint
                    ' Same handling as the black-and-white section.
                    .IsLimitOn = CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.LimitOn)
                    .IsPrint = CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.Print)
                    .Limit = source.PublicUserSetting.ColorPrint.Limit
                End With


                ' ---- ColorSend ---- '
                With .ColorSend
                    ' Only the send flag is carried over, converted to boolean.
                    .IsSend = CCommon.ChengeBoolean(source.PublicUserSetting.ColorSend.Send)
                End With
            End With


        End With


        ' The same object is returned and is also left in the ByRef dest.
        Return dest


    End Function
    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' サーバ情報の変換
    ''' </summary>
    ''' -----------------------------------------------------------------------------
    Public Shared Function ConvertList(source As DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, ByRef dest As DataObjectV50.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectV50.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

        ' A target is built only when none is given. With an existing one, the three fields below
        ' are overwritten and all its other fields are kept.
        If dest Is Nothing Then
            dest = New DataObjectV50.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
        End If

        With dest
            .Index = source.Index
            ' Entry is copied unchanged here, while the overload that builds server entries
            ' converts it to boolean.
            .Entry = source.Entry
            .ActiveDirectoryDomain = source.ActiveDirectoryDomain
        End With
        Return dest

    End Function
    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' サーバ情報の変換
    ''' </summary>
    ''' -----------------------------------------------------------------------------
    Public Shared Function ConvertList(source As DataObjectV30.Device.UserAuth.Parameter.CServerSetting) As DataObjectV50.Device.UserAuth.Parameter.CAuthenticationServerInfo

        ' Builds the primary server entry, marked as an entry with index 1 in each handled case.
        ' For a ServerType other than the three cases, the new object is returned with nothing set
        ' here.
        Dim dest As New DataObjectV50.Device.UserAuth.Parameter.CAuthenticationServerInfo
        With dest
            Select Case source.ServerType
                Case "ActiveDirectory"
                    .Index = "1"
                    .IsEntryInfo = True
                    ' The ActiveDirectory domain serves as both the server name and the domain in
                    ' the type-specific info.
                    .ServerName = source.ActiveDirectoryDomain
                    .ServerType = "ActiveDirectory"
                    .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
                    ' SetEditFlag turns a Deleted flag on the new entry into Modified; because the
                    ' argument is ByRef, the changed value is written back to EditFlag.
                    SetEditFlag(.EditFlag)

                Case "Nds"
                    .Index = "1"
                    .IsEntryInfo = True
                    .ServerType = "Nds"
                    ' For NDS the tree name doubles as the server name; the context is stored only
                    ' in the NDS info.
                    .ServerName = source.NdsTree
                    .NdsInfo.NdsTree = source.NdsTree
                    .NdsInfo.NdsContext = source.NdsContext
                    SetEditFlag(.EditFlag)

                Case "Ntlm"
                    .Index = "1"
                    .IsEntryInfo = True
                    .ServerType = "Ntlm"
                    ' For NTLM the domain name doubles as the server name.
                    .ServerName = source.NtlmDomain
                    .NtlmInfo.NtlmDomain = source.NtlmDomain
                    SetEditFlag(.EditFlag)
            End Select

        End With
        Return dest

    End Function
    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' サーバ情報の変換
    ''' </summary>
    ''' -----------------------------------------------------------------------------
    Public Shared Function ConvertList(source As DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectV50.Device.UserAuth.Parameter.CAuthenticationServerInfo

        ' Turns one domain entry into an ActiveDirectory server entry, keeping the source Index
        ' and converting Entry to boolean.
        Dim dest As New DataObjectV50.Device.UserAuth.Parameter.CAuthenticationServerInfo
        With dest
            .Index = source.Index
            .IsEntryInfo = CCommon.ChengeBoolean(source.Entry)
            .ServerType = "ActiveDirectory"
            .ServerName = source.ActiveDirectoryDomain
            .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
            SetEditFlag(.EditFlag)
        End With
        Return dest

    End Function


    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' 編集フラグの再設定
    ''' </summary>
    ''' -----------------------------------------------------------------------------
    Private Shared Sub SetEditFlag(ByRef enmEditFlag As CEnumDefine.EEditFlag)

        ' Only Deleted is changed, to Modified; every other value is left as passed in.
        Select Case enmEditFlag
            Case CEnumDefine.EEditFlag.Deleted
                enmEditFlag = CEnumDefine.EEditFlag.Modified
        End Select

    End Sub


End Class
End Namespace
