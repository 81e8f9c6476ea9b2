' Converts a version 3.0 user authentication setting object into its version 5.0 counterpart, one
' property group at a time. ConvertItem is the entry point: it fills common mode, auth mode, track
' mode and public user settings, and calls the ConvertList overloads to build the domain list and
' the authentication server table. That table always ends with twenty entries: a primary server
' entry when the auth type is "Server", then up to nineteen Active Directory domain entries, then
' blank entries for the rest. SetEditFlag is shared by the server-entry builders so that a new
' entry's Appended flag is reported as Modified.
Option Explicit On

Imports DRADEVIO.bt.psa.v4.DataConvertV74.UnityToUnity.V30toV50.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV50.Device.Common

Namespace V30toV50.UserAuth
''' <summary>
''' データ変換クラス
''' CAuthSetting
''' </summary>
''' <remarks></remarks>
Public Class CAuthSetting
#Region "クラス生成"
    ''' <summary>
    '''  インスタンス生成
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub New()
        ' DO NOTHING
    End Sub

#End Region

#Region "機能"

    ''' <summary>
    '''  変換処理
    ''' </summary>
    ''' <param name="source">変換前のデータ</param>
    ''' <param name="dest">変換後のデータ</param>
    ''' <returns>変換後のデータ</returns>
    ''' <remarks></remarks>
    Public Overloads Shared Function ConvertItem(ByVal source As v3.DataObjectV30.Device.UserAuth.CAuthSetting, _
                                                ByRef dest As v4.DataObjectV50.Device.UserAuth.CAuthSetting) _
                                        As v4.DataObjectV50.Device.UserAuth.CAuthSetting


        ' When the caller passes Nothing, a new v5 object is created. Otherwise the caller's
        ' object is filled in place, and because dest is ByRef the same reference is also
        ' returned.
        If dest Is Nothing Then
            dest = New DataObjectV50.Device.UserAuth.CAuthSetting()
        End If

        ' Holds the source auth type so the server-table step further down, nested inside
        ' ServerSetting, can test it.
        Dim authType As String

        With dest
            .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

            With .CommonMode
                .LimitAction = source.CommonMode.LimitAction
                ' String-valued switches in the v3 object become Boolean properties here via
                ' CCommon.ChengeBoolean. Every Is* property below follows the same pattern.
                .IsNoAuthPrintOn = CCommon.ChengeBoolean(source.CommonMode.NoAuthPrintOn)
                .IsNoAuthPullScanOn = CCommon.ChengeBoolean(source.CommonMode.NoAuthPullScanOn)
            End With

            With .AuthMode
                authType = source.AuthMode.AuthType
                .AuthType = source.AuthMode.AuthType
                .IsListOn = CCommon.ChengeBoolean(source.AuthMode.ListOn)
                .AssignedAuthUser = source.AuthMode.AssignedAuthUser
                .IsPublicUser = CCommon.ChengeBoolean(source.AuthMode.PublicUser)
                .IsBoxAdmin = CCommon.ChengeBoolean(source.AuthMode.BoxAdmin)

                With .ServerSetting
                    With .FunctionLimit
                        .IsEnablePrint = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrint)
                        .IsEnableScan = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableScan)
                        .IsEnableFaxSend = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend)
                        .IsEnableCopy = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableCopy)
                        .IsEnablePrintSend = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend)
                        .IsEnableBox = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableBox)


                        ' The v5 *2 properties are string settings. For the server function limits
                        ' only All or Off is produced, and the choice is driven by the source's
                        ' Boolean IsEnable* properties rather than the string fields converted
                        ' above.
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

                    ' A fresh list replaces whatever dest held, so converting into the same dest
                    ' again does not duplicate entries. A source list with zero items leaves it
                    ' empty, because the loop then runs from 0 to -1.
                    .ActiveDirectoryDomainInfoList = New v4.DataObjectV50.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList()

                    For i As Integer = 0 To CType(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1, Integer)
                        ' Passing Nothing makes ConvertList allocate a new domain entry; Index,
                        ' Entry and the domain name are copied unchanged.
                        .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(i), Nothing))
                    Next
                    'AuthenticationServerInfoList作成開始
                    Dim cnt As Integer = 1
                    ' cnt is the next unused table position: it stays 1 when no server entry is
                    ' added, becomes 2 after the primary entry, and grows by one for each copied
                    ' domain.
                    .AuthenticationServerInfoList = New v4.DataObjectV50.Device.UserAuth.Parameter.CAuthenticationServerInfoList()

                    ' Only the "Server" auth type adds real entries. Any other auth type, or a
                    ' server type not listed in the Select Case, leaves cnt at 1 and produces
                    ' twenty blank entries.
                    If authType = "Server" Then

                        Select Case source.AuthMode.ServerSetting.ServerType
                            Case "ActiveDirectory"
                                ' For Active Directory the default server is the configured
                                ' default domain, while Nds and Ntlm use "1", the index given to
                                ' the primary entry.
                                .DefaultServer = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain

                                .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                cnt = 2
                                For i As Integer = 0 To (CType(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1, Integer))
                                    ' Caps the copied domains at nineteen so that, with the
                                    ' primary entry, the table holds at most twenty real rows.
                                    ' Example: with 25 domains only i = 0..18 are copied, leaving
                                    ' cnt at 21 so no padding is added.
                                    If i < 19 Then
                                        .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(i)))
                                        cnt = cnt + 1
                                    End If
                                Next
                            Case "Nds"
                                .DefaultServer = "1"

                                .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                cnt = 2
                            Case "Ntlm"
                                .DefaultServer = "1"

                                .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                cnt = 2
                        End Select

                    End If

                    'cntに足りない分を追加
                    Dim authenticationServerInfo As v4.DataObjectV50.Device.UserAuth.Parameter.CAuthenticationServerInfo
                    ' Pads the table up to index 20 with empty entries whose Index is the
                    ' sequential position. Example: Active Directory with 3 domains gives cnt = 5,
                    ' so indexes 5 through 20 are added (16 blanks, 20 rows in total); Nds or Ntlm
                    ' adds blanks 2 through 20.
                    If cnt <= 20 Then
                        For iIndex As Integer = cnt To 20
                            authenticationServerInfo = New v4.DataObjectV50.Device.UserAuth.Parameter.CAuthenticationServerInfo
                            authenticationServerInfo.Index = iIndex.ToString()
                            .AuthenticationServerInfoList.Add(authenticationServerInfo)
                        Next
                    End If

                End With
            End With

            ' Track mode carries over only its type.
            With .TrackMode
                .TrackType = source.TrackMode.TrackType
            End With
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
                    .IsEnablePrint = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrint)
                    .IsEnableScan = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableScan)
                    .IsEnablePrintSend = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrintSend)
                    .IsEnableCopy = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableCopy)
                    .IsEnableFaxSend = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableFaxSend)
                    .IsEnableBox = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableBox)
                    ' Print, print-send and copy permissions are refined by the public user's
                    ' colour and black-and-white print settings. Enabled with colour gives All,
                    ' enabled with only black-and-white gives BlackOnly, and disabled gives Off.
                    ' If the function is enabled but neither print setting is on, the property is
                    ' not assigned and keeps whatever value dest already had.
                    If source.PublicUserSetting.FunctionLimit.IsEnablePrint() = True Then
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
                    If source.PublicUserSetting.FunctionLimit.IsEnablePrintSend() = True Then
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
                    ' Scan and fax send depend on the colour send setting instead: enabled with
                    ' colour gives All, and enabled without colour always gives BlackOnly.
                    If source.PublicUserSetting.FunctionLimit.IsEnableScan() = True Then
                        If source.PublicUserSetting.ColorSend.IsSend = True Then
                            .EnableScan2 = "All"
                        Else
                            .EnableScan2 = "BlackOnly"
                        End If
                    Else
                        .EnableScan2 = "Off"
                    End If
                    If source.PublicUserSetting.FunctionLimit.IsEnableCopy() = True Then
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
                    If source.PublicUserSetting.FunctionLimit.IsEnableFaxSend() = True Then
                        If source.PublicUserSetting.ColorSend.IsSend = True Then
                            .EnableFaxSend2 = "All"
                        Else
                            .EnableFaxSend2 = "BlackOnly"
                        End If
                    Else
                        .EnableFaxSend2 = "Off"
                    End If
                End With

                ' Print counters and limits are copied as they are, with their on/off strings
                ' converted to Booleans.
                With .TotalPrint
                    .Limit = source.PublicUserSetting.TotalPrint.Limit
                    .IsLimitOn = CCommon.ChengeBoolean(source.PublicUserSetting.TotalPrint.LimitOn)
                End With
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
                .ColorSend.IsSend = CCommon.ChengeBoolean(source.PublicUserSetting.ColorSend.Send)
            End With
        End With
        Return dest
    End Function

    ''' <summary>
    '''  変換処理
    ''' </summary>
    ''' <param name="source">変換前のデータ</param>
    ''' <param name="dest">変換後のデータ</param>
    ''' <returns>変換後のデータ</returns>
    ''' <remarks></remarks>
    Public Overloads Shared Function ConvertList(ByVal source As v3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, _
                                                ByRef dest As v4.DataObjectV50.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) _
                                        As v4.DataObjectV50.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo


        ' Follows the same fill-or-create rule as ConvertItem. Entry is copied as the raw value
        ' here, unlike the server-entry overload, which converts it to Boolean.
        If dest Is Nothing Then
            dest = New DataObjectV50.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo()
        End If

        With dest
            .Index = source.Index
            .Entry = source.Entry
            .ActiveDirectoryDomain = source.ActiveDirectoryDomain
        End With
        Return dest
    End Function

    ''' <summary>
    '''  変換処理
    ''' </summary>
    ''' <param name="source">変換前のデータ</param>
    ''' <returns>変換後のデータ</returns>
    ''' <remarks></remarks>
    Public Overloads Shared Function ConvertList(ByVal source As v3.DataObjectV30.Device.UserAuth.Parameter.CServerSetting) _
                                        As v4.DataObjectV50.Device.UserAuth.Parameter.CAuthenticationServerInfo


        ' Builds the primary authentication server entry at index 1 from the single server
        ' configured in the v3 setting. ServerName comes from the field that matches the server
        ' type: the domain, the tree or the NTLM domain.
        Dim dest As New DataObjectV50.Device.UserAuth.Parameter.CAuthenticationServerInfo

        With dest
            ' A server type other than these three returns an entry holding only constructor
            ' defaults. ConvertItem never reaches that case, because its own Select Case lists the
            ' same three types.
            Select Case source.ServerType
                Case "ActiveDirectory"
                    .Index = "1"
                    .IsEntryInfo = True
                    .ServerName = source.ActiveDirectoryDomain
                    .ServerType = "ActiveDirectory"
                    .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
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

        Return dest
    End Function

    ''' <summary>
    '''  変換処理
    ''' </summary>
    ''' <param name="source">変換前のデータ</param>
    ''' <returns>変換後のデータ</returns>
    ''' <remarks></remarks>
    Public Overloads Shared Function ConvertList(ByVal source As v3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) _
                                        As v4.DataObjectV50.Device.UserAuth.Parameter.CAuthenticationServerInfo


        ' Turns one v3 Active Directory domain row into a v5 server table entry, keeping the row's
        ' own Index rather than renumbering it.
        Dim dest As New DataObjectV50.Device.UserAuth.Parameter.CAuthenticationServerInfo() With _
            {
                .Index = source.Index, _
                 .IsEntryInfo = CCommon.ChengeBoolean(source.Entry), _
                 .ServerType = "ActiveDirectory",
                 .ServerName = source.ActiveDirectoryDomain
            }

        ' Set after construction because it writes into the nested ActiveDirectoryInfo object,
        ' which this code expects the constructor to have created.
        dest.ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain

        SetEditFlag(dest.EditFlag)

        Return dest
    End Function

    ''' <summary>
    ''' Changes an Appended flag to Modified and leaves every other value as it is. Because the
    ''' parameter is ByRef, VB copies the result back into the EditFlag property passed in.
    ''' </summary>
    Private Shared Sub SetEditFlag(ByRef enmEditFlag As CEnumDefine.EEditFlag)
        Select Case enmEditFlag
            Case CEnumDefine.EEditFlag.Appended
                enmEditFlag = CEnumDefine.EEditFlag.Modified
        End Select
    End Sub

#End Region


End Class
End Namespace
