' Delegates whole-device and device-data conversion from V20 to V30 objects directly to the
' V20-to-V30 converter of the v3 DataConvertV30 library. Unlike the other converters shown here,
' it uses no V23 intermediate step.
Imports DataObject20 = DRADEVIO.bt.psa.v2.DataObject
Imports DataObject23 = DRADEVIO.bt.psa.v2.DataObjectV23
Imports DataObject30 = DRADEVIO.bt.psa.v3.DataObjectV30
Imports DataConverterV23 = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23
Imports DataConverterV30 = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V20toV30

Namespace V20toV30

    ''' <summary>
    ''' 装置情報をV30形式に変換するクラス。
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CConvertDevice

#Region "[DeviceToV30]"
        ''' <summary>
        ''' Convert Device Object to V30
        ''' </summary>
        ''' <param name="_Device"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function DeviceToV30(ByVal _Device As DataObject20.CDevice) As DataObject30.CDevice
            ' The result comes straight from the v3 converter. This method adds no checks or
            ' changes, so null handling is that converter's.
            Return DataConverterV30.CConvertDevice.DeviceToV30(_Device)
        End Function
#End Region

#Region "[DataDataToV30]"
        ''' <summary>
        ''' Convert DeviceData Object
        ''' </summary>
        ''' <param name="source"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function DataDataToV30(ByVal source As DataObject20.Device.CDeviceData) As DataObject30.Device.CDeviceData
            Return DataConverterV30.CConvertDevice.DataDataToV30(source)
        End Function
#End Region

    End Class

End Namespace
