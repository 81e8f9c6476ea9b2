' Converts V23 device objects to V64. DevicetoV64 builds a new V64 CDevice by copying six
' identifying properties directly. DataDatatoV64 instead converts the V23 device data to V30
' first, then passes it with the app option and monochrome flag to the V30toV64 converter. The
' class holds no state.
Imports DRADEVIO.bt.psa.v4.DataObjectV64.Device
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device

Namespace V23toV64

    Public Class CConvertDevice

        ''' <summary>デバイス情報にコピーする</summary>
        ''' <param name="_Device">変換元データ</param>
        ''' <returns>変換済データ</returns>
        Public Shared Function DevicetoV64(ByVal _Device As DRADEVIO.bt.psa.v2.DataObjectV23.CDevice) As DRADEVIO.bt.psa.v4.DataObjectV64.CDevice

            Dim oDevice As New DRADEVIO.bt.psa.v4.DataObjectV64.CDevice
            ' _Device is read without a check, so a Nothing argument raises NullReferenceException
            ' here. Any V64 property not set below keeps the value the new CDevice starts with.
            oDevice.FWVersion = _Device.FWVersion
            oDevice.HostAddress = _Device.HostAddress
            oDevice.MacAddress = _Device.MacAddress
            oDevice.ModelName = _Device.ModelName
            oDevice.SysName = _Device.SysName
            oDevice.SysObjectId = _Device.SysObjectId
            Return oDevice

        End Function

        ''' <summary>デバイスデータにコピーする</summary>
        ''' <param name="source">変換元データ</param>
        ''' <param name="oAppOption">AppOption</param>
        ''' <param name="IsMonochrome">カラーマシンでなければ真を設定</param>
        ''' <returns>変換済みデータ</returns>
        ''' <remarks></remarks>
        Public Shared Function DataDatatoV64(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.CDeviceData, _
                                             ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption, _
                                             ByVal IsMonochrome As Boolean) As DRADEVIO.bt.psa.v4.DataObjectV64.Device.CDeviceData

            Dim oDeviceData_V30 As New DRADEVIO.bt.psa.v3.DataObjectV30.Device.CDeviceData
            ' The V23 device data is converted to V30 with only the source; the options play no
            ' part at this step.
            oDeviceData_V30 = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.CConvertDevice.DataDataToV30(source)

            ' oAppOption and IsMonochrome are used only in this second stage, together with the
            ' V30 intermediate.
            Return DRADEVIO.bt.psa.v4.DataConvertV64.UnityToUnity.V30toV64.CConvertDevice.DataDatatoV64(oDeviceData_V30, oAppOption, IsMonochrome)

        End Function

#Region "コンストラクタ"
        ''' <summary>コンストラクタ</summary>
        ''' <remarks></remarks>
        Public Sub New()
        End Sub
#End Region

    End Class
End Namespace
