' Builds V3.4 device objects from V3.45 ones by copying fields and passing nested parts to the
' sibling V345toV34 converters. DeviceToV34 copies the six identity fields of a device one to one.
' DataDataToV34 creates fresh V3.4 device data and always gives it an address section. It fills
' the address abbreviations and the authentication section only from the parts the source actually
' has, handing each list to the CreateCollection or ConvertItem of the matching converter.
Option Strict On
Option Explicit On
Option Infer Off

Namespace V345toV34

	Public Class CConvertDevice

		''' <summary>
		''' ＤＴＯ（詳細）をＶ34に変換する
		''' </summary>
		''' <param name="_Device">DTO（詳細）</param>
		''' <returns>Ｖ34</returns>
		''' <remarks></remarks>
		''' <history>	2013/04/xx	Create
		''' 			01.00.01	Support UnityV1.0NewRequirement(No.12)
		''' </history>
		Public Shared Function DeviceToV34(ByVal _Device As DataObjectV345.CDevice) _
																		As DataObjectV34.CDevice
			' A new V3.4 object is built on every call, and a Nothing _Device throws
			' NullReferenceException at the first property read.
			Dim rtn As New DataObjectV34.CDevice

			' 機器情報の変換
			rtn.FWVersion = _Device.FWVersion
			rtn.HostAddress = _Device.HostAddress
			rtn.MacAddress = _Device.MacAddress
			rtn.ModelName = _Device.ModelName
			rtn.SysName = _Device.SysName
			rtn.SysObjectId = _Device.SysObjectId

			Return rtn
		End Function

		''' <summary>
		''' Device変換
		''' </summary>
		''' <param name="source">コピー元となるDeviceDataのデータ(V34)</param>
		''' <returns>変換後オブジェクト</returns>
		''' <remarks></remarks>
		''' <history>	2013/05/xx	Create
		''' 			01.00.01	Support UnityV1.0NewRequirement(No.12)
		''' </history>
		Public Shared Function DataDataToV34(ByVal source As DataObjectV345.Device.CDeviceData) As DataObjectV34.Device.CDeviceData
			Dim Dest As New DataObjectV34.Device.CDeviceData()

			'##############################################################################################
			' ＡＤＤＲESS
			'##############################################################################################
			Dest.Address = New DataObjectV34.Device.CAddress()
			' The address section exists in the result even when the source has none. Its
			' abbreviation collection stays as the V3.4 constructor leaves it unless the source
			' supplies one.
			If source.Address IsNot Nothing Then
				If source.Address.AbbrCollection IsNot Nothing Then
					Dest.Address.AbbrCollection = DataConvertV345.UnityToUnity.V345toV34.Address.CAbbr.CreateCollection(source.Address.AbbrCollection)
				End If
			End If

			'##############################################################################################
			' 認証
			'##############################################################################################
			If source.Authentication IsNot Nothing Then
				' Authentication is created only when the source has it. Inside it, AuthSetting is
				' always converted, while the user and track collections are converted only when
				' present.
				Dest.Authentication = New DataObjectV34.Device.CAuthentication()
				Dest.Authentication.AuthSetting = DataConvertV345.UnityToUnity.V345toV34.UserAuth.CAuthSetting.ConvertItem(source.Authentication.AuthSetting, Nothing)
				If source.Authentication.UserCollection IsNot Nothing Then
					Dest.Authentication.UserCollection = DataConvertV345.UnityToUnity.V345toV34.UserAuth.CUser.CreateCollection(source.Authentication.UserCollection)
				End If
				If source.Authentication.TrackCollection IsNot Nothing Then
					Dest.Authentication.TrackCollection = DataConvertV345.UnityToUnity.V345toV34.UserAuth.CTrack.CreateCollection(source.Authentication.TrackCollection)
				End If
			End If

			Return Dest
		End Function

	End Class

End Namespace
