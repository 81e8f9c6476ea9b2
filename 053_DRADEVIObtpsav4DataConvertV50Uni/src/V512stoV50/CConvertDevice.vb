' Converts device identity objects and device data objects from the V5.12s model to the V5.0 model
' through two independent shared functions. DeviceToV50 copies six identity fields into a new V50
' device. DataDataToV50 builds a new V50 device data object and hands each address-book and
' authentication collection to the converter classes imported above, skipping any part whose
' source is Nothing.
Imports DRADEVIO.bt.psa.v4.DataConvertV50.UnityToUnity.V512stoV50.Address
Imports DRADEVIO.bt.psa.v4.DataConvertV50.UnityToUnity.V512stoV50.UserAuth

Namespace V512stoV50
	Public Class CConvertDevice
		''' <summary>
		''' V5.12(Ver.3)のDeviceクラスをV5.0のDeviceクラスに変換します
		''' 　　　V5.12(Ver.3)になってデータ構造及び追加している項目はありません
		''' </summary>
		''' <param name="_Device">V5.12(Ver.3)の変換前クラス</param>
		''' <returns>V5.0の変換後クラス</returns>
		''' <remarks>追加している項目なし
		''' </remarks>
        Public Shared Function DeviceToV50(ByVal _Device As DRADEVIO.bt.psa.v4.DataObjectV512s.CDevice) As DRADEVIO.bt.psa.v4.DataObjectV50.CDevice
            ' A new V50 device is always created. Fields other than these six are left as the new
            ' object has them.
            Dim destResult = New DRADEVIO.bt.psa.v4.DataObjectV50.CDevice
            With destResult
                .FWVersion = _Device.FWVersion
                .HostAddress = _Device.HostAddress
                .MacAddress = _Device.MacAddress
                .ModelName = _Device.ModelName
                .SysName = _Device.SysName
                .SysObjectId = _Device.SysObjectId
            End With
            Return destResult

        End Function
		''' <summary>
		''' V5.12(Ver.3)のCDeviceDataクラスをV5.0のCDeviceDataクラスに変換します
		''' 　　　V5.12(Ver.3)になってデータ構造及び追加している項目はありません
		''' </summary>
		''' <param name="_DeviceData">V5.12(Ver.3)の変換前クラス</param>
		''' <returns>V5.0の変換後クラス</returns>
		''' <remarks>
		''' </remarks>
        Public Shared Function DataDataToV50(ByVal _DeviceData As DRADEVIO.bt.psa.v4.DataObjectV512s.Device.CDeviceData) As DRADEVIO.bt.psa.v4.DataObjectV50.Device.CDeviceData
            Dim destResult = New DRADEVIO.bt.psa.v4.DataObjectV50.Device.CDeviceData
			'デバイスアドレス帳
            With destResult
                ' Address is always created, even when the source has none, so the result always
                ' carries an address book object. Each of its collections stays as constructed
                ' unless the matching source collection is present.
                .Address = New DRADEVIO.bt.psa.v4.DataObjectV50.Device.CAddress
                If Not _DeviceData.Address Is Nothing Then
                    If Not _DeviceData.Address.AbbrCollection Is Nothing Then
                        .Address.AbbrCollection = CAbbr.CreateCollection(sourceList:=_DeviceData.Address.AbbrCollection)
                    End If

                    If Not _DeviceData.Address.GroupAbbrCollection Is Nothing Then
                        .Address.GroupAbbrCollection = CGroupAbbr.Convert(sourceList:=_DeviceData.Address.GroupAbbrCollection)
                    End If

                    If Not _DeviceData.Address.ProgramKeyCollection Is Nothing Then
                        .Address.ProgramKeyCollection = CProgramKey.Convert(sourceList:=_DeviceData.Address.ProgramKeyCollection)
                    End If
                End If


                'デバイス認証登録情報
                If Not _DeviceData.Authentication Is Nothing Then
                    ' Authentication is created only when the source has it. Otherwise the result
                    ' keeps the Authentication value of a newly constructed CDeviceData.
                    .Authentication = New DRADEVIO.bt.psa.v4.DataObjectV50.Device.CAuthentication
                    ' AuthSetting is converted without a Nothing check. CAuthSetting.ConvertItem
                    ' reads source.CommonMode at once, so a Nothing AuthSetting throws. Passing
                    ' Nothing as dest makes ConvertItem create the V50 setting.
                    .Authentication.AuthSetting = CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing)
                    '2007.10.29 ユーザー認証、Windows認証の処理追加
                    If Not _DeviceData.Authentication.UserCollection Is Nothing Then
                        .Authentication.UserCollection = CUser.CreateCollection(sourceList:=_DeviceData.Authentication.UserCollection)
                    End If

                    If Not _DeviceData.Authentication.TrackCollection Is Nothing Then
                        .Authentication.TrackCollection = CTrack.CreateCollection(sourceList:=_DeviceData.Authentication.TrackCollection)
                    End If

                End If

            End With
            Return destResult
        End Function
    End Class
End Namespace
