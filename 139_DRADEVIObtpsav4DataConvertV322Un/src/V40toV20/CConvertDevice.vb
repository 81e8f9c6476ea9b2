Option Strict On

Imports v2Object = DRADEVIO.bt.psa.v2.DataObject
Imports v4Object = DRADEVIO.bt.psa.v4.DataObjectV40
Imports v4Convert = DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V40toV20

Namespace V40toV20
    ''' <summary>
    ''' Entry points for converting whole V4.0 device records to V2.0. All conversion logic,
    ''' including null handling, lives in the library.
    ''' </summary>
    Public Class CConvertDevice

#Region "Shared Function"

        ''' <summary>
        ''' Copy the information of the original Device object into an new Device object
        ''' </summary>
        ''' <param name="_Device">
        ''' </param>
        ''' <returns>
        ''' A new Device object
        ''' </returns>
        ''' <remarks>
        ''' </remarks>
        Public Shared Function DeviceToV20(ByVal _Device As v4Object.CDevice) As v2Object.CDevice

            Return v4Convert.CConvertDevice.DeviceToV20(_Device)
        End Function

        ''' <summary>
        ''' Copy the information of the original DeviceData object into an new DeviceData object
        ''' </summary>
        ''' <param name="source">
        ''' </param>
        ''' <returns>
        ''' A new DeviceData object
        ''' </returns>
        ''' <remarks>
        ''' </remarks>
        Public Shared Function DataDataToV20(ByVal source As v4Object.Device.CDeviceData) As v2Object.Device.CDeviceData

            ' Converts only the CDeviceData part. DeviceToV20 takes the full CDevice.
            Return v4Convert.CConvertDevice.DataDataToV20(source)
        End Function

#End Region

    End Class
End Namespace
