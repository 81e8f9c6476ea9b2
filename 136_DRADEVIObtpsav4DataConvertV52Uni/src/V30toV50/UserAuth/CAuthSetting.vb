' Converts a V30 user-authentication setting into the V50 shape. ConvertItem copies the common,
' authentication, tracking and public-user sections in one pass, turning V30 text flags into
' Booleans through ChengeBoolean and deriving the V50 "All", "BlackOnly" or "Off" strings from V30
' Boolean flags. It copies every Active Directory domain, then fills a 20-slot authentication
' server list through the ConvertList overloads: a first entry from the server settings, up to 19
' domain entries, and indexed empty entries for the rest. SetEditFlag turns NotRegistered into
' Appended on each server entry those overloads build.
Option Strict On

Imports DRADEVIO.bt.psa.v4.DataConvertV52.UnityToUnity.V30toV50.Common.CCommon
Imports V50EnumDefine = DRADEVIO.bt.psa.v4.DataObjectV50.Device.Common.CEnumDefine

Namespace V30toV50.UserAuth
    Public Class CAuthSetting

        ''' <summary>
        ''' Writes into dest, creating it when Nothing; because dest is ByRef, the caller's variable
        ''' then holds the new object, which is also returned. source and its nested sections are
        ''' read without Nothing checks, and dest's nested sections (CommonMode, AuthMode,
        ''' ServerSetting, FunctionLimit and so on) are written into, not created, so they must
        ''' already exist.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As v3.DataObjectV30.Device.UserAuth.CAuthSetting, _
                                           ByRef dest As DataObjectV50.Device.UserAuth.CAuthSetting) As DataObjectV50.Device.UserAuth.CAuthSetting

            ' One counter serves the domain copy loop, the server-entry loop and the padding loop
            ' in turn; each For resets it.
            Dim i As Integer = 0

            If dest Is Nothing Then
                dest = New DataObjectV50.Device.UserAuth.CAuthSetting
            End If

            With dest
                'EditFlag
                .EditFlag = GetEditFlag(source.EditFlag)

                '共通設定
                With .CommonMode
                    .LimitAction = source.CommonMode.LimitAction
                    ' ChengeBoolean gives False for an empty string and throws on text CBool
                    ' cannot read, so one malformed V30 flag stops the whole conversion.
                    .IsNoAuthPrintOn = ChengeBoolean(source.CommonMode.NoAuthPrintOn)
                    .IsNoAuthPullScanOn = ChengeBoolean(source.CommonMode.NoAuthPullScanOn)
                End With

                Dim strServerSettingType As String
                ' 認証機能設定
                With .AuthMode
                    ' The authentication type is kept aside because only the type "Server" builds
                    ' real entries in the authentication server list further down.
                    strServerSettingType = source.AuthMode.AuthType
                    .AuthType = source.AuthMode.AuthType
                    .IsListOn = ChengeBoolean(source.AuthMode.ListOn)
                    .AssignedAuthUser = source.AuthMode.AssignedAuthUser
                    .IsPublicUser = ChengeBoolean(source.AuthMode.PublicUser)
                    .IsBoxAdmin = ChengeBoolean(source.AuthMode.BoxAdmin)

                    ' ユーザー機能の制限設定
                    With .ServerSetting
                        With .FunctionLimit
                            .IsEnablePrint = ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrint)
                            .IsEnableScan = ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableScan)
                            .IsEnableFaxSend = ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend)
                            .IsEnableCopy = ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableCopy)
                            .IsEnablePrintSend = ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend)
                            .IsEnableBox = ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableBox)

                            ' The V30 limits carry both a text flag (copied into the Booleans
                            ' above) and a Boolean flag; these V50 strings come from the Boolean
                            ' flag alone, and server users get only "All" or "Off", never
                            ' "BlackOnly".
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

                        ' 認証機能を管理するサーバーの設定(OtherのDeviceInfoから移植) 20080708
                        .ServerType = source.AuthMode.ServerSetting.ServerType
                        .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
                        .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
                        .NdsTree = source.AuthMode.ServerSetting.NdsTree
                        .NdsContext = source.AuthMode.ServerSetting.NdsContext
                        .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword
                        .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain

                        ' A fresh list replaces any existing one, so converting into a reused dest
                        ' does not pile up old entries; every V30 domain is copied here, with no
                        ' 19-entry cap.
                        .ActiveDirectoryDomainInfoList = New DataObjectV50.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList
                        For i = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                            ' Passing Nothing as the ByRef dest makes ConvertList create a new V50
                            ' domain object per item; the CType cast throws if a list item is not
                            ' a V30 CActiveDirectoryDomainInfo.
                            .ActiveDirectoryDomainInfoList.Add(ConvertList(CType(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(i), v3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo), Nothing))
                        Next

                        ' 認証機能を管理するサーバーの設定(OtherのDeviceInfoから移植) 20080708
                        Dim j As Integer = 1
                        ' Also rebuilt from empty on each call; j tracks the next free slot number
                        ' so the padding below can fill up to slot 20.
                        .AuthenticationServerInfoList = New DataObjectV50.Device.UserAuth.Parameter.CAuthenticationServerInfoList
                        ' Any other authentication type, or a server type other than the three
                        ' handled, leaves j at 1, so the list ends up as 20 empty entries indexed
                        ' 1 to 20.
                        If strServerSettingType = "Server" Then
                            Dim strServerType As String = source.AuthMode.ServerSetting.ServerType
                            If strServerType = "ActiveDirectory" Then
                                ' For Active Directory the default server is the V30 default
                                ' domain name, while Nds and Ntlm point at slot "1", the single
                                ' entry built from the server settings.
                                .DefaultServer = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
                                ' Slot 1 always holds the entry built from the server settings, so
                                ' j moves to 2 for the domains that follow.
                                .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                j = 2
                                For i = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                                    ' Only the first 19 domains get server entries, so with slot 1
                                    ' the list holds at most 20; later domains are skipped here
                                    ' though still copied into ActiveDirectoryDomainInfoList
                                    ' above. With 19 or more domains j ends at 21.
                                    If i < 19 Then
                                        ' These entries keep the V30 domain's own Index rather
                                        ' than the slot number j, while the padding entries below
                                        ' are numbered from j.
                                        .AuthenticationServerInfoList.Add(ConvertList(CType(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(i), v3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo)))
                                        j += 1
                                    End If
                                Next

                            ElseIf strServerType = "Nds" Then
                                .DefaultServer = "1"
                                .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                j = 2

                            ElseIf strServerType = "Ntlm" Then
                                .DefaultServer = "1"
                                .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                j = 2

                            End If
                        End If
                        ' Pads with empty entries numbered j to 20. Example: ActiveDirectory with
                        ' 3 domains gives j = 5, so entries 5 to 20 are added, 20 entries in all.
                        ' No padding runs once j passes 20.
                        If j <= 20 Then
                            For i = j To 20
                                ' Padding entries get only an Index; all other fields keep the
                                ' values the new object starts with.
                                Dim objAuthenticationServerInfo As New DataObjectV50.Device.UserAuth.Parameter.CAuthenticationServerInfo
                                objAuthenticationServerInfo.Index = i.ToString()
                                .AuthenticationServerInfoList.Add(objAuthenticationServerInfo)
                            Next
                        End If

                    End With
                End With

                With .TrackMode
                    .TrackType = source.TrackMode.TrackType
                End With

                ' 公開ユーザー設定
                With .PublicUserSetting
                    ' Public-user identity fields, password included, are copied unchanged as
                    ' text; only the flags below are converted.
                    .AuthNo = source.PublicUserSetting.AuthNo
                    .UserType = source.PublicUserSetting.UserType
                    .Address = source.PublicUserSetting.Address
                    .UserName = source.PublicUserSetting.UserName
                    .OverWritePassword = source.PublicUserSetting.OverWritePassword
                    .Password = source.PublicUserSetting.Password
                    .TargetTrackType = source.PublicUserSetting.TargetTrackType
                    .TrackID = source.PublicUserSetting.TrackID
                    .TrackName = source.PublicUserSetting.TrackName

                    ' ユーザーの制限機能設定
                    With .FunctionLimit
                        .IsEnablePrint = ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrint)
                        .IsEnableScan = ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableScan)
                        .IsEnablePrintSend = ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrintSend)
                        .IsEnableCopy = ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableCopy)
                        .IsEnableFaxSend = ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableFaxSend)
                        .IsEnableBox = ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableBox)

                        ' For print, print-send and copy, an enabled function becomes "All" when
                        ' the V30 color print flag is on, otherwise "BlackOnly" when the
                        ' black-and-white print flag is on; if neither is on, the field is not
                        ' assigned and keeps the value dest already had. Example: print enabled,
                        ' color off, black-and-white on gives "BlackOnly".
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

                        ' Scan and fax send check only the V30 color send flag: on gives "All",
                        ' off gives "BlackOnly", with no black-and-white check.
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

                    With .TotalPrint
                        ' Limits are copied as-is; only the on/off flags go through ChengeBoolean.
                        .Limit = source.PublicUserSetting.TotalPrint.Limit
                        .IsLimitOn = ChengeBoolean(source.PublicUserSetting.TotalPrint.LimitOn)
                    End With

                    With .BwPrint
                        .IsLimitOn = ChengeBoolean(source.PublicUserSetting.BwPrint.LimitOn)
                        .IsPrint = ChengeBoolean(source.PublicUserSetting.BwPrint.Print)
                        .Limit = source.PublicUserSetting.BwPrint.Limit
                    End With

                    With .ColorPrint
                        .IsLimitOn = ChengeBoolean(source.PublicUserSetting.ColorPrint.LimitOn)
                        .IsPrint = ChengeBoolean(source.PublicUserSetting.ColorPrint.Print)
                        .Limit = source.PublicUserSetting.ColorPrint.Limit
                    End With

                    With .ColorSend
                        .IsSend = ChengeBoolean(source.PublicUserSetting.ColorSend.Send)
                    End With
                End With
            End With

            Return (dest)
        End Function

#Region " Local Function "

        ''' <summary>
        ''' Copies one domain entry field for field, keeping Entry as text; dest is created when
        ''' Nothing and returned, and source must not be Nothing.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As v3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, ByRef dest As DataObjectV50.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectV50.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

            If dest Is Nothing Then
                dest = New DataObjectV50.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            End If

            With dest
                .Index = source.Index
                .Entry = source.Entry
                .ActiveDirectoryDomain = source.ActiveDirectoryDomain
            End With

            Return (dest)
        End Function

        ''' <summary>
        ''' 認証機能を管理するサーバーの設定(OtherのDeviceInfoから移植) 20080708
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As v3.DataObjectV30.Device.UserAuth.Parameter.CServerSetting) As DataObjectV50.Device.UserAuth.Parameter.CAuthenticationServerInfo
            ' Builds slot 1 of the authentication server list from the server settings. Each of
            ' the three known server types marks the entry as in use and fills the server name and
            ' the matching type-specific section; any other type returns the new object with only
            ' its starting values.
            Dim obj As New DataObjectV50.Device.UserAuth.Parameter.CAuthenticationServerInfo

            With obj
                Select Case source.ServerType
                    Case "ActiveDirectory"
                        .Index = "1"
                        .IsEntryInfo = True
                        .ServerName = source.ActiveDirectoryDomain
                        .ServerType = "ActiveDirectory"
                        ' ActiveDirectoryInfo is written into without being created, so the new
                        ' object must already supply it; the same holds for NdsInfo and NtlmInfo
                        ' below.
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

            Return (obj)

        End Function

        Public Shared Function ConvertList(ByVal source As v3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectV50.Device.UserAuth.Parameter.CAuthenticationServerInfo
            ' Builds one Active Directory server entry from a V30 domain; unlike the overload
            ' above, the Index and the in-use flag come from the domain itself, the latter
            ' converted from text by ChengeBoolean.
            Dim obj As New DataObjectV50.Device.UserAuth.Parameter.CAuthenticationServerInfo

            With obj
                .Index = source.Index
                .IsEntryInfo = ChengeBoolean(source.Entry)
                .ServerType = "ActiveDirectory"
                .ServerName = source.ActiveDirectoryDomain
                .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain

                SetEditFlag(.EditFlag)
            End With

            Return (obj)

        End Function

        ''' <summary>
        ''' EditFlagの4を1に変換する
        ''' </summary>
        ''' <param name="enmEditFlag">運用変換の値</param>
        Private Shared Sub SetEditFlag(ByRef enmEditFlag As V50EnumDefine.EEditFlag)
            ' Only NotRegistered is changed, to Appended; every other flag is left as it was.
            Select Case enmEditFlag
                Case V50EnumDefine.EEditFlag.NotRegistered
                    enmEditFlag = V50EnumDefine.EEditFlag.Appended
            End Select
        End Sub

#End Region

    End Class

End Namespace
