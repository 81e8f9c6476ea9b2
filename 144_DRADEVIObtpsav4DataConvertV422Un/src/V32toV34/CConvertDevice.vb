Option Strict On

Imports DRADEVIO.bt.psa.v3
Imports DRADEVIO.bt.psa.v4

Namespace V32toV34
    ''' <summary>
    '''　Device情報Uniry用
    ''' </summary>
    ''' <remarks>[V41]</remarks>
    Public Class CConvertDevice
        ''' <summary>
        ''' Deviceデータ変換(3.2->3.4)
        ''' </summary>
        ''' <param name="_Device">v3.2 device data</param>
        ''' <returns>v3.4 device data</returns>
        ''' <remarks></remarks>
        ''' <history>
        '''    2012/02/15 v3.4 [V41]
        ''' </history>
        Public Shared Function DeviceToV34(ByVal _Device As DataObjectV32.CDevice) As DataObjectV34.CDevice

            ' The qualified path points at the same-named converter in the DataConvertV34
            ' namespace; an unqualified call would resolve to this method and recurse.
            Dim objDev = DataConvertV34.UnityToUnity.V32toV34.CConvertDevice.DeviceToV34(_Device)

            Return objDev

        End Function

        ''' <summary>
        ''' 機器固有情報変換(3.2->3.4)
        ''' </summary>
        ''' <param name="source">v3.2 機器固有情報</param>
        ''' <returns>v3.4 機器固有情報</returns>
        ''' <remarks></remarks>
        ''' <history>
        '''    2012/02/15 v3.4 [V41]
        ''' </history>
        Public Shared Function DataDataToV34(ByVal source As DataObjectV32.Device.CDeviceData) As DataObjectV34.Device.CDeviceData

            ' Same delegation as above, for the device-specific data.
            Dim objData = DataConvertV34.UnityToUnity.V32toV34.CConvertDevice.DataDataToV34(source)

            Return objData

        End Function

    End Class
End Namespace
