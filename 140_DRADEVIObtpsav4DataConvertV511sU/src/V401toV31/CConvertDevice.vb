Namespace V401toV31
''' <summary>
''' Convert Device class
''' </summary>
''' <remarks></remarks>
Public Class CConvertDevice

    '/*------------------------------------------------------------------------------*/
    '/* Method Name   :   DeviceToV31                                                */
    '/* Param         :   ByVal _Device As CDevice                                   */
    '/* Return        :   v3.DataObjectV31.CDevice                                   */
    '/*------------------------------------------------------------------------------*/
    '/* Create        :   2017/06/07                                                 */
    '/*------------------------------------------------------------------------------*/
    '/* Description   :   Convert Device for API function                            */
    '/*------------------------------------------------------------------------------*/
    ''' <summary>
    '''   Convert Device for API function
    ''' </summary>
    ''' <param name="_Device">CDevice</param>
    ''' <returns>v3.DataObjectV31.CDevice</returns>
    ''' <remarks></remarks>
    Public Shared Function DeviceToV31(ByVal _Device As v4.DataObjectV401.CDevice) As v3.DataObjectV31.CDevice
        ' The whole device is converted by the V401toV31 CConvertDevice. Nothing is checked or
        ' changed on either side of the call.
        Return v4.DataConvertV401.UnityToUnity.V401toV31.CConvertDevice.DeviceToV31(_Device)
    End Function

    '/*------------------------------------------------------------------------------*/
    '/* Method Name   :   DataDataToV31                                              */
    '/* Param         :   ByVal _DeviceData As CDeviceData                           */
    '/* Return        :   v3.DataObjectV31.Device.CDeviceData                        */
    '/*------------------------------------------------------------------------------*/
    '/* Create        :   2017/06/07                                                 */
    '/*------------------------------------------------------------------------------*/
    '/* Description   :   Convert DeviceData for API function                        */
    '/*------------------------------------------------------------------------------*/
    ''' <summary>
    '''   Convert DeviceData for API function
    ''' </summary>
    ''' <param name="_DeviceData">CDeviceData</param>
    ''' <returns>v3.DataObjectV31.Device.CDeviceData</returns>
    ''' <remarks></remarks>
    Public Shared Function DataDataToV31(ByVal _DeviceData As v4.DataObjectV401.Device.CDeviceData) As v3.DataObjectV31.Device.CDeviceData
        ' Only the device data is converted here, not the surrounding device object. The result is
        ' exactly what the V401toV31 DataDataToV31 returns.
        Return v4.DataConvertV401.UnityToUnity.V401toV31.CConvertDevice.DataDataToV31(_DeviceData)
    End Function

End Class
End Namespace
