' Copies a V67 authentication setting into a V53 one section by section: common mode, auth mode
' with its server settings and domain list, track mode, then the public user setting.
' CConvertDevice calls it with dest set to Nothing and passes IsNeedTrack from the app option's
' user-select choice. ConvertList handles one Active Directory domain entry for the domain list
' loop.
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine

Namespace V67toV53.UserAuth
    ''' <summary>
    ''' Builds V53 authentication settings from V67. Most fields are copied as they are, while
    ''' AuthType, TrackType and the server function limits are mapped.
    ''' </summary>
    Public Class CAuthSetting

#Region " Constructor - Destructor "

#End Region

#Region " Public Methods "

        '-------------------------------------------------------------------------------
        ' 機能：Convert AuthSetting object from V67 -> V53
        '-------------------------------------------------------------------------------
        Public Shared Function ConvertItem(ByVal source As DataObjectV67.Device.UserAuth.CAuthSetting _
                                        , ByRef dest As DataObjectV53.Device.UserAuth.CAuthSetting _
                                        , ByVal IsNeedTrack As Boolean _
                                        ) As DataObjectV53.Device.UserAuth.CAuthSetting

            ' Used only as the loop counter for the Active Directory domain list.
            Dim index As Integer = 0

            ' dest is ByRef, so a newly created object is also returned through the caller's
            ' variable. When a dest is supplied, it is overwritten in place, and members not
            ' written below keep their existing values.
            If dest Is Nothing Then
                dest = New DataObjectV53.Device.UserAuth.CAuthSetting()
            End If

            With dest

                ' The nested objects on both source and dest are read and written without null
                ' checks, so every one of them must already exist or a NullReferenceException is
                ' raised.
                With .CommonMode
                    .LimitAction = source.CommonMode.LimitAction
                    .IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn
                    .IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn
                End With

                With .AuthMode
                    ' If already v53, maybe 'AuthType' already changed to RefDevice. So just need convert 'Device'
                    If source.AuthMode.AuthType = "DeviceAndServer" Then
                        .AuthType = source.AuthMode.AuthType
                    ElseIf source.AuthMode.AuthType = "DeviceAndExtServer" Then
                        ' Only "DeviceAndExtServer" is renamed, to "Device". "DeviceAndServer" and
                        ' any other value, such as one already in V53 form, are copied unchanged.
                        .AuthType = "Device"
                    Else
                        .AuthType = source.AuthMode.AuthType
                    End If
                    .IsListOn = source.AuthMode.IsListOn

                    .AssignedAuthUser = source.AuthMode.AssignedAuthUser
                    .IsPublicUser = source.AuthMode.IsPublicUser
                    .IsBoxAdmin = source.AuthMode.IsBoxAdmin

                    ' ###### ServerSettingのコピー
                    With .ServerSetting

                        ' The server type and the domain, tree and password fields are copied
                        ' verbatim, with no value mapping.
                        .ServerType = source.AuthMode.ServerSetting.ServerType

                        .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
                        .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
                        .NdsTree = source.AuthMode.ServerSetting.NdsTree
                        .NdsContext = source.AuthMode.ServerSetting.NdsContext
                        .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword
                        .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain

                        ' Since m69 Device ADDomain[99]-> V53ADDomain[100], so need convert
                        .ActiveDirectoryDomainInfoList = New CActiveDirectoryDomainInfoList
                        ' The V53 list is replaced by a new one and filled entry by entry through
                        ' ConvertList, so the V53 list ends with exactly as many entries as the
                        ' V67 one. With an empty source the range 0 To -1 runs no iterations. A
                        ' source list of Nothing raises an exception here.
                        For index = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                            .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(index)))
                        Next


                        ' The Boolean server limits are copied first. Print, PrintSend, Copy, Scan
                        ' and FaxSend are then overwritten just below from the string-valued
                        ' fields.
                        With .FunctionLimit
                            .IsEnablePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint
                            .IsEnableScan = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan
                            .IsEnablePrintSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend
                            .IsEnableCopy = source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy
                            .IsEnableFaxSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend
                            .IsEnableBox = source.AuthMode.ServerSetting.FunctionLimit.IsEnableBox
                            .IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb
                            .EnableAddressManualInput = source.AuthMode.ServerSetting.FunctionLimit.EnableAddressManualInput
                            .IsEnableAuthDevice = source.AuthMode.ServerSetting.FunctionLimit.IsEnableAuthDevice
                            ' If m69 increase new parameters, need kept the sourceData
                            .IsEnableMobilePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnableMobilePrint
                            .IsEnableUsbRead = source.AuthMode.ServerSetting.FunctionLimit.IsEnableUsbRead
                            .IsEnableWebBrowser = source.AuthMode.ServerSetting.FunctionLimit.IsEnableWebBrowser

                            ' Each string limit maps to a Boolean: only "Off" gives False, and
                            ' every other value, including "BlackOnly" or Nothing, gives True. For
                            ' example, an EnableCopy2 of "BlackOnly" yields IsEnableCopy = True,
                            ' whatever the V67 IsEnableCopy was.
                            Dim FuncLimts As DataObjectV67.Device.UserAuth.Parameter.CFunctionLimit
                            FuncLimts = source.AuthMode.ServerSetting.FunctionLimit
                            '================================================
                            If (FuncLimts.EnablePrint2 = "Off") Then
                                ' The full path dest.AuthMode.ServerSetting.FunctionLimit is the
                                ' same object the enclosing With block targets.
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = False
                            Else
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = True
                            End If
                            If (FuncLimts.EnablePrintSend2 = "Off") Then
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = False
                            Else
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = True
                            End If
                            If (FuncLimts.EnableCopy2 = "Off") Then
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = False
                            Else
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = True
                            End If
                            If (FuncLimts.EnableScan2 = "Off") Then
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = False
                            Else
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = True
                            End If
                            If (FuncLimts.EnableFaxSend2 = "Off") Then
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = False
                            Else
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = True
                            End If
                        End With
                    End With
                End With

                ' ########### 未使用設定となった内容を無効化
                With .TrackMode
                    ' The V67 TrackType is copied, and only "UserSelect" is then replaced. It
                    ' becomes "OnWithUserAuthentication" when IsNeedTrack is True and "None"
                    ' otherwise. Every other value passes through unchanged.
                    .TrackType = source.TrackMode.TrackType
                    If .TrackType = "UserSelect" Then
                        If IsNeedTrack Then
                            .TrackType = "OnWithUserAuthentication"
                        Else
                            .TrackType = "None"
                        End If

                    End If
                End With

                ' The public user identity, including the password and its overwrite flag, is
                ' copied field by field.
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


                    ' ############ 配下のパスワード情報が隠蔽の可能性があるためコピー
                    With .TotalPrint
                        ' The total, black-and-white and colour print counters and the colour send
                        ' flag are copied as they are, with no monochrome handling at this level.
                        .Limit = source.PublicUserSetting.TotalPrint.Limit
                        .IsLimitOn = source.PublicUserSetting.TotalPrint.IsLimitOn
                    End With

                    With .BwPrint
                        .IsLimitOn = source.PublicUserSetting.BwPrint.IsLimitOn
                        .IsPrint = source.PublicUserSetting.BwPrint.IsPrint
                        .Limit = source.PublicUserSetting.BwPrint.Limit
                    End With

                    With .ColorPrint
                        .IsLimitOn = source.PublicUserSetting.ColorPrint.IsLimitOn
                        .IsPrint = source.PublicUserSetting.ColorPrint.IsPrint
                        .Limit = source.PublicUserSetting.ColorPrint.Limit
                    End With

                    With .ColorSend
                        .IsSend = source.PublicUserSetting.ColorSend.IsSend
                    End With

                    ' ##### 公開ユーザー、公開グループの変換
                    With .FunctionLimit
                        ' Unlike the server limits above, the public user limits are copied
                        ' verbatim as strings, with no "Off" test.
                        .EnablePrint = source.PublicUserSetting.FunctionLimit.EnablePrint
                        .EnableScan = source.PublicUserSetting.FunctionLimit.EnableScan
                        .EnablePrintSend = source.PublicUserSetting.FunctionLimit.EnablePrintSend
                        .EnableCopy = source.PublicUserSetting.FunctionLimit.EnableCopy
                        .EnableFaxSend = source.PublicUserSetting.FunctionLimit.EnableFaxSend
                        .IsEnableBox = source.PublicUserSetting.FunctionLimit.IsEnableBox
                        .EnableAddressManualInput = source.PublicUserSetting.FunctionLimit.EnableAddressManualInput

                        ' If m69 increase new parameters
                        .IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb
                        .IsEnableAuthDevice = source.PublicUserSetting.FunctionLimit.IsEnableAuthDevice
                        ' If m69 increase new parameters
                        .IsEnableMobilePrint = source.PublicUserSetting.FunctionLimit.IsEnableMobilePrint
                        .IsEnableUsbRead = source.PublicUserSetting.FunctionLimit.IsEnableUsbRead
                        .IsEnableWebBrowser = source.PublicUserSetting.FunctionLimit.IsEnableWebBrowser
                    End With

                End With
            End With

            Return dest
        End Function

        ''' <summary>
        ''' Builds a new V53 domain entry from one V67 entry. Index is copied as it is, so entries
        ''' are not renumbered when the list size differs between versions.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As DataObjectV67.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As CActiveDirectoryDomainInfo
            Dim dest As CActiveDirectoryDomainInfo = New CActiveDirectoryDomainInfo()
            With dest
                .Index = source.Index
                .Entry = source.Entry
                .ActiveDirectoryDomain = source.ActiveDirectoryDomain
            End With
            Return dest
        End Function

#End Region

    End Class

End Namespace
