' Converts V32 user-authentication settings into the V60 model. ConvertItem walks the V32
' CommonMode, AuthMode, TrackMode and PublicUserSetting sections. It turns V32 string flags into
' Booleans through CCommon, derives the V60 All/BlackOnly/Off function levels from V32 Boolean
' properties, and builds a list of exactly 20 authentication-server slots. The three ConvertList
' overloads are its per-entry helpers, chosen by argument types, and SetEditFlag adjusts each
' server slot they build.
Imports DRADEVIO.bt.psa.v4.DataConvertV60.UnityToUnity.V32toV60.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV60.Device.Common

Namespace V32toV60.UserAuth
    Public Class CAuthSetting

        ''' <summary>
        ''' Writes into the nested sections of dest without creating them, so dest must already hold
        ''' them, as a new V60 CAuthSetting does. Every V32 section is read without a null check, so
        ''' source and its sub-objects must be non-null. Because dest is ByRef, a caller passing a
        ''' Nothing variable gets the new instance back in it as well as in the return value.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As v3.DataObjectV32.Device.UserAuth.CAuthSetting, _
            Optional ByRef dest As v4.DataObjectV60.Device.UserAuth.CAuthSetting = Nothing) As v4.DataObjectV60.Device.UserAuth.CAuthSetting

            ' One counter is reused by all three loops below.
            Dim cnt As Integer = 0

            If dest Is Nothing Then dest = New v4.DataObjectV60.Device.UserAuth.CAuthSetting

            With dest

                .EditFlag = CCommon.GetEditFlag(source.EditFlag)

                '****
                '* CommonMode
                '****
                With .CommonMode
                    .LimitAction = source.CommonMode.LimitAction
                    ' LimitAction is copied as it is; the two V32 flags are strings, so empty or
                    ' Nothing becomes False.
                    .IsNoAuthPrintOn = CCommon.ChengeBoolean(source.CommonMode.NoAuthPrintOn)
                    .IsNoAuthPullScanOn = CCommon.ChengeBoolean(source.CommonMode.NoAuthPullScanOn)
                End With

                '****
                '* AuthMode
                '**** 
                With .AuthMode
                    ' The V32 auth type is kept in a local and tested below to decide whether real
                    ' server slots are added. The local shares the section's name without
                    ' clashing, because members inside the With block are reached with a leading
                    ' dot.
                    Dim AuthMode As String
                    '----------------------------------
                    '2014/3/10  NOTE20 内でのAuthModeを保持する  -------ST
                    AuthMode = source.AuthMode.AuthType
                    '----------------------------------
                    '2014/3/10  NOTE20 内でのAuthModeを保持する  -------ED
                    '----------------------------------
                    .AuthType = source.AuthMode.AuthType
                    .IsListOn = CCommon.ChengeBoolean(source.AuthMode.ListOn)
                    .AssignedAuthUser = source.AuthMode.AssignedAuthUser
                    .IsPublicUser = CCommon.ChengeBoolean(source.AuthMode.PublicUser)
                    .IsBoxAdmin = CCommon.ChengeBoolean(source.AuthMode.BoxAdmin)
                    With .ServerSetting
                        With .FunctionLimit
                            ' The V32 EnableXxx members are strings parsed through ChengeBoolean,
                            ' while IsEnableScanToUsb is already a Boolean and is copied directly.
                            .IsEnablePrint = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrint)
                            .IsEnableScan = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableScan)
                            .IsEnableFaxSend = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend)
                            .IsEnableCopy = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableCopy)
                            .IsEnablePrintSend = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend)
                            .IsEnableBox = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableBox)
                            .IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb
                            ' The ...2 level fields come from the V32 IsEnableXxx Boolean
                            ' properties, not from the converted strings above. At server level
                            ' they take only "All" or "Off", never "BlackOnly".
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

                        ' Both lists are replaced with new ones, so converting into a reused dest
                        ' does not stack entries. The explicit Nothing second argument selects the
                        ' two-parameter ConvertList overload, which copies each domain entry as a
                        ' V60 domain entry.
                        .ActiveDirectoryDomainInfoList = New DataObjectV60.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList
                        For cnt = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                            .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(cnt), Nothing))
                        Next

                        ' nextIndex is the first slot number not yet filled. It stays 1 when
                        ' nothing is added, so slots 1 to 20 all become placeholders.
                        Dim nextIndex As Integer = 1
                        .AuthenticationServerInfoList = New DataObjectV60.Device.UserAuth.Parameter.CAuthenticationServerInfoList
                        ' Real slots are added only when the V32 auth type is "Server" and the
                        ' server type is one of the three handled names. Any other combination
                        ' leaves the whole list to the placeholder loop.
                        If AuthMode = "Server" Then
                            Dim servertype As String = source.AuthMode.ServerSetting.ServerType
                            If servertype = "ActiveDirectory" Then
                                .DefaultServer = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
                                ' Slot 1 comes from the server setting through the CServerSetting
                                ' overload, and the default server is the default domain name.
                                .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                nextIndex = 2
                                For cnt = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                                    ' Domain entries are capped at 19 so that together with slot 1
                                    ' the list never passes 20. For example, 3 entries give slots
                                    ' 1 to 4 and nextIndex 5, while 25 entries add only the first
                                    ' 19 and nextIndex reaches 21. Added entries keep the Index of
                                    ' their V32 entry; nextIndex only counts them.
                                    If cnt < 19 Then
                                        .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(cnt)))
                                        nextIndex = nextIndex + 1
                                    End If
                                Next
                            ElseIf servertype = "Nds" Then
                                ' Nds and Ntlm contribute only slot 1, and their default server is
                                ' the slot number "1".
                                .DefaultServer = "1"
                                .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                nextIndex = 2
                            ElseIf servertype = "Ntlm" Then
                                .DefaultServer = "1"
                                .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                nextIndex = 2
                            End If
                        End If
                        ' nextIndex is at most 21, reached only when 19 domain entries were added,
                        ' and then no placeholder is needed. Otherwise slots nextIndex to 20 are
                        ' padded, so the list always holds 20 items.
                        If nextIndex <= 20 Then
                            Dim emptyServer As v4.DataObjectV60.Device.UserAuth.Parameter.CAuthenticationServerInfo = Nothing
                            For cnt = nextIndex To 20
                                ' A new object is made for each slot so placeholders share no
                                ' instance; only Index is set, from the counter as text.
                                emptyServer = New v4.DataObjectV60.Device.UserAuth.Parameter.CAuthenticationServerInfo()
                                emptyServer.Index = cnt.ToString()
                                .AuthenticationServerInfoList.Add(emptyServer)
                            Next
                        End If
                    End With

                End With

                '****
                '* TrackMode
                '**** 
                With .TrackMode
                    .TrackType = source.TrackMode.TrackType
                End With

                '****
                '* PublicUserSetting
                '****
                With .PublicUserSetting
                    ' Public-user identity and tracking settings are copied without conversion.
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
                        .IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb
                        ' For print, print-send and copy, the level depends on the V32 IsPrint
                        ' properties: colour allowed gives "All", otherwise black-and-white
                        ' allowed gives "BlackOnly". For example, a function enabled with colour
                        ' off and black-and-white on gives "BlackOnly". If the function is enabled
                        ' but neither is allowed, the level is not assigned and keeps the value
                        ' dest already held.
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

                        ' Scan and fax send look only at ColorSend.IsSend, so an enabled function
                        ' always ends up "All" or "BlackOnly".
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

                    ' In the counter sections, LimitOn, Print and Send are strings turned into
                    ' Booleans, while Limit values are copied unchanged.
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

                    With .ColorSend
                        .IsSend = CCommon.ChengeBoolean(source.PublicUserSetting.ColorSend.Send)
                    End With

                End With

            End With

            ' The returned object is the same instance now held in dest.
            Return dest

        End Function

        ''' <summary>
        ''' Copies a V32 domain entry into a V60 domain entry field for field. Entry is assigned
        ''' directly here, whereas the server-slot overload parses it with ChengeBoolean. A supplied
        ''' dest is filled in place, and because it is ByRef a Nothing variable receives the new
        ''' object.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As v3.DataObjectV32.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo _
            , Optional ByRef dest As v4.DataObjectV60.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo = Nothing) As v4.DataObjectV60.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

            If dest Is Nothing Then dest = New v4.DataObjectV60.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

            With dest
                .Index = source.Index
                .Entry = source.Entry
                .ActiveDirectoryDomain = source.ActiveDirectoryDomain
            End With

            Return dest
        End Function

        ''' <summary>
        ''' Builds server slot 1 from the V32 server setting. Each handled type fills its own
        ''' sub-info object, which a new CAuthenticationServerInfo must already contain. An
        ''' unhandled server type returns the new object unfilled, though ConvertItem only calls
        ''' this for the three handled names.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As v3.DataObjectV32.Device.UserAuth.Parameter.CServerSetting) As v4.DataObjectV60.Device.UserAuth.Parameter.CAuthenticationServerInfo
            Dim dest As New v4.DataObjectV60.Device.UserAuth.Parameter.CAuthenticationServerInfo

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
        ''' Turns a V32 domain entry into a further server slot. Index comes from the source entry,
        ''' and the string Entry becomes IsEntryInfo, with empty or Nothing meaning False.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As v3.DataObjectV32.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As v4.DataObjectV60.Device.UserAuth.Parameter.CAuthenticationServerInfo
            Dim dest As New v4.DataObjectV60.Device.UserAuth.Parameter.CAuthenticationServerInfo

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
        ''' <summary>
        ''' Only Deleted is changed, to Appended; every other flag is left as it is, including the
        ''' default on a freshly created slot. Visual Basic copies a property passed ByRef in and
        ''' writes it back after the call, so passing .EditFlag updates the slot.
        ''' </summary>
        Private Shared Sub SetEditFlag(ByRef enmEditFlag As CEnumDefine.EEditFlag)
            Select Case enmEditFlag
                Case DataObjectV60.Device.Common.CEnumDefine.EEditFlag.Deleted
                    enmEditFlag = DataObjectV60.Device.Common.CEnumDefine.EEditFlag.Appended
            End Select
        End Sub

    End Class
End Namespace
