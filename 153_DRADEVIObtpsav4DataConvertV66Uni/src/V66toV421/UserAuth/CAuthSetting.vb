' Converts user authentication settings from V66 to V421. ConvertItem fills a target supplied by
' the caller, or a new one, section by section: common mode, auth mode with its server settings,
' track mode and the public user. It uses ConvertList to rebuild each directory domain entry. Most
' fields are copied as they stand, but several are translated: combined auth types are narrowed,
' the "UserSelect" track type is resolved by a caller flag, and the V66 string-valued function
' limits override the boolean ones. For the public user, those strings also decide the print and
' color-send permissions.
Imports DRADEVIO.bt.psa.v4.DataConvertV66.UnityToUnity.V66toV421.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV421

Namespace V66toV421.UserAuth
	''' <summary> AuthSettingコンバート処理
	''' </summary>
	''' <remarks>
	''' </remarks>
	Public Class CAuthSetting
		''' <summary>
		''' AuthSettingコンバート処理
		''' </summary>
		''' <param name="source">変換元(V66)AuthSettingオブジェクト</param>
		''' <param name="dest">変換先(V421)AuthSettingオブジェクト</param>
		''' <returns>変換先データ(V421)AuthSettingオブジェクト</returns>
		''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As v4.DataObjectV66.Device.UserAuth.CAuthSetting, _
                                           ByRef dest As v4.DataObjectV421.Device.UserAuth.CAuthSetting, _
                                           ByVal IsNeedTrack As Boolean) As v4.DataObjectV421.Device.UserAuth.CAuthSetting
            Dim index As Integer = 0

            ' Because dest is ByRef, a target created here also replaces the caller's variable.
            ' The device-data conversion passes Nothing, so it always gets a new object.
            If dest Is Nothing Then
                dest = New v4.DataObjectV421.Device.UserAuth.CAuthSetting
            End If
            With dest
                ' CommonMode, AuthMode, TrackMode and PublicUserSetting are written into in place
                ' and never created here, so the target must already carry them.
                With .CommonMode
                    .LimitAction = source.CommonMode.LimitAction
                    .IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn
                    .IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn
                End With
                With .AuthMode
                    ' Combined auth types are narrowed to a single type. "DeviceAndServer" takes
                    ' whatever DefaultAuthType holds, and "DeviceAndExtServer" always becomes
                    ' "Device". Any other value, for example "Device", is copied unchanged.
                    If source.AuthMode.AuthType = "DeviceAndServer" Then
                        .AuthType = source.AuthMode.DefaultAuthType
                    ElseIf source.AuthMode.AuthType = "DeviceAndExtServer" Then
                        .AuthType = "Device"
                    Else
                        .AuthType = source.AuthMode.AuthType
                    End If
                    .IsListOn = source.AuthMode.IsListOn
                    .AssignedAuthUser = source.AuthMode.AssignedAuthUser
                    .IsPublicUser = source.AuthMode.IsPublicUser
                    .IsBoxAdmin = source.AuthMode.IsBoxAdmin
                    With .ServerSetting
                        .ServerType = source.AuthMode.ServerSetting.ServerType
                        .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
                        .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
                        .NdsTree = source.AuthMode.ServerSetting.NdsTree
                        .NdsContext = source.AuthMode.ServerSetting.NdsContext
                        .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword
                        .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
                        ' The domain list is replaced with a new one, so entries already on dest
                        ' are dropped. Each source entry is then converted in order through
                        ' ConvertList, and an empty source list leaves the new list empty.
                        .ActiveDirectoryDomainInfoList = New DataObjectV421.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList
                        For index = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                            .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(index)))
                        Next
                        ' For print, scan, print-send, copy and fax-send, these copies are
                        ' provisional, because the block below overwrites each one from the
                        ' matching string value. Only box, scan-to-USB and manual address input
                        ' keep the copied booleans.
                        With .FunctionLimit   'SetからCopyに！
                            .IsEnablePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint
                            .IsEnableScan = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan
                            .IsEnablePrintSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend
                            .IsEnableCopy = source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy
                            .IsEnableFaxSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend
                            .IsEnableBox = source.AuthMode.ServerSetting.FunctionLimit.IsEnableBox
                            .IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb
                            .IsEnableAddressManualInput = source.AuthMode.ServerSetting.FunctionLimit.IsEnableAddressManualInput

                            With source.AuthMode.ServerSetting.FunctionLimit

                                '(V66) 非適用時はとりあえず有効としておく
                                If .EnablePrint2 = "Off" Then
                                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = False
                                Else
                                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = True
                                End If

                                '(V66) 非適用時はとりあえず有効としておく
                                If .EnablePrintSend2 = "Off" Then
                                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = False
                                Else
                                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = True
                                End If

                                '(V66) 非適用時はとりあえず有効としておく
                                If .EnableCopy2 = "Off" Then
                                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = False
                                Else
                                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = True
                                End If

                                '(V66) 非適用時はとりあえず有効としておく
                                If .EnableScan2 = "Off" Then
                                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = False
                                Else
                                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = True
                                End If

                                '(V66) 非適用時はとりあえず有効としておく
                                If .EnableFaxSend2 = "Off" Then
                                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = False
                                Else
                                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = True
                                End If

                            End With

                        End With
                    End With
                End With
                With .TrackMode
                    .TrackType = source.TrackMode.TrackType
                    ' The type is copied first, and only "UserSelect" is rewritten. For example,
                    ' "UserSelect" with IsNeedTrack True becomes "OnWithUserAuthentication", and
                    ' with False becomes "None". Every other track type passes through unchanged.
                    If .TrackType = "UserSelect" Then
                        If IsNeedTrack = True Then
                            .TrackType = "OnWithUserAuthentication"
                        Else
                            .TrackType = "None"
                        End If
                    End If
                End With
                With .PublicUserSetting
                    .AuthNo = source.PublicUserSetting.AuthNo
                    .UserType = source.PublicUserSetting.UserType
                    .Address = source.PublicUserSetting.Address
                    .UserName = source.PublicUserSetting.UserName
                    ' The overwrite flag and the password are carried over exactly as stored in
                    ' V66, with no transformation.
                    .OverWritePassword = source.PublicUserSetting.OverWritePassword
                    .Password = source.PublicUserSetting.Password
                    .TargetTrackType = source.PublicUserSetting.TargetTrackType
                    .TrackID = source.PublicUserSetting.TrackID
                    .TrackName = source.PublicUserSetting.TrackName
                    .IconID = source.PublicUserSetting.IconID
                    ' Limit and IsLimitOn survive exactly as copied here. The IsPrint flags of
                    ' BwPrint and ColorPrint, and IsSend of ColorSend, are later overwritten from
                    ' the string function limits.
                    With .TotalPrint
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
                    ' As in the server setting, the five booleans copied here for print, scan,
                    ' print-send, copy and fax-send are replaced below from their string values.
                    ' Box, address manual input and scan-to-USB keep the copied values.
                    With .FunctionLimit    'Setを削除しCopyに！
                        .IsEnablePrint = source.PublicUserSetting.FunctionLimit.IsEnablePrint
                        .IsEnableScan = source.PublicUserSetting.FunctionLimit.IsEnableScan
                        .IsEnablePrintSend = source.PublicUserSetting.FunctionLimit.IsEnablePrintSend
                        .IsEnableCopy = source.PublicUserSetting.FunctionLimit.IsEnableCopy
                        .IsEnableFaxSend = source.PublicUserSetting.FunctionLimit.IsEnableFaxSend
                        .IsEnableBox = source.PublicUserSetting.FunctionLimit.IsEnableBox
                        .IsEnableAddressManualInput = source.PublicUserSetting.FunctionLimit.IsEnableAddressManualInput
                        .IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb

                        With source.PublicUserSetting.FunctionLimit
                            '(V66) 非適用時はとりあえず有効としておく
                            If .EnablePrint2 = "Off" Then
                                dest.PublicUserSetting.FunctionLimit.IsEnablePrint = False
                            Else
                                dest.PublicUserSetting.FunctionLimit.IsEnablePrint = True
                            End If

                            '(V66) 非適用時はとりあえず有効としておく
                            If .EnablePrintSend2 = "Off" Then
                                dest.PublicUserSetting.FunctionLimit.IsEnablePrintSend = False
                            Else
                                dest.PublicUserSetting.FunctionLimit.IsEnablePrintSend = True
                            End If

                            '(V66) 非適用時はとりあえず有効としておく
                            If .EnableCopy2 = "Off" Then
                                dest.PublicUserSetting.FunctionLimit.IsEnableCopy = False
                            Else
                                dest.PublicUserSetting.FunctionLimit.IsEnableCopy = True
                            End If

                            '(V66) 非適用時はとりあえず有効としておく
                            If .EnableScan2 = "Off" Then
                                dest.PublicUserSetting.FunctionLimit.IsEnableScan = False
                            Else
                                dest.PublicUserSetting.FunctionLimit.IsEnableScan = True
                            End If

                            '(V66) 非適用時はとりあえず有効としておく
                            If .EnableFaxSend2 = "Off" Then
                                dest.PublicUserSetting.FunctionLimit.IsEnableFaxSend = False
                            Else
                                dest.PublicUserSetting.FunctionLimit.IsEnableFaxSend = True
                            End If

                            ' Derives print permission from the print, print-send and copy
                            ' strings, checked in this order. Any "All" enables both. Otherwise,
                            ' any "BlackOnly" enables black-and-white only. Otherwise both are
                            ' disabled. For example, Print "Off",
                            ' PrintSend "Off" and Copy "BlackOnly" gives black-and-white True and
                            ' color False, while all three "Off" gives color and black-and-white
                            ' False.
                            If (.EnablePrint2 = "All") OrElse (.EnablePrintSend2 = "All") OrElse (.EnableCopy2 = "All") Then
                                ' Every branch of this check assigns both flags, so the IsPrint
                                ' values copied earlier from BwPrint and ColorPrint never reach
                                ' the result.
                                dest.PublicUserSetting.ColorPrint.IsPrint = True
                                dest.PublicUserSetting.BwPrint.IsPrint = True
                            ElseIf (.EnablePrint2 = "BlackOnly") OrElse (.EnablePrintSend2 = "BlackOnly") OrElse (.EnableCopy2 = "BlackOnly") Then
                                dest.PublicUserSetting.ColorPrint.IsPrint = False
                                dest.PublicUserSetting.BwPrint.IsPrint = True
                            Else
                                dest.PublicUserSetting.ColorPrint.IsPrint = False
                                dest.PublicUserSetting.BwPrint.IsPrint = False
                            End If

                            ' Color send is turned off only when both scan and fax-send are
                            ' exactly "Off". For example, scan "Off" with fax-send "All" still
                            ' gives True. Either way, this replaces the IsSend value copied from
                            ' ColorSend earlier.
                            If (.EnableScan2 = "Off") AndAlso (.EnableFaxSend2 = "Off") Then
                                dest.PublicUserSetting.ColorSend.IsSend = False
                            Else
                                dest.PublicUserSetting.ColorSend.IsSend = True
                            End If

                        End With
                    End With
                End With
            End With
            Return dest
        End Function


		''' <summary>
		''' Builds a new V421 domain entry and copies Index, Entry and ActiveDirectoryDomain
		''' unchanged. ConvertItem calls it once per entry when rebuilding the server setting's
		''' domain list.
		''' </summary>
		Public Shared Function ConvertList(ByVal source As v4.DataObjectV66.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As v4.DataObjectV421.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

			Dim dest As New v4.DataObjectV421.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
			With dest
				.Index = source.Index
				.Entry = source.Entry
				.ActiveDirectoryDomain = source.ActiveDirectoryDomain
			End With
			Return dest

		End Function
    End Class
End Namespace
