' Converts device records from the 3.2 data model to the 2.0 model. DeviceToV20 copies six
' identity fields straight across into a new object. DataDataToV20 sets no values itself and
' instead passes the data through the existing 3.2→3.0, 3.0→2.3 and 2.3→2.0 converters in that
' order.
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device


Namespace V32toV20
    Public Class CConvertDevice

#Region "メソッド"
        ''' <summary>
        ''' データソースから値を取得し、データを変換する
        ''' </summary>
        ''' <param name="_Device">変換元データオブジェクト(Ver3.2)</param>
        ''' <returns>変換後データオブジェクト(Ver2.0)</returns>
        ''' <remarks></remarks>
        Public Shared Function DeviceToV20(ByVal _Device As DataObjectV32.CDevice) As v2.DataObject.CDevice
            Dim ret As v2.DataObject.CDevice

            ' A new object is built on every call and each field is assigned as is, with no
            ' conversion; a Nothing _Device throws on the first member access.
            Dim newDevice As New v2.DataObject.CDevice
            newDevice.FWVersion = _Device.FWVersion 'ファームバージョン
            newDevice.HostAddress = _Device.HostAddress 'IPアドレス
            newDevice.MacAddress = _Device.MacAddress 'Mac Address
            newDevice.ModelName = _Device.ModelName 'Model Name
            newDevice.SysName = _Device.SysName
            newDevice.SysObjectId = _Device.SysObjectId 'OBJECT IDENTIFIER
            ret = newDevice

            Return ret
        End Function
#End Region

#Region "メソッド"
        ''' <summary>
        ''' データソースから値を取得し、データを変換する
        ''' </summary>
        ''' <param name="source">変換元データオブジェクト(Ver3.2)</param>
        ''' <returns>変換後データオブジェクト(Ver2.0)</returns>
        ''' <remarks></remarks>
        Public Shared Function DataDataToV20(ByVal source As DataObjectV32.Device.CDeviceData) As v2.DataObject.Device.CDeviceData

            Dim ret As v2.DataObject.Device.CDeviceData

            Dim temp As v2.DataObjectV23.Device.CDeviceData
            ' The innermost call runs first, so the 3.2 data becomes 3.0 and then 2.3 before the
            ' final step.
            temp = UnityToUnity.V30toV23.CConvertDevice.DataDataToV23(UnityToUnity.V32toV30.CConvertDevice.DataDataToV30(source))

            ' The last step turns the 2.3 data into the 2.0 type that this method returns.
            ret = v2.DataConvertV23.UnityToUnity.V23toV20.CConvertDevice.DataDataToV23(temp)

            Return ret
        End Function

#End Region

    End Class
End Namespace
