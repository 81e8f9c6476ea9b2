' Converts version 3.2 device data objects into their version 5.3 counterparts. DevicetoV53 copies
' the identity fields of one device. DataDatatoV53 builds a new device-data object and passes the
' address-book abbreviations, the authentication settings, the user list and the tracking list to
' the converters in the Address and UserAuth namespaces. CCommon holds the two helpers those
' converters call: one maps the edit-flag enumeration between versions, and one turns setting
' strings into Booleans.
Option Strict On
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption
Imports CConvertAddress = DRADEVIO.bt.psa.v4.DataConvertV65.UnityToUnity.V32toV53.Address
Imports CConvertUserAuth = DRADEVIO.bt.psa.v4.DataConvertV65.UnityToUnity.V32toV53.UserAuth


Namespace V32toV53

	''' <summary>
	'''     Device情報に関するデータオブジェクト間のコンバートを担当するクラス
	''' </summary>
	''' <remarks></remarks>
	Public Class CConvertDevice
		''' <summary>
		''' Ver3.2のデータオブジェクト(Device)からVer5.3のデータオブジェクト(Device)に変換する
		''' </summary>
		''' <param name="_Device">変換元(Ver3.2)</param>
		''' <returns>Ver5.3</returns>
		''' <remarks></remarks>
		Public Shared Function DevicetoV53(ByVal _Device As V3.DataObjectV32.CDevice) As V4.DataObjectV53.CDevice
			' V5.3 インスタンス生成
			Dim objRet As New V4.DataObjectV53.CDevice
			' 項目コピー
			With objRet
				' Each field is assigned straight across with no conversion; a Nothing _Device
				' throws NullReferenceException at this first read.
				.FWVersion = _Device.FWVersion
				.HostAddress = _Device.HostAddress
				.MacAddress = _Device.MacAddress
				.ModelName = _Device.ModelName
				.SysName = _Device.SysName
				.SysObjectId = _Device.SysObjectId
			End With
			Return objRet
		End Function

		''' <summary>
		'''     Ver3.2のデータオブジェクト(DeviceData)からVer5.3のデータオブジェクト(DeviceData)に変換する
		''' </summary>
		''' <param name="source">Ver3.2(DeviceData)</param>
		''' <param name="oAppOption">アプリケーションオプション</param>
		''' <returns>Ver5.3(DeviceData)</returns>
		''' <remarks>Ver3.2 → Ver5.3</remarks>
		Public Shared Function DataDatatoV53(ByVal source As V3.DataObjectV32.Device.CDeviceData, ByVal oAppOption As CAppOption) As V4.DataObjectV53.Device.CDeviceData
			' 新規インスタンス生成
			Dim Dest = New V4.DataObjectV53.Device.CDeviceData

			' アドレス帳設定の作成
			Dest.Address = New V4.DataObjectV53.Device.CAddress
			' The Address object is always created, so callers can rely on Dest.Address being set;
			' AbbrCollection is filled only when both the source address and its collection exist,
			' otherwise it keeps the value the new CAddress starts with.
			If source.Address Is Nothing OrElse source.Address.AbbrCollection Is Nothing Then
			Else
				' 連絡先の設定を実行
				Dest.Address.AbbrCollection = CConvertAddress.CAbbr.CreateCollection(source.Address.AbbrCollection)
			End If

			' ユーザー認証情報の作成
			If source.Authentication Is Nothing Then
				' null対応
			Else
				' Unlike Address, Authentication is assigned only when the source has one;
				' AuthSetting is given Nothing as dest, so ConvertItem creates a fresh object for
				' it.
				Dest.Authentication = New V4.DataObjectV53.Device.CAuthentication
				' ユーザー認証設定の作成
				Dest.Authentication.AuthSetting =
					CConvertUserAuth.CAuthSetting.ConvertItem(source.Authentication.AuthSetting, Nothing)

				' ユーザー情報の生成
				If source.Authentication.UserCollection Is Nothing Then
				Else
					' ユーザー情報の設定を実行
					Dest.Authentication.UserCollection = CConvertUserAuth.CUser.CreateCollection(source.Authentication.UserCollection, oAppOption)
				End If

				' 追加認証情報の生成
				If source.Authentication.TrackCollection Is Nothing Then
				Else
					' 追加認証リスト設定の実行
					Dest.Authentication.TrackCollection = CConvertUserAuth.CTrack.CreateCollection(source.Authentication.TrackCollection)
				End If
			End If

			Return Dest
		End Function

	End Class
End Namespace

Namespace V32toV53.Common
	''' <summary>
	''' 共通コンバートクラス
	''' </summary>
	''' <remarks></remarks>
	Public Class CCommon
		''' <summary>
		''' 編集区分変換 Ver3.2 -> Ver5.3
		''' </summary>
		''' <param name="objEditFlag">編集区分(Ver3.2)</param>
		''' <returns>編集区分(Ver5.3)</returns>
		''' <remarks></remarks>
		Public Shared Function GetEditFlag(ByVal objEditFlag As V3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag) As V4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag
			' Each of the seven listed 3.2 edit flags maps to the 5.3 member of the same name.
			Select Case objEditFlag
				Case V3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Modified
					Return V4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Modified

				Case V3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Appended
					Return V4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Appended

				Case V3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Deleted
					Return V4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Deleted

				Case V3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Registered
					Return V4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Registered

				Case V3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.NotRegistered
					Return V4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.NotRegistered

				Case V3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.OnError
					Return V4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.OnError

				Case V3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
					Return V4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate

				Case Else
					' Exit Function without a Return yields the function's default value, the
					' enumeration member whose value is zero, for any 3.2 flag not listed.
					Exit Function
			End Select
		End Function

		''' <summary>
		''' Used by the converters wherever a 3.2 setting string becomes a 5.3 Boolean.
		''' </summary>
		Public Shared Function ChengeBoolean(strParam As String) As Boolean
			' In Visual Basic a Nothing string compares equal to "", so both Nothing and the empty
			' string give False without reaching CBool.
			If strParam = "" Then
				Return False
			Else
				' CBool accepts "True"/"False" and numeric strings (zero gives False, any other
				' number True); other text throws InvalidCastException.
				Return CBool(strParam)
			End If
		End Function

	End Class
End Namespace
