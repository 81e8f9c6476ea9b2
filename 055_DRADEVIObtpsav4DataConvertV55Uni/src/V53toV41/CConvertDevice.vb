' Entry points that turn V53 device objects into V41 ones. DeviceToV41 copies the device identity
' fields into a new object. DataDataToV41 builds new V41 device data by handing the address book
' and user authentication parts to the converters in the Address and UserAuth namespaces. The
' application options are passed on to the authentication and user collection conversions.
Option Strict On

#Region "Imports"

Imports DRADEVIO.bt.psa.v4.DataObjectV41
Imports DRADEVIO.bt.psa.v4.DataObjectV53
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption

#End Region 'Imports

Namespace V53toV41

	Public Class CConvertDevice

#Region "Method"

		''' <summary>
		''' CDeviceをV41に変換する
		''' </summary>
		''' <param name="_Device">V53.1.1のデータオブジェクト</param>
		''' <returns>V41</returns>
		''' <remarks>なし</remarks>
		Public Shared Function DeviceToV41(ByVal _Device As DataObjectV53.CDevice) As DataObjectV41.CDevice

			' Only these six identity fields are copied; every other member of the new V41 device
			' is left as the new object has it.
			Dim objDevice As New DataObjectV41.CDevice

			objDevice.FWVersion = _Device.FWVersion
			objDevice.HostAddress = _Device.HostAddress
			objDevice.MacAddress = _Device.MacAddress
			objDevice.ModelName = _Device.ModelName
			objDevice.SysName = _Device.SysName
			objDevice.SysObjectId = _Device.SysObjectId

			Return objDevice
		End Function

		''' <summary>
		''' CDeviceDataをV41に変換する
		''' </summary>
		''' <param name="_DeviceData">V53.1.1のデータオブジェクト</param>
		''' <param name="_AppOption">既定プロパティ[AppOption]</param>
		''' <returns>V41</returns>
		''' <remarks>なし</remarks>
		Public Shared Function DataDataToV41(ByVal _DeviceData As DataObjectV53.Device.CDeviceData, _
											 ByVal _AppOption As CAppOption) As DataObjectV41.Device.CDeviceData

			Dim objDeviceData As New DataObjectV41.Device.CDeviceData

			'----------------------------------------------------------------------------
			' アドレス帳
			'--------------------------------------------------------------------------*/
			objDeviceData.Address = New DataObjectV41.Device.CAddress
			' The address container is always created, even when the source has no address book.
			' Each collection is converted only when present and is otherwise left as the new
			' CAddress holds it.
			If Not _DeviceData.Address Is Nothing Then
				If Not _DeviceData.Address.AbbrCollection Is Nothing Then
					objDeviceData.Address.AbbrCollection = V53toV41.Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
				End If
				If Not _DeviceData.Address.GroupAbbrCollection Is Nothing Then
					objDeviceData.Address.GroupAbbrCollection = V53toV41.Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
				End If
				If Not _DeviceData.Address.ProgramKeyCollection Is Nothing Then
					objDeviceData.Address.ProgramKeyCollection = V53toV41.Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
				End If
			End If

			'----------------------------------------------------------------------------
			'認証
			'----------------------------------------------------------------------------
			If Not _DeviceData.Authentication Is Nothing Then

				' Authentication is created only when the source has it. AuthSetting is then
				' converted with no Nothing check here, so a source Authentication needs a
				' non-Nothing AuthSetting.
				objDeviceData.Authentication = New DataObjectV41.Device.CAuthentication

				' This option decides how a UserSelect tracking type is mapped in
				' CAuthSetting.ConvertItem: True gives OnWithUserAuthentication, False gives None.
				Dim IsNeedTrack As Boolean = _AppOption.BulkFunctionConvertUserSelect

				' Passing Nothing as dest makes ConvertItem create a fresh V41 setting.
				objDeviceData.Authentication.AuthSetting = _
					V53toV41.UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, _
															   Nothing, _
															   IsNeedTrack)

				If Not _DeviceData.Authentication.UserCollection Is Nothing Then
					objDeviceData.Authentication.UserCollection = V53toV41.UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption)
				End If

				If Not _DeviceData.Authentication.TrackCollection Is Nothing Then
					objDeviceData.Authentication.TrackCollection = V53toV41.UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection)
				End If

			End If

			Return objDeviceData
		End Function

#End Region 'Method

	End Class

End Namespace
