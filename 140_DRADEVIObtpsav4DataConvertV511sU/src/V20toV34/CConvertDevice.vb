' Passes v2.0 device objects straight through to the same-named CConvertDevice in
' DataConvertV34.UnityToUnity.V20toV34, which does the actual v2.0-to-v3.4 conversion. Neither
' method adds any step of its own.
Imports DRADEVIO.bt.psa.v4.DataConvertV34.UnityToUnity.V20toV34

Namespace V20toV34

    ''' <summary>
    ''' デバイスオブジェクトに対してのコンバートを実行する
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CConvertDevice

        ''' <summary>
        ''' デバイスをコンバートする
        ''' </summary>
        ''' <param name="_Device">コンバート元</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function DeviceToV34(ByVal _Device As v2.DataObject.CDevice) As v4.DataObjectV34.CDevice

            ' No check is made here, so _Device is passed on unchanged whether or not it is
            ' Nothing.
            Return DataConvertV34.UnityToUnity.V20toV34.CConvertDevice.DeviceToV34(_Device)

        End Function

        ''' <summary>
        ''' デバイスデータをコンバートする
        ''' </summary>
        ''' <param name="source">コンバート元</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function DataDataToV34(ByVal source As v2.DataObject.Device.CDeviceData) As v4.DataObjectV34.Device.CDeviceData

            ' This method does the same pure delegation for the device-data part only.
            Return DataConvertV34.UnityToUnity.V20toV34.CConvertDevice.DataDataToV34(source)

        End Function

    End Class

End Namespace
