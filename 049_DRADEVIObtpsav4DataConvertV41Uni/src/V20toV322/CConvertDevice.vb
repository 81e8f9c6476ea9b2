' Serves as the entry point for converting a whole version-2 device, or its device data, to V322.
' Both methods forward to the V20toV322 CConvertDevice under DataConvertV322 and return its result
' unchanged.
Namespace V20toV322
    '*********************************************************************************
    '機能：
    '備考：
    '生成：2014.01.21
    '変更：
    '*********************************************************************************
    Public Class CConvertDevice
#Region " public Method "

#Region " Device "
        '*************************
        '
        ' 機能　：　Device を V322に変換する
        '
        ' 引数　：　source
        ' 　　　　　
        '
        ' 戻り値：　CDevice
        ' 
        '*************************
        Public Overloads Shared Function DeviceToV322( _
            ByVal _Device As DRADEVIO.bt.psa.v2.DataObject.CDevice _
            ) As DRADEVIO.bt.psa.v4.DataObjectV322.CDevice

            ' The fully qualified name selects the DataConvertV322 class. No chaining through V23
            ' or V40 is done here, unlike the section converters beside it.
            Return DRADEVIO.bt.psa.v4.DataConvertV322.UnityToUnity.V20toV322.CConvertDevice.DeviceToV322(_Device)

        End Function

        '*************************
        '
        ' 機能　：　source を destに変換する
        '
        ' 引数　：　source
        ' 　　　　　
        '
        ' 戻り値：　
        ' 
        '*************************
        Public Overloads Shared Function DataDataToV322( _
            ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.CDeviceData _
            ) As DRADEVIO.bt.psa.v4.DataObjectV322.Device.CDeviceData

            ' This is the same forwarding for CDeviceData alone; no conversion happens in this
            ' method itself.
            Return DRADEVIO.bt.psa.v4.DataConvertV322.UnityToUnity.V20toV322.CConvertDevice.DataDataToV322(source)

        End Function

#End Region

#End Region

    End Class
End Namespace
