' Converts a whole V20 device, or its device data, to V30. It delegates to the v3 DataConvertV30
' converter of the same name rather than chaining through V23.
Imports DRADEVIO.bt.psa.v4.DataConvertV422.UnityToUnity.V20toV30
Imports SrcV20 = DRADEVIO.bt.psa.v2.DataObject
Imports DstV30 = DRADEVIO.bt.psa.v3.DataObjectV30

Namespace V20toV30
    Public Class CConvertDevice

#Region " Shared メソッド一覧 "

        ''' <summary>
        ''' デバイス情報の変換
        ''' </summary>
        ''' <param name="_Device">変換元のデータオブジェクト</param>
        ''' <returns>変換したデータオブジェクト</returns>
        ''' <remarks></remarks>
        Public Shared Function DeviceToV30(ByVal _Device As SrcV20.CDevice) As DstV30.CDevice

            ' The namespace is written out in full because, inside this class, a bare
            ' CConvertDevice names this class, and DeviceToV30 would then call itself.
            Dim convV30 As DstV30.CDevice = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V20toV30.CConvertDevice.DeviceToV30(_Device)

            Return convV30

        End Function

        ''' <summary>
        ''' デバイス情報の変換
        ''' </summary>
        ''' <param name="source">変換元のデータオブジェクト</param>
        ''' <returns>変換したデータオブジェクト</returns>
        ''' <remarks></remarks>
        Public Shared Function DataDataToV30(ByVal source As SrcV20.Device.CDeviceData) As DstV30.Device.CDeviceData

            ' Device data takes the same single delegated step, and nothing is adjusted before the
            ' result is returned.
            Dim convV30 As DstV30.Device.CDeviceData = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V20toV30.CConvertDevice.DataDataToV30(source)

            Return convV30

        End Function

#End Region

    End Class

End Namespace
