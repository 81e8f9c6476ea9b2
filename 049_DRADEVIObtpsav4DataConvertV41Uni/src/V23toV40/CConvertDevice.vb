Imports DataObjectV30 = DRADEVIO.bt.psa.v3.DataObjectV30
Imports DataObjectV34 = DRADEVIO.bt.psa.v3.DataObjectV34
Imports DataObjectV40 = DRADEVIO.bt.psa.v4.DataObjectV40
Imports DataObjectV401 = DRADEVIO.bt.psa.v4.DataObjectV401
Imports DataObjectV41 = DRADEVIO.bt.psa.v4.DataObjectV41
Imports DataConvertV31 = DRADEVIO.bt.psa.v3.DataConvertV31
Imports DataConvertV41 = DRADEVIO.bt.psa.v4.DataConvertV41

Imports DataObjectV23 = DRADEVIO.bt.psa.v2.DataObjectV23
Imports DataConvertV23 = DRADEVIO.bt.psa.v2.DataConvertV23


Imports DataObjectV31 = DRADEVIO.bt.psa.v3.DataObjectV31
Imports DataConvertV30toV31 = DRADEVIO.bt.psa.v3.DataConvertV31.UnityToUnity.V30toV31
Imports DataConvertV30 = DRADEVIO.bt.psa.v3.DataConvertV30
Imports DataObjectV30toV34 = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV34
Imports DataConvertV30toV34 = DRADEVIO.bt.psa.v3.DataConvertV34.UnityToUnity.V34toV30
Imports DataConvertV34 = DRADEVIO.bt.psa.v3.DataConvertV34


Namespace V23toV40

    ''' --------------------------------------------------------------
    ''' <summary>
    ''' デバイス情報を変換するクラス
    ''' </summary>
    ''' <remarks>
    ''' </remarks>
    ''' <history>
    ''' 	[Administrator]	2011/03/30	V41 Create
    ''' </history>
    ''' --------------------------------------------------------------
    Public Class CConvertDevice

        ''' --------------------------------------------------------------
        ''' <summary>
        ''' デバイス情報をV40に変換するメソッド
        ''' </summary>
        ''' <param name="_Device">変換元のオブジェクト</param>
        ''' <remarks></remarks>
        ''' <history>
        ''' 	[Administrator]	2011/03/30	V41 Create
        '''     [Administrator] 2011/10/28	Security対応
        ''' </history>
        ''' --------------------------------------------------------------
        Public Shared Function DeviceToV40(ByVal _Device As DataObjectV23.CDevice) As DataObjectV40.CDevice
            ' The whole device is handed over to the V23-to-V40 converter of DataConvertV40, and
            ' no step of its own runs here. No alias of that name is imported, so the name is
            ' found through the enclosing DRADEVIO.bt.psa.v4 namespace.
            Return DataConvertV40.UnityToUnity.V23toV40.CConvertDevice.DeviceToV40(_Device)
        End Function

        ''' --------------------------------------------------------------
        ''' <summary>
        ''' デバイスオブジェクトに値を変換するメソッド
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <remarks>
        ''' </remarks>
        ''' <history>
        ''' 	[Administrator]	2011/03/30	V41 Create
        '''     [Administrator] 2011/10/28	Security対応
        ''' </history>
        ''' --------------------------------------------------------------
        Public Shared Function DataDataToV40(ByVal source As DataObjectV23.Device.CDeviceData) As DataObjectV40.Device.CDeviceData
            ' Device data is also converted entirely by the DataConvertV40 converter. It does not
            ' go through the V30 stage that the other V23-to-V40 classes here use.
            Return DataConvertV40.UnityToUnity.V23toV40.CConvertDevice.DataDataToV40(source)
        End Function

    End Class
End Namespace
