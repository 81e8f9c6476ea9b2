' Converts a V34 user-authentication setting into the V41 form, which holds servers in a list
' padded to twenty authentication-server entries instead of the V34 server fields and domain list.
' ConvertItem copies the common, auth, track and public-user settings, turning V34 text flags into
' Booleans with ChengeBoolean and edit flags with GetEditFlag. It then calls the ConvertList
' overloads: one copies each Active Directory domain entry as it is, one builds the primary server
' entry at index 1, and one turns each domain into a further server entry. Entries built by the
' last two have their edit flag passed through SetEditFlag.
Imports DRADEVIO.bt.psa.v4.DataObjectV34.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V34toV41.Common.CCommon

Namespace V34toV41.UserAuth
    Public Class CAuthSetting

#Region "ConvertItem - CAuthSettingの変換関数"
        ''' <summary>
        ''' Fills dest, creating it when Nothing is passed so the caller's variable receives the new
        ''' object, and returns it. The nested With blocks write into child objects of dest
        ''' (CommonMode, AuthMode with its ServerSetting, TrackMode, PublicUserSetting and their
        ''' parts) without creating them, so those must already exist on dest, and each matching
        ''' child of source must be non-null.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.CAuthSetting, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth.CAuthSetting) As DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth.CAuthSetting

            Dim i As Integer = 0
            ' Next position to pad the server list from; it stays 1 when no server entry was
            ' converted, and the padding then fills positions 1 to 20.
            Dim iItem As Integer
            Dim objAuthenticationServerInfoEN As DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth.Parameter.CAuthenticationServerInfo

            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth.CAuthSetting
            End If

            With dest
                .EditFlag = GetEditFlag(source.EditFlag)

                With .CommonMode
                    .LimitAction = source.CommonMode.LimitAction
                    .IsNoAuthPrintOn = ChengeBoolean(source.CommonMode.NoAuthPrintOn)
                    .IsNoAuthPullScanOn = ChengeBoolean(source.CommonMode.NoAuthPullScanOn)
                End With

                Dim str As String
                With .AuthMode
                    ' The auth type is kept in str because the server-list block further down
                    ' chooses its branch on it from inside the nested With.
                    str = source.AuthMode.AuthType
                    .AuthType = source.AuthMode.AuthType
                    .IsListOn = ChengeBoolean(source.AuthMode.ListOn)
                    .AssignedAuthUser = source.AuthMode.AssignedAuthUser
                    .IsPublicUser = ChengeBoolean(source.AuthMode.PublicUser)
                    .IsBoxAdmin = ChengeBoolean(source.AuthMode.BoxAdmin)

                    With .ServerSetting
                        With .FunctionLimit
                            .IsEnablePrint = ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrint)
                            .IsEnableScan = ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableScan)
                            .IsEnableFaxSend = ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend)
                            .IsEnableCopy = ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableCopy)
                            .IsEnablePrintSend = ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend)
                            .IsEnableBox = ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableBox)
                            ' These two flags are already typed in V34 and are copied directly,
                            ' unlike the text flags above that go through ChengeBoolean.
                            .IsEnableAddressManualInput = source.AuthMode.ServerSetting.FunctionLimit.IsEnableAddressManualInput
                            .IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb
                        End With

                        .ServerType = source.AuthMode.ServerSetting.ServerType
                        .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
                        .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
                        .NdsTree = source.AuthMode.ServerSetting.NdsTree
                        .NdsContext = source.AuthMode.ServerSetting.NdsContext
                        .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword
                        .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain


                        ' The domain list is rebuilt on every call and copies every V34 entry,
                        ' including any beyond the nineteen that reach the server list below. The
                        ' V34 list must not be Nothing, since Count is read directly.
                        .ActiveDirectoryDomainInfoList = New DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList()
                        For i = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                            .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(i), Nothing))
                        Next

                        iItem = 1
                        '認証サーバー情報リスト作成
                        .AuthenticationServerInfoList = New DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth.Parameter.CAuthenticationServerInfoList

                        ' Only the Server auth type with an ActiveDirectory, Nds or Ntlm server
                        ' type adds real entries. Any other combination leaves iItem at 1, so the
                        ' list ends up as twenty blank entries indexed 1 to 20.
                        Select Case str

                            Case "Server"
                                Select Case source.AuthMode.ServerSetting.ServerType
                                    Case "ActiveDirectory"
                                        .DefaultServer = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain

                                        ' The primary server entry always takes position 1, so
                                        ' padding starts from position 2 unless domain entries
                                        ' follow.
                                        .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                        iItem = 2

                                        For i = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                                            ' Only the first nineteen domains (i from 0 to 18) are
                                            ' added, so the list holds at most twenty entries with
                                            ' the primary one, and iItem counts each one added.
                                            ' For example, three domains give entries at positions
                                            ' 1 to 4 and iItem 5, while twenty-five domains give
                                            ' iItem 21.
                                            If (i < 19) Then
                                                .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(i)))
                                                iItem = iItem + 1
                                            End If
                                        Next

                                    Case "Nds"
                                        .DefaultServer = "1"
                                        .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                        iItem = 2

                                    Case "Ntlm"
                                        .DefaultServer = "1"
                                        .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                        iItem = 2

                                End Select

                        End Select

                        ' Pads the list with blank entries whose Index is the position number as
                        ' text, up to 20. With iItem 5 this adds indexes "5" to "20", twenty
                        ' entries in all; with iItem 21 it adds nothing. The padding index comes
                        ' from the count added, not from the Index values the domain entries
                        ' carried over from V34.
                        If iItem <= 20 Then
                            For i = iItem To 20

                                objAuthenticationServerInfoEN = New DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth.Parameter.CAuthenticationServerInfo
                                objAuthenticationServerInfoEN.Index = i.ToString

                                .AuthenticationServerInfoList.Add(objAuthenticationServerInfoEN)
                            Next
                        End If

                    End With

                End With

                With .TrackMode
                    .TrackType = source.TrackMode.TrackType
                End With

                ' The public user's fields, including the password, are copied unchanged. Only the
                ' text flags in the function and print limits go through ChengeBoolean, so an
                ' empty V34 flag becomes False.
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
                    .IconID = source.PublicUserSetting.IconID

                    With .FunctionLimit
                        .IsEnablePrint = ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrint)
                        .IsEnableScan = ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableScan)
                        .IsEnablePrintSend = ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrintSend)
                        .IsEnableCopy = ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableCopy)
                        .IsEnableFaxSend = ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableFaxSend)
                        .IsEnableBox = ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableBox)
                        .IsEnableAddressManualInput = source.PublicUserSetting.FunctionLimit.IsEnableAddressManualInput
                        .IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb
                    End With


                    With .TotalPrint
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

            Return dest

        End Function
#End Region

        ''' <summary>
        ''' Copies the index, entry and domain of one Active Directory domain unchanged, creating
        ''' dest when Nothing is passed; ConvertItem uses it to rebuild
        ''' ActiveDirectoryDomainInfoList.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, _
                                                ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            End If


            With dest
                .Index = source.Index
                .Entry = source.Entry
                .ActiveDirectoryDomain = source.ActiveDirectoryDomain
            End With

            Return dest
        End Function

        ''' <summary>
        ''' Builds the primary server entry at index "1", marked as entered. ServerName and the
        ''' type-specific info come from the domain, tree or NTLM domain field that matches
        ''' ServerType, and they are written into ActiveDirectoryInfo, NdsInfo or NtlmInfo of the
        ''' new object without creating them. A server type other than the three listed returns the
        ''' new entry with none of these fields set.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.Parameter.CServerSetting) As DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth.Parameter.CAuthenticationServerInfo

            Dim dest As DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth.Parameter.CAuthenticationServerInfo = _
                        New DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth.Parameter.CAuthenticationServerInfo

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
        ''' Turns one V34 Active Directory domain into a server entry that keeps the V34 Index text
        ''' and sets IsEntryInfo from the Entry text through ChengeBoolean, so an empty Entry gives
        ''' False.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth.Parameter.CAuthenticationServerInfo

            Dim dest As DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth.Parameter.CAuthenticationServerInfo = _
                        New DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth.Parameter.CAuthenticationServerInfo

            With dest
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
        ''' Changes Modified to Registered and leaves any other value as it is. Callers pass the
        ''' EditFlag property ByRef; VB copies the value in and writes it back to the property after
        ''' the call, so the change reaches the entry.
        ''' </summary>
        Private Shared Sub SetEditFlag(ByRef enmEditFlag As DRADEVIO.bt.psa.v4.DataObjectV41.Device.Common.CEnumDefine.EEditFlag)

            Select Case enmEditFlag

                Case CEnumDefine.EEditFlag.Modified
                    enmEditFlag = CEnumDefine.EEditFlag.Registered

            End Select

        End Sub

    End Class
End Namespace
