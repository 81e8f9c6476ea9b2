' Converts a V32 user authentication setting into its V53 form. ConvertItem walks the source
' section by section, copying plain values and turning the V32 string flags into Booleans through
' CCommon.ChengeBoolean. It also derives the V53 "All", "BlackOnly" or "Off" limit strings from
' the source's Boolean flags. For server authentication it builds a fixed-size server list: the
' ConvertList overload taking a CServerSetting supplies entry "1", the overload taking a domain
' adds the Active Directory domains, and blank indexed entries fill the list up to index 20.
' SetEditFlag keeps the new list entries from carrying a Deleted flag.
Imports DRADEVIO.bt.psa.v3
Imports DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter

Namespace V32toV53.UserAuth
    ''' <summary>
    ''' Holds only Shared members; the ConvertList overloads are told apart by parameter type and
    ''' count, so the two overloads taking a domain return different V53 types.
    ''' </summary>
    Public Class CAuthSetting
        ''' <summary>
        ''' To convert to AuthSetting class
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DataObjectV32.Device.UserAuth.CAuthSetting, _
                                           ByRef dest As DataObjectV53.Device.UserAuth.CAuthSetting) _
                                           As DataObjectV53.Device.UserAuth.CAuthSetting

            'Ver5.3
            Dim i, intCount As Integer
            Dim strAuthType As String
            i = 0

            ' dest is ByRef, so when the caller passes Nothing the new object is also handed back
            ' through the argument.
            If (dest Is Nothing) Then
                dest = New DataObjectV53.Device.UserAuth.CAuthSetting()
            End If

            With dest
                .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)


                'CommonMode
                With .CommonMode
                    .LimitAction = source.CommonMode.LimitAction
                    ' V32 keeps these switches as strings; ChengeBoolean maps an empty string to
                    ' False and parses anything else.
                    .IsNoAuthPrintOn = Common.CCommon.ChengeBoolean(source.CommonMode.NoAuthPrintOn)
                    .IsNoAuthPullScanOn = Common.CCommon.ChengeBoolean(source.CommonMode.NoAuthPullScanOn)
                End With

                'AuthenticationMode Ver5.3
                With .AuthMode
                    ' The auth type is kept in a local because the server list block further down,
                    ' deep inside nested With blocks, branches on it.
                    strAuthType = source.AuthMode.AuthType
                    .AuthType = source.AuthMode.AuthType
                    .IsListOn = Common.CCommon.ChengeBoolean(source.AuthMode.ListOn)
                    .AssignedAuthUser = source.AuthMode.AssignedAuthUser
                    .IsPublicUser = Common.CCommon.ChengeBoolean(source.AuthMode.PublicUser)
                    .IsBoxAdmin = Common.CCommon.ChengeBoolean(source.AuthMode.BoxAdmin)
                    'ServerSetting Ver5.3
                    With .ServerSetting
                        'FunctionLimit
                        With .FunctionLimit
                            .IsEnablePrint = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrint)
                            .IsEnableScan = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableScan)
                            .IsEnableFaxSend = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend)
                            .IsEnableCopy = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableCopy)
                            .IsEnablePrintSend = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend)
                            .IsEnableBox = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableBox)
                            ' Scan-to-USB is already a Boolean on the V32 side, so it is copied
                            ' without ChengeBoolean.
                            .IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb
                            'Ver5.0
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
                        ' Server details are copied unchanged whatever the ServerType, including
                        ' the ones the chosen type does not use.
                        .ServerType = source.AuthMode.ServerSetting.ServerType
                        .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
                        .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
                        .NdsTree = source.AuthMode.ServerSetting.NdsTree
                        .NdsContext = source.AuthMode.ServerSetting.NdsContext
                        .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword
                        .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain


                        'ActiveDirectoryDomainInfoList
                        .ActiveDirectoryDomainInfoList = New CActiveDirectoryDomainInfoList()
                        For i = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                            .ActiveDirectoryDomainInfoList.Add(CAuthSetting.ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(i), Nothing))
                        Next

                        ' intCount is the first index the blank padding below will use; 1 means no
                        ' real server entries were added, so padding fills indexes 1 to 20.
                        intCount = 1  'Ver5.3 Start No.1

                        'AuthenticationServerInfoList

                        .AuthenticationServerInfoList = New CAuthenticationServerInfoList()
                        ' Only the "Server" auth type with one of the three recognised server
                        ' types adds real entries; any other combination leaves the list to the
                        ' padding alone.
                        Select Case strAuthType
                            Case "Server"
                                Select Case source.AuthMode.ServerSetting.ServerType
                                    Case "ActiveDirectory"
                                        ' For Active Directory the default server is the default
                                        ' domain value itself, while Nds and Ntlm point at index
                                        ' "1".
                                        .DefaultServer = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
                                        ' Entry 1 is built from the server setting itself, so the
                                        ' domain entries follow it.
                                        .AuthenticationServerInfoList.Add(CAuthSetting.ConvertList(source.AuthMode.ServerSetting))
                                        intCount = 2  'If Server,No.1 is CServerSetting,So start No.2
                                        For i = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                                            ' At most 19 domains are added so that, together with
                                            ' entry 1, the list tops out at 20; with 3 domains
                                            ' intCount ends at 5, and with 25 domains it ends at
                                            ' 21.
                                            If i < 19 Then
                                                ' Domain entries keep the Index stored in the
                                                ' source, so their index values are not renumbered
                                                ' to match their position.
                                                .AuthenticationServerInfoList.Add(CAuthSetting.ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(i)))
                                                intCount = intCount + 1
                                            End If
                                        Next

                                    Case "Nds"
                                        .DefaultServer = "1"
                                        .AuthenticationServerInfoList.Add(CAuthSetting.ConvertList(source.AuthMode.ServerSetting))
                                        intCount = 2
                                    Case "Ntlm"
                                        .DefaultServer = "1"
                                        .AuthenticationServerInfoList.Add(CAuthSetting.ConvertList(source.AuthMode.ServerSetting))
                                        intCount = 2
                                End Select
                        End Select

                        ' With intCount 5 the loop adds indexes 5 to 20, sixteen blank entries,
                        ' giving 20 in all; with intCount 21 the list is already full and nothing
                        ' is added.
                        If intCount <= 20 Then
                            For i = intCount To 20
                                ' Padding entries carry only their Index; every other field keeps
                                ' the CAuthenticationServerInfo defaults, and SetEditFlag is not
                                ' applied to them.
                                Dim cls As New CAuthenticationServerInfo()
                                cls.Index = i.ToString

                                .AuthenticationServerInfoList.Add(cls)
                            Next
                        End If


                    End With
                End With
                'TrackMode
                .TrackMode.TrackType = source.TrackMode.TrackType


                'PublicUserSetting
                With .PublicUserSetting

                    ' User identity and credential fields, the password included, are copied
                    ' exactly as stored.
                    .AuthNo = source.PublicUserSetting.AuthNo
                    .UserType = source.PublicUserSetting.UserType
                    .Address = source.PublicUserSetting.Address
                    .UserName = source.PublicUserSetting.UserName
                    .OverWritePassword = source.PublicUserSetting.OverWritePassword
                    .Password = source.PublicUserSetting.Password
                    .TargetTrackType = source.PublicUserSetting.TargetTrackType
                    .TrackID = source.PublicUserSetting.TrackID
                    .TrackName = source.PublicUserSetting.TrackName

                    'FunctionLimit 
                    'Ver5.3
                    With .FunctionLimit
                        .IsEnablePrint = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrint)
                        .IsEnableScan = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableScan)
                        .IsEnablePrintSend = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrintSend)
                        .IsEnableCopy = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableCopy)
                        .IsEnableFaxSend = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableFaxSend)
                        .IsEnableBox = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableBox)
                        .IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb
                        'Ver5.0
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
                        ' Scan and fax send look only at the colour send flag, so an enabled
                        ' function without colour send always becomes "BlackOnly" and is never
                        ' left unassigned.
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

                    'TotalPrint
                    With .TotalPrint
                        ' Limit values are copied as they are; only the on/off switches go through
                        ' ChengeBoolean.
                        .Limit = source.PublicUserSetting.TotalPrint.Limit
                        .IsLimitOn = Common.CCommon.ChengeBoolean(source.PublicUserSetting.TotalPrint.LimitOn)
                    End With

                    'BwPrint
                    With .BwPrint
                        .IsLimitOn = Common.CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.LimitOn)
                        .IsPrint = Common.CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.Print)
                        .Limit = source.PublicUserSetting.BwPrint.Limit
                    End With

                    'ColorPrint
                    With .ColorPrint
                        .IsLimitOn = Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.LimitOn)
                        .IsPrint = Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.Print)
                        .Limit = source.PublicUserSetting.ColorPrint.Limit
                    End With

                    'ColorSend
                    .ColorSend.IsSend = Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorSend.Send)

                End With
                Return dest
            End With

        End Function

        ''' <summary>
        ''' To convert to ActiveDirectoryDomainInfo class
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As DataObjectV32.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, _
                                           ByRef dest As DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) _
                                           As DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            ' When dest is passed, its fields are overwritten in place and the same object is
            ' returned; ConvertItem passes Nothing here.
            If dest Is Nothing Then
                dest = New CActiveDirectoryDomainInfo
            End If

            With dest
                .Index = source.Index
                ' Entry is copied as the same string, unlike the overload that builds a server
                ' entry, which turns it into a Boolean.
                .Entry = source.Entry
                .ActiveDirectoryDomain = source.ActiveDirectoryDomain
            End With

            Return dest
        End Function

        ''' <summary>
        ''' To convert to new Class
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As DataObjectV32.Device.UserAuth.Parameter.CServerSetting) _
                                           As DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo


            ' Builds entry "1" of the server list; the server name is the value that identifies
            ' the server for its type: the Active Directory domain, the NDS tree or the NTLM
            ' domain.
            Dim cls As New DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo

            With cls
                ' ConvertItem only calls this for ActiveDirectory, Nds and Ntlm; any other
                ' ServerType matches no case and the object comes back with only its default
                ' values.
                Select Case source.ServerType
                    Case "ActiveDirectory"
                        .Index = "1"
                        .IsEntryInfo = True

                        .ServerName = source.ActiveDirectoryDomain
                        .ServerType = "ActiveDirectory"
                        .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
                        ' Passing the EditFlag property ByRef makes VB copy the value back after
                        ' the call, so a Deleted value on the new object ends up as Modified.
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

            Return cls

        End Function
        ''' <summary>
        ''' To convert to new Class
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As DataObjectV32.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) _
                                           As DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo


            ' Turns one V32 domain into a server-list entry. It keeps the source Index and reads
            ' Entry with ChengeBoolean.
            Dim cls As New DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo
            With cls
                .Index = source.Index
                .IsEntryInfo = Common.CCommon.ChengeBoolean(source.Entry)
                ' The server type is fixed because each source entry here is an Active Directory
                ' domain; ServerName and the domain field both get the domain name.
                .ServerType = "ActiveDirectory"
                .ServerName = source.ActiveDirectoryDomain
                .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
                SetEditFlag(.EditFlag)
            End With

            Return cls

        End Function

        ''' <summary>
        ''' Only Deleted is changed, to Modified; every other value is left as is, and ByRef lets
        ''' the change reach the caller's variable or property.
        ''' </summary>
        Private Shared Sub SetEditFlag(ByRef enmEditFlag As DataObjectV53.Device.Common.CEnumDefine.EEditFlag)
            Select Case enmEditFlag
                Case DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Deleted
                    enmEditFlag = DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Modified
                    Exit Sub

                Case Else
                    '処理なし

            End Select

        End Sub

    End Class
End Namespace
