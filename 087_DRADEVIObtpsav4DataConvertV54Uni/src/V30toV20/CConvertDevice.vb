' Converts a V3.0 device and its device data to V2.0 by calling the CV30 library's
' V30toV20.CConvertDevice directly, with no extra work in this class.
Imports D20DO = DRADEVIO.bt.psa.v2.DataObject
Imports D20DOC = DRADEVIO.bt.psa.v2.DataObject.Collection
Imports D20DOE = DRADEVIO.bt.psa.v2.DataObject.Enum
Imports D23DO = DRADEVIO.bt.psa.v2.DataObjectV23
Imports D23DOE = DRADEVIO.bt.psa.v2.DataObjectV23.Enum
Imports D30DO = DRADEVIO.bt.psa.v3.DataObjectV30
Imports [DO] = DRADEVIO.bt.psa.v4.DataObjectV54
Imports CV30 = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity

Namespace V30toV20
    ''' <summary>
    ''' 機器情報変換クラス
    ''' </summary>
    Public Class CConvertDevice

        ''' <summary>
        ''' データオブジェクトバージョン2.0のCDeviceの作成(機器情報含む)
        ''' </summary>
        ''' <param name="_Device">機器情報(バージョン3.0)</param>
        ''' <returns>機器情報(バージョン2.0)</returns>
        Public Shared Function DeviceToV20(ByVal _Device As D30DO.CDevice) As D20DO.CDevice
            ' Unlike the address, admin and user-authentication converters in this namespace,
            ' these methods do not route through this project's V30toV23 classes; the library does
            ' the whole conversion.
            Return CV30.V30toV20.CConvertDevice.DeviceToV20(_Device)
        End Function

        ''' <summary>
        ''' CDeviceDataオブジェクトの変換
        ''' </summary>
        ''' <param name="source">設定元オブジェクト</param>
        ''' <returns>設定先オブジェクト(バージョン2.0)</returns>
        Public Shared Function DataDataToV20(ByVal source As D30DO.Device.CDeviceData) As D20DO.Device.CDeviceData
            Dim tmp20 = CV30.V30toV20.CConvertDevice.DataDataToV20(source)
            Return tmp20
        End Function

    End Class

End Namespace
