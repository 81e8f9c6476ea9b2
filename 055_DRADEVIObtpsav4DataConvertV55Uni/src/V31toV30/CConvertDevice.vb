' Converts a v3.1 device and its device settings data to their v3.0 forms. Each of the two methods
' passes its argument unchanged to the matching v3.1 converter and returns the result, so this
' class holds no conversion rules of its own.
Namespace V31toV30

	Public Class CConvertDevice

#Region "Define"

#End Region

#Region "Create Unity Objects"

#End Region

#Region "Convert　オブジェクト"

        ''' <summary>
        ''' デバイス機器情報(属性)
        ''' </summary>
        ''' <param name="_Device"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function DeviceToV30(ByVal _Device As v3.DataObjectV31.CDevice) As v3.DataObjectV30.CDevice

            ' The device attributes are converted entirely by the v3.1 converter.
            Return v3.DataConvertV31.UnityToUnity.V31toV30.CConvertDevice.DeviceToV30(_Device)

        End Function

        ''' <summary>
        ''' デバイス機器データ(設定情報)
        ''' </summary>
        ''' <param name="source"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function DataDataToV30(ByVal source As v3.DataObjectV31.Device.CDeviceData) As v3.DataObjectV30.Device.CDeviceData

            ' The settings data is handed on unchanged; its result is returned as is.
            Return v3.DataConvertV31.UnityToUnity.V31toV30.CConvertDevice.DataDataToV30(source)

        End Function


#End Region

	End Class

End Namespace
