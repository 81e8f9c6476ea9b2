' Converts a V511s user-authentication setting into the V70 form. ConvertItem copies the common,
' authentication-mode, server, track and public-user settings field by field into dest, and calls
' ConvertList once per Active Directory domain entry. It also derives the V70 string fields
' EnablePrint2, EnableScan2, EnablePrintSend2, EnableCopy2 and EnableFaxSend2 from source
' booleans. For server function limits these depend only on the matching enable flag; for the
' public user they also depend on the color and black-and-white print and send flags.
Imports DRADEVIO.bt.psa.v4.DataObjectV70.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV70.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV511s.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV511s.Device.UserAuth.Parameter


Namespace V511stoV70.UserAuth
	Public Class CAuthSetting

		''' <summary>
		''' Fills dest, or a new instance when dest is Nothing, and returns it; because dest is
		''' ByRef, the caller's variable sees a created instance. Every nested object written here
		''' must already exist on dest: CommonMode, AuthMode, ServerSetting, FunctionLimit,
		''' TrackMode, PublicUserSetting and its limiters. Every source counterpart that is read
		''' must be non-null.
		''' </summary>
		Public Shared Function ConvertItem(ByVal source As DataObjectV511s.Device.UserAuth.CAuthSetting, ByRef dest As DataObjectV70.Device.UserAuth.CAuthSetting) As DataObjectV70.Device.UserAuth.CAuthSetting
			If dest Is Nothing Then
				dest = New DataObjectV70.Device.UserAuth.CAuthSetting()
			End If

			With dest
				'共通設定
				With .CommonMode
					.LimitAction = source.CommonMode.LimitAction
					.IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn
					.IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn
				End With
				'認証モード
				With .AuthMode
					.AuthType = source.AuthMode.AuthType
					.IsListOn = source.AuthMode.IsListOn
					.AssignedAuthUser = source.AuthMode.AssignedAuthUser
					.IsPublicUser = source.AuthMode.IsPublicUser
					.IsBoxAdmin = source.AuthMode.IsBoxAdmin

					'サーバー設定
					With .ServerSetting
						.ServerType = source.AuthMode.ServerSetting.ServerType
						.ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
						.NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
						.NdsTree = source.AuthMode.ServerSetting.NdsTree
						.NdsContext = source.AuthMode.ServerSetting.NdsContext
						.AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword
						.DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
						' The domain list is replaced with a new one before filling, so repeated
						' calls on the same dest do not accumulate entries. Entries keep source
						' order, and an empty source list leaves the new list empty.
						.ActiveDirectoryDomainInfoList = New DataObjectV70.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList
						For count As Integer = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
							.ActiveDirectoryDomainInfoList.Add(CAuthSetting.ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(count)))
						Next

						With .FunctionLimit
							'Xセリーズ(OneBox)では、FunctionLimitをXセリーズの内容から作成
							.IsEnablePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint
							.IsEnableScan = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan
							.IsEnablePrintSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend
							.IsEnableCopy = source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy
							.IsEnableFaxSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend
							.IsEnableBox = source.AuthMode.ServerSetting.FunctionLimit.IsEnableBox
							.IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb
							.IsEnableAddressManualInput = source.AuthMode.ServerSetting.FunctionLimit.IsEnableAddressManualInput
							.IsEnableAuthDevice = source.AuthMode.ServerSetting.FunctionLimit.IsEnableAuthDevice
							.IsEnableMobilePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnableMobilePrint
							.IsEnableUsbRead = source.AuthMode.ServerSetting.FunctionLimit.IsEnableUsbRead
							.IsEnableWebBrowser = source.AuthMode.ServerSetting.FunctionLimit.IsEnableWebBrowser
							' Server-side limits have only two outcomes per function: a true
							' enable flag gives "All" and false gives "Off", with no black-only
							' level. For example, IsEnableCopy = False sets EnableCopy2 to "Off".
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

					End With


				End With
				'トラック設定
				.TrackMode.TrackType = source.TrackMode.TrackType


				'パブリッシュ設定
				With .PublicUserSetting
					' Public-user identity fields, including Password and OverWritePassword, are
					' copied exactly as the source holds them.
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

					'トータルプリントリミッター
					.TotalPrint.Limit = source.PublicUserSetting.TotalPrint.Limit
					.TotalPrint.IsLimitOn = source.PublicUserSetting.TotalPrint.IsLimitOn
					'モノクロプリントリミッター
					.BwPrint.IsLimitOn = source.PublicUserSetting.BwPrint.IsLimitOn
					' These limiter flags are copied as is; the print levels derived below read
					' the same flags from source, not from dest.
					.BwPrint.IsPrint = source.PublicUserSetting.BwPrint.IsPrint
					.BwPrint.Limit = source.PublicUserSetting.BwPrint.Limit
					'カラープリントリミッター
					.ColorPrint.IsLimitOn = source.PublicUserSetting.ColorPrint.IsLimitOn
					.ColorPrint.IsPrint = source.PublicUserSetting.ColorPrint.IsPrint
					.ColorPrint.Limit = source.PublicUserSetting.ColorPrint.Limit
					'コンタレレスポンスリミッター
					.ColorSend.IsSend = source.PublicUserSetting.ColorSend.IsSend

					'機能制限設定
					With .FunctionLimit
						.IsEnablePrint = source.PublicUserSetting.FunctionLimit.IsEnablePrint
						.IsEnableScan = source.PublicUserSetting.FunctionLimit.IsEnableScan
						.IsEnablePrintSend = source.PublicUserSetting.FunctionLimit.IsEnablePrintSend
						.IsEnableCopy = source.PublicUserSetting.FunctionLimit.IsEnableCopy
						.IsEnableFaxSend = source.PublicUserSetting.FunctionLimit.IsEnableFaxSend
						.IsEnableBox = source.PublicUserSetting.FunctionLimit.IsEnableBox
						.IsEnableAddressManualInput = source.PublicUserSetting.FunctionLimit.IsEnableAddressManualInput
						.IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb
						.IsEnableAuthDevice = source.PublicUserSetting.FunctionLimit.IsEnableAuthDevice
						.IsEnableMobilePrint = source.PublicUserSetting.FunctionLimit.IsEnableMobilePrint
						.IsEnableUsbRead = source.PublicUserSetting.FunctionLimit.IsEnableUsbRead
						.IsEnableWebBrowser = source.PublicUserSetting.FunctionLimit.IsEnableWebBrowser
						' Disabled printing gives "Off". Enabled printing gives "All" when color
						' printing is allowed, and "BlackOnly" when only black-and-white printing
						' is allowed. If printing is enabled but neither ColorPrint.IsPrint nor
						' BwPrint.IsPrint is true, no branch assigns, so EnablePrint2 keeps the
						' value dest already had. Example: IsEnablePrint True, ColorPrint.IsPrint
						' False and BwPrint.IsPrint True give "BlackOnly".
						If source.PublicUserSetting.FunctionLimit.IsEnablePrint = True Then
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

						' Print-send follows the same three-way rule as print, using the same
						' ColorPrint and BwPrint flags. It likewise leaves the value unchanged
						' when both flags are false.
						If source.PublicUserSetting.FunctionLimit.IsEnablePrintSend = True Then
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

						' Scan depends on ColorSend.IsSend rather than the print flags and has no
						' unassigned case. Enabled scanning without color sending becomes
						' "BlackOnly", e.g. IsEnableScan True with IsSend False.
						If source.PublicUserSetting.FunctionLimit.IsEnableScan = True Then
							If source.PublicUserSetting.ColorSend.IsSend = True Then
								.EnableScan2 = "All"
							Else
								.EnableScan2 = "BlackOnly"
							End If
						Else
							.EnableScan2 = "Off"
						End If

						' Copy uses the print flags, not the send flag. It has the same
						' unchanged-value case as print when neither color nor black-and-white
						' printing is allowed.
						If source.PublicUserSetting.FunctionLimit.IsEnableCopy = True Then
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

						' Fax send mirrors scan: it depends on ColorSend.IsSend and falls back to
						' "BlackOnly" whenever it is enabled without color sending.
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
				End With

			End With

			Return dest
		End Function

		''' <summary>
		''' Builds a new V70 domain entry from one source entry by copying Index, Entry and the
		''' domain name. ConvertItem calls it once per list item, and it needs a non-null source.
		''' </summary>
		Public Shared Function ConvertList(ByVal source As DataObjectV511s.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectV70.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
			Dim istn As New DataObjectV70.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

			istn.Index = source.Index
			istn.Entry = source.Entry
			istn.ActiveDirectoryDomain = source.ActiveDirectoryDomain

			Return istn
		End Function

	End Class


End Namespace
