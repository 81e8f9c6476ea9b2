' Converts the V322 user-authentication settings into the V42 CAuthSetting used for backups.
' ConvertItem walks the source section by section: common mode, auth mode with its server
' settings, track mode, then public user. It copies values directly, turns string flags into
' Booleans through ChengeBoolean and maps the edit flag through GetEditFlag. The
' authentication-server list is assembled from the ConvertList overloads and then padded with
' blank entries to exactly 20 slots. SetEditFlag adjusts the edit flag of each server entry those
' overloads build.
Imports DRADEVIO.bt.psa.v4.DataObjectV42.Device
Imports DRADEVIO.bt.psa.v4.DataConvertV42.UnityToUnity.V322toV42.Common.CCommon

Namespace V322toV42.UserAuth
#Region "Backup用"
#Region "AuthSetting()"
    ''' <summary>
    ''' V322.Device.UserAuth.CAuthSettingをV42.Device.UserAuth.CAuthSettingに変換するクラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CAuthSetting
        ''' <summary>
        ''' V322.Device.UserAuth.CAuthSettingをV42.Device.UserAuth.CAuthSettingに変換する処理
        ''' </summary>
        ''' <param name="source">変換元V322</param>
        ''' <param name="dest">変換先V42</param>
        ''' <remarks>Backup用</remarks>
        Public Shared Function ConvertItem(ByVal source As DataObjectV322.Device.UserAuth.CAuthSetting, ByRef dest As DataObjectV42.Device.UserAuth.CAuthSetting) As DataObjectV42.Device.UserAuth.CAuthSetting
            ' index holds the 1-based slot number of the next authentication-server entry and
            ' decides where the blank padding starts.
            Dim index As Integer = 0
            Dim servertype As String
            Dim authmode As String
            Dim cAuthServerInfo As DataObjectV42.Device.UserAuth.Parameter.CAuthenticationServerInfo
            Dim i As Integer
            '転記先オブジェクトの生成
            If dest Is Nothing Then
                ' Because dest is ByRef, the caller's variable receives this new object too, and
                ' the call from DataDataToV42, which passes Nothing, always ends up here.
                dest = New DataObjectV42.Device.UserAuth.CAuthSetting
            End If

            With dest
                ' Every source member read below, such as CommonMode, AuthMode and its
                ' ServerSetting, TrackMode, PublicUserSetting and their nested objects, is
                ' dereferenced without a null check, so a missing one raises
                ' NullReferenceException.
                .EditFlag = GetEditFlag(source.EditFlag)
#Region "CommonMode"
                With .CommonMode
                    .LimitAction = source.CommonMode.LimitAction
                    .IsNoAuthPrintOn = ChengeBoolean(source.CommonMode.NoAuthPrintOn)
                    .IsNoAuthPullScanOn = ChengeBoolean(source.CommonMode.NoAuthPullScanOn)
                End With
#End Region
#Region "AuthMode"
                With .AuthMode
                    ' authmode keeps the V322 AuthType for the server-list branch further down.
                    authmode = source.AuthMode.AuthType
                    .AuthType = source.AuthMode.AuthType
                    .IsListOn = ChengeBoolean(source.AuthMode.ListOn)
                    .AssignedAuthUser = source.AuthMode.AssignedAuthUser
                    .IsPublicUser = ChengeBoolean(source.AuthMode.PublicUser)
                    .IsBoxAdmin = ChengeBoolean(source.AuthMode.BoxAdmin)

#Region "ServerSetting"
                    With .ServerSetting
                        With .FunctionLimit
                            ' V322 stores these function-limit flags as strings, so they go
                            ' through ChengeBoolean, except ScanToUsb and AddressManualInput,
                            ' which are copied as they are.
                            .IsEnablePrint = ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrint)
                            .IsEnableScan = ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableScan)
                            .IsEnableFaxSend = ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend)
                            .IsEnableCopy = ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableCopy)
                            .IsEnablePrintSend = ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend)
                            .IsEnableBox = ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableBox)
                            .IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb
                            .IsEnableAddressManualInput = source.AuthMode.ServerSetting.FunctionLimit.IsEnableAddressManualInput
                        End With

                        .ServerType = source.AuthMode.ServerSetting.ServerType
                        .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
                        .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
                        .NdsTree = source.AuthMode.ServerSetting.NdsTree
                        .NdsContext = source.AuthMode.ServerSetting.NdsContext
                        .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword
                        .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain

                        ' A fresh list replaces whatever dest held, so converting into an existing
                        ' dest does not append to old entries.
                        .ActiveDirectoryDomainInfoList = New DataObjectV42.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList
#Region "20件分変換"

                        ' Copies every source domain entry in order, and passing Nothing selects
                        ' the two-argument ConvertList overload, which builds a new V42
                        ' CActiveDirectoryDomainInfo for each.
                        For j As Integer = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                            .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(j), Nothing))
                        Next
#End Region

                        ' Resets to slot 1, so that if no server entry is added below, the padding
                        ' fills all 20 slots.
                        index = 1

                        ' Also rebuilt from scratch, and by the end of the padding step it always
                        ' holds exactly 20 entries.
                        .AuthenticationServerInfoList = New DataObjectV42.Device.UserAuth.Parameter.CAuthenticationServerInfoList
                        ' AuthenticationServerInfoList
                        Select Case authmode
                            ' Only the "Server" mode gets real server entries, and any other
                            ' AuthType leaves the list to be filled with 20 blank entries numbered
                            ' "1" to "20".
                            Case "Server"
                                servertype = source.AuthMode.ServerSetting.ServerType
#Region "AuthenticationServerInfoList"

                                ' An unrecognised ServerType adds nothing and leaves index at 1,
                                ' which gives the same 20 blank entries.
                                Select Case servertype
                                    Case "ActiveDirectory"

                                        ' AuthenticationServerInfoList(1)
                                        .DefaultServer = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
                                        ' Slot 1 is the primary domain taken from ServerSetting
                                        ' itself, built by the CServerSetting overload with Index
                                        ' "1".
                                        .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))

                                        index = 2

                                        ' AuthenticationServerInfoList(2)～(20)
                                        For i = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                                            ' Caps the copied domains at 19 so that, together with
                                            ' slot 1, the list never exceeds 20; for example, 25
                                            ' domains add only the first 19 and leave index at 21.
                                            ' The copied entries keep their source Index values
                                            ' instead of being renumbered.
                                            If i < 19 Then
                                                ' The single-argument call selects the overload that
                                                ' turns a domain entry into a
                                                ' CAuthenticationServerInfo of type ActiveDirectory.
                                                .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(i)))
                                                index = index + 1
                                            End If
                                        Next

                                    Case "Nds"
                                        ' AuthenticationServerInfoList(1)
                                        .DefaultServer = "1"

                                        .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))

                                        index = 2
                                    Case "Ntlm"

                                        ' AuthenticationServerInfoList(1)
                                        .DefaultServer = "1"

                                        .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))

                                        index = 2
                                End Select
#End Region
                        End Select

                        ' Example: ActiveDirectory with 3 domains ends with index 5, so blank
                        ' entries 5 to 20 (16 of them) are appended for a total of 20, while with
                        ' 19 or more domains index reaches 21 and this block is skipped.
                        If index <= 20 Then
                            ' AuthenticationServerInfoList(index)～(20)
                            For i = index To 20
                                cAuthServerInfo = New DataObjectV42.Device.UserAuth.Parameter.CAuthenticationServerInfo
                                With cAuthServerInfo
                                    ' Padding entries carry only their slot number as Index, and
                                    ' SetEditFlag is not applied to them.
                                    .Index = i.ToString
                                End With
                                .AuthenticationServerInfoList.Add(cAuthServerInfo)
                            Next
                        End If

                    End With
#End Region
                End With
#End Region
#Region "TrackMode"
                With .TrackMode
                    .TrackType = source.TrackMode.TrackType
                End With
#End Region
                ' Public-user values are copied unchanged, and only the string flags below are
                ' converted.
                With .PublicUserSetting
                    ' PublicUserSettingの設定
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
                        ' These follow the same split as the server function limits: six string
                        ' flags are converted, and the AddressManualInput and ScanToUsb values are
                        ' copied directly.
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
                        ' Limits are copied as they are while the LimitOn and Print flags go
                        ' through ChengeBoolean, so an empty string there becomes False.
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

        ''' <summary>
        ''' Copies one AD domain entry field for field into the V42 type of the same shape, and a
        ''' Nothing dest gets a new object, which is also written back through ByRef.
        ''' </summary>
        Public Shared Function ConvertList( _
            ByVal source As DataObjectV322.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo _
            , ByRef dest As DataObjectV42.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo _
            ) As DataObjectV42.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

            ' 転記先オブジェクトの生成
            If dest Is Nothing Then
                dest = New DataObjectV42.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            End If

            With dest
                .Index = source.Index
                .Entry = source.Entry
                .ActiveDirectoryDomain = source.ActiveDirectoryDomain
            End With
            Return dest

        End Function


        ''' <summary>
        ''' Builds the primary server entry (slot "1", IsEntryInfo True) from the server setting,
        ''' and ServerType decides which source field becomes ServerName; for any other ServerType
        ''' the entry is returned without these fields set.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As DataObjectV322.Device.UserAuth.Parameter.CServerSetting) As DataObjectV42.Device.UserAuth.Parameter.CAuthenticationServerInfo
            Dim cAuthServerInfo As New DataObjectV42.Device.UserAuth.Parameter.CAuthenticationServerInfo
            With cAuthServerInfo
                Select Case source.ServerType
                    Case "ActiveDirectory"
                        .Index = "1"
                        .IsEntryInfo = True
                        .ServerName = source.ActiveDirectoryDomain
                        .ServerType = "ActiveDirectory"
                        .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
                        ' SetEditFlag writes its ByRef result back into the entry's EditFlag.
                        SetEditFlag(cAuthServerInfo.EditFlag)
                    Case "Nds"
                        .Index = "1"
                        .IsEntryInfo = True
                        .ServerType = "Nds"
                        .ServerName = source.NdsTree
                        .NdsInfo.NdsTree = source.NdsTree
                        .NdsInfo.NdsContext = source.NdsContext
                        SetEditFlag(cAuthServerInfo.EditFlag)
                    Case "Ntlm"
                        .Index = "1"
                        .IsEntryInfo = True
                        .ServerType = "Ntlm"
                        .ServerName = source.NtlmDomain
                        .NtlmInfo.NtlmDomain = source.NtlmDomain
                        SetEditFlag(cAuthServerInfo.EditFlag)
                End Select
            End With

            Return cAuthServerInfo
        End Function

        ''' <summary>
        ''' ADドメイン設定０件の時の変換
        ''' </summary>
        ''' <param name="source">ADドメイン設定</param>
        Public Shared Function ConvertList(ByVal source As DataObjectV322.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectV42.Device.UserAuth.Parameter.CAuthenticationServerInfo
            ' Unlike slot 1, a domain entry keeps its own Index and takes IsEntryInfo from its
            ' string Entry flag, so an empty Entry gives False.
            Dim cAuthServerInfo As New DataObjectV42.Device.UserAuth.Parameter.CAuthenticationServerInfo
            With cAuthServerInfo
                .Index = source.Index
                .IsEntryInfo = ChengeBoolean(source.Entry)
                .ServerType = "ActiveDirectory"
                .ServerName = source.ActiveDirectoryDomain
                .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
                SetEditFlag(cAuthServerInfo.EditFlag)
            End With
            Return cAuthServerInfo
        End Function


        ''' <summary>
        ''' EditFlagの設定
        ''' </summary>
        ''' <param name="enmEditFlag">設定対象</param>
        ''' <remarks></remarks>
        Private Shared Sub SetEditFlag(ByRef enmEditFlag As DataObjectV42.Device.Common.CEnumDefine.EEditFlag)
            ' Only Deleted is changed, to Appended, and every other value passes through
            ' unchanged.
            Select Case enmEditFlag
                Case DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Deleted
                    enmEditFlag = DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Appended
            End Select

        End Sub
    End Class
#End Region
#End Region
End Namespace
