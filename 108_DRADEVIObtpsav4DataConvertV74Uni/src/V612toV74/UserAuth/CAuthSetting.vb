' Converts the device's user authentication settings from V612 to V74. ConvertItem fills a
' destination object section by section: common mode, authentication mode with its server settings
' and function limits, track mode, and the public user. Most members are copied one to one, but
' three are rewritten on the way. These are a combined device-and-server auth type, the server
' function limits taken from text switches, and the track type UserSelect. ConvertList turns one
' domain entry into its V74 form for the server's domain list.
Imports DataObjectV74 = DRADEVIO.bt.psa.v4.DataObjectV74
Imports DataObjectV612 = DRADEVIO.bt.psa.v4.DataObjectV612

Namespace V612toV74.UserAuth
    ''' <summary>
    ''' 機器設定情報-認証設定クラス
    ''' </summary>
    ''' <remarks>
    ''' </remarks>
    ''' <History>
    ''' 2014.04.15 V5.0対応
    ''' </History>
    Public Class CAuthSetting


        ''' <summary>
        '''機器設定-認証設定項目の内容をコピーする
        ''' </summary>
        ''' <param name="source">コピー元データ設定情報</param>
        ''' <param name="dest">コピー先データ設定情報</param>
        ''' <param name="IsNeedTrack">UserSelectを部門管理有効として変換するかどうか</param>
        ''' <returns>コピー済みデータ設定情報</returns>
        Public Shared Function ConvertItem(ByVal source As DataObjectV612.Device.UserAuth.CAuthSetting, _
                                           ByRef dest As DataObjectV74.Device.UserAuth.CAuthSetting, ByVal IsNeedTrack As Boolean _
                                           ) As DataObjectV74.Device.UserAuth.CAuthSetting


	        ' Counter is used only by the domain list loop below.
	        Dim Counter As Integer = 0

            ' A dest of Nothing is replaced by a new object, and because dest is ByRef the
            ' caller's variable receives it. CConvertDevice passes Nothing here.
            If dest Is Nothing Then : dest = New DataObjectV74.Device.UserAuth.CAuthSetting : End If

            ' 上位クラスの必要項目を埋める
			With dest
				' CommonMode, AuthMode and the later sections are written in place on the objects
				' dest already holds, not replaced.
				With .CommonMode
					.LimitAction = source.CommonMode.LimitAction
					.IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn
					.IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn
				End With
				With .AuthMode

					' The V74 side never receives DeviceAndServer here. When the source uses it,
					' the source's DefaultAuthType is stored instead: with DefaultAuthType holding
					' some type T, the result is T. Any other auth type is copied as it is.
					If source.AuthMode.AuthType = "DeviceAndServer" Then
						.AuthType = source.AuthMode.DefaultAuthType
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

                        ' The domain list is always a new list, so entries in a reused dest are
                        ' discarded. Each source entry is mapped by ConvertList in order, and an
                        ' empty source list leaves it empty.
                        .ActiveDirectoryDomainInfoList = New DataObjectV74.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList()
                        For Counter = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                            .ActiveDirectoryDomainInfoList.Add(CAuthSetting.ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(Counter)))
                        Next

                        ' These Boolean copies set all fourteen limits first, and five of them are
                        ' overwritten right after.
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
                            .IsEnableMobilePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnableMobilePrint
                            .IsEnableUsbRead = source.AuthMode.ServerSetting.FunctionLimit.IsEnableUsbRead
                            .IsEnableWebBrowser = source.AuthMode.ServerSetting.FunctionLimit.IsEnableWebBrowser
                            .IsEnableFileUpload = source.AuthMode.ServerSetting.FunctionLimit.IsEnableFileUpload
                            .IsEnableFileDownload = source.AuthMode.ServerSetting.FunctionLimit.IsEnableFileDownload

                        End With
                        ' The text switches decide the final value of the print, print send, copy,
                        ' scan and fax send limits, so this block must stay after the Boolean
                        ' copies. Only the exact text Off gives False; any other value gives True.
                        ' For example, EnableCopy2 = Off with IsEnableCopy True ends as False.
                        With source.AuthMode.ServerSetting.FunctionLimit
                            If .EnablePrint2 = "Off" Then
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = False
                            Else
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = True
                            End If
                            If .EnablePrintSend2 = "Off" Then
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = False
                            Else
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = True
                            End If
                            If .EnableCopy2 = "Off" Then
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = False
                            Else
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = True
                            End If
                            If .EnableScan2 = "Off" Then
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = False
                            Else
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = True
                            End If
                            If .EnableFaxSend2 = "Off" Then
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = False
                            Else
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = True
                            End If
                        End With
                        End With
				End With

				'In the version between the 4.0 and 5.0 the <TrackType> has 'UserSelect' value,
				'in the version from 5.0 <TrackType> has 'OnWithUserAuthentication','OffWithUserAuthentication' or 'None' values
				'To be compatible with latter versions the 'UserSelect' need to be updated to a new values
				With .TrackMode
					' The source value is copied first and then tested on the destination, so only
					' the single value UserSelect is rewritten and every other track type passes
					' through.
					.TrackType = source.TrackMode.TrackType

                    If .TrackType = "UserSelect" Then
                        ' IsNeedTrack comes from the caller. For UserSelect, True yields
                        ' OnWithUserAuthentication and False yields None.
                        If IsNeedTrack Then : .TrackType = "OnWithUserAuthentication" : Else : .TrackType = "None" : End If
                    End If
                End With

				'2014.04.10 V5.0対応
				With .PublicUserSetting
					' The public user is copied field by field with no conversion, including the
					' password as stored and the track identity it is assigned to.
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
					' The three print quotas copy each limit value and its switch unchanged, so a
					' total limit of 500 with IsLimitOn True stays 500 and True.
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
                    ' Only IsSend of ColorSend is carried over; any other member keeps the value
                    ' dest already had.
                    .ColorSend.IsSend = source.PublicUserSetting.ColorSend.IsSend

                    ' Unlike the server-side limits above, these values are copied as they are,
                    ' without the Off test.
                    With .FunctionLimit
                        .EnablePrint = source.PublicUserSetting.FunctionLimit.EnablePrint
                        .EnableScan = source.PublicUserSetting.FunctionLimit.EnableScan
                        .EnablePrintSend = source.PublicUserSetting.FunctionLimit.EnablePrintSend
                            .EnableCopy = source.PublicUserSetting.FunctionLimit.EnableCopy
                            .EnableFaxSend = source.PublicUserSetting.FunctionLimit.EnableFaxSend
                        .IsEnableBox = source.PublicUserSetting.FunctionLimit.IsEnableBox
                        .EnableAddressManualInput = source.PublicUserSetting.FunctionLimit.EnableAddressManualInput
                        .IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb
                        .IsEnableAuthDevice = source.PublicUserSetting.FunctionLimit.IsEnableAuthDevice
                        .IsEnableMobilePrint = source.PublicUserSetting.FunctionLimit.IsEnableMobilePrint
                        .IsEnableUsbRead = source.PublicUserSetting.FunctionLimit.IsEnableUsbRead
                        .IsEnableWebBrowser = source.PublicUserSetting.FunctionLimit.IsEnableWebBrowser
                        .IsEnableFileUpload = source.PublicUserSetting.FunctionLimit.IsEnableFileUpload
                        .IsEnableFileDownload = source.PublicUserSetting.FunctionLimit.IsEnableFileDownload
                    End With


				End With

			End With


			Return dest
		End Function

        ''' <summary>
        ''' Creates a new V74 domain entry from one source entry, copying its index, entry and
        ''' domain name. ConvertItem's loop calls it once per list element.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As DataObjectV612.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectV74.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            Return New DataObjectV74.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo With { _
                .Index = source.Index, _
                .Entry = source.Entry, _
                .ActiveDirectoryDomain = source.ActiveDirectoryDomain _
            }
        End Function
    End Class

End Namespace
