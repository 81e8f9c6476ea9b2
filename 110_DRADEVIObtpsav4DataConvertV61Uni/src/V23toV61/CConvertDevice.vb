' Converts V2.3 device objects into V6.1 ones. DevicetoV61 builds the V6.1 device directly by
' copying its identifying properties. DataDatatoV61 converts the device data in two stages: first
' to V3.0, then to V6.1 with the application options and the monochrome flag. The two methods are
' independent and share no state.
Imports DRADEVIO.bt.psa.v2
Imports DRADEVIO.bt.psa.v3
Imports DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity
Imports DRADEVIO.bt.psa.v4.DataConvertV61.UnityToUnity.V30toV61
Imports DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30

Namespace V23toV61
	''' --------------------------------------------------------------------------------
	''' <summary>
	''' V2.x⇒V6.xデータ変換処理
	''' </summary>
	''' <remarks>
    ''' [2008/8/26]新規作成 
    ''' [2010/03/05]IsMonochrome引数追加
    ''' </remarks>
	''' --------------------------------------------------------------------------------
	Public Class CConvertDevice

#Region "変換メソッド"
		''' --------------------------------------------------------------------------------
		''' <summary>
		''' V2.xのClassVer2をV6.xのClassVer6に変換します
		''' </summary>
		''' <param name="_Device">変換するV2.xのClassVer2</param>
		''' <returns>変換後のV6.xのClassVer6</returns>
		''' <remarks>新規作成</remarks>
		''' --------------------------------------------------------------------------------
        Public Shared Function DevicetoV61( _
                    ByVal _Device As DataObjectV23.CDevice _
                        ) As DataObjectV61.CDevice

            ' A new V6.1 device is filled from _Device. Only the six properties set below are
            ' taken from the source; every other property keeps the value New gives it. If _Device
            ' is Nothing, the first property read throws.
            Dim objDevice As New DataObjectV61.CDevice

			' Identity fields are copied one to one, with no V3.0 step in between.
			objDevice.FWVersion = _Device.FWVersion
			objDevice.HostAddress = _Device.HostAddress
			objDevice.MacAddress = _Device.MacAddress
			objDevice.ModelName = _Device.ModelName
			objDevice.SysName = _Device.SysName
			objDevice.SysObjectId = _Device.SysObjectId
			Return (objDevice)

		End Function
#End Region

#Region "Device Commnadで使用する情報の変換メソッド DataData"
        ''' --------------------------------------------------------------------------------
        ''' <summary>
        ''' Device Commandで使用するv2.xのDataDataV2をV6.xのDataDataV6に変換します
        ''' </summary>
        ''' <param name="source">変換するv2.xのDataDataV2</param>
        ''' <param name="oAppOption">アプリオプション(V2)</param>
        ''' <param name="IsMonochrome">モノクロ機かどうか</param>
        ''' <returns>変換したV6.xのDataDataV6</returns>
        ''' <remarks>新規作成 2008.08.28 CConvertDevice.vb</remarks>
        ''' --------------------------------------------------------------------------------
		Public Shared Function DataDatatoV61( _
                    ByVal source As DataObjectV23.Device.CDeviceData, _
                    ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption, _
                    ByVal IsMonochrome As Boolean _
                        ) As DataObjectV61.Device.CDeviceData

			Dim objDeviceData As New DataObjectV30.Device.CDeviceData
			' The V2.3 device data is converted to V3.0 here. Its result, not the object created
			' on the line above, is what reaches the second stage.
			objDeviceData = V23toV30.CConvertDevice.DataDataToV30(source)
            ' oAppOption and IsMonochrome are used only by the V3.0-to-V6.1 conversion; the
            ' V2.3-to-V3.0 step takes neither.
            Return (V30toV61.CConvertDevice.DataDatatoV61(objDeviceData, oAppOption, IsMonochrome))
		End Function
#End Region

	End Class
End Namespace
