' Turns V32 device objects into the V20 DataObject shape. DeviceToV20 builds a new V20 CDevice and
' copies six identifying fields into it directly. DataDataToV20 does no field work itself; it
' routes the data through three existing converters in order: V32 to V30, V30 to V23, then V23 to
' V20. Neither method keeps any state between calls.
Imports DataObject = DRADEVIO.bt.psa.v2.DataObject
Imports DataObjectV23 = DRADEVIO.bt.psa.v2.DataObjectV23
Imports DataObjectV32 = DRADEVIO.bt.psa.v3.DataObjectV32
Imports V23toV20 = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20

Namespace V32toV20
    ''' <summary>
    ''' SOAP変家UnitDataManagerクラスに渡すSoapDataとUnit-Data-ManagerクラスにI/Fするオブジェクトを定義します。
    ''' すべて構造体で定義します。
    ''' </summary>
    ''' <remarks>クラス名、メソッドの引数の型はなるべく統一したいので、変更は容易にお願いします。</remarks>
    Public Class CConvertDevice

        ''' <summary>
        ''' オブジェクトの情報を取得します。
        ''' </summary>
        ''' <param name="_Device">デバイス情報が格納されたオブジェクト</param>
        ''' <returns>渡されたオブジェクトに最新のデバイス情報をセットして返します。</returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function DeviceToV20(ByVal _Device As DataObjectV32.CDevice _
        ) As DataObject.CDevice

            ' A new object is built on every call, so the argument is only read and never
            ' modified; any V20 field not copied below keeps its default value.
            Dim device As New DataObject.CDevice

            device.FWVersion = _Device.FWVersion
            device.HostAddress = _Device.HostAddress
            device.MacAddress = _Device.MacAddress
            device.ModelName = _Device.ModelName
            device.SysName = _Device.SysName
            device.SysObjectId = _Device.SysObjectId

            Return device
        End Function

        '''-----------------------------------------------------------------------------------
        ''' <summary>
        '''    機器情報の設定を行う
        ''' </summary>
        ''' <param name="source">[IN]変換元データ（共連携）</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        ''' <history>
        ''' <para>2013.01.25  v2変換のため、機器情報変換処理を作成</para>
        ''' </history>
        '''------------------------------------------------------------------------------------
        Public Shared Function DataDataToV20(ByVal source As DataObjectV32.Device.CDeviceData) As DataObject.Device.CDeviceData
            ' The inner call runs first and turns the V32 data into V30; that V30 result is then
            ' converted to V23.
            Dim version23Data As DataObjectV23.Device.CDeviceData = V30toV23.CConvertDevice.DataDataToV23(V32toV30.CConvertDevice.DataDataToV30(source))
            ' The final hop to V20 is made by the V23toV20 converter's DataDataToV23 method, and
            ' its result is returned unchanged.
            Dim version20Data As DataObject.Device.CDeviceData = V23toV20.CConvertDevice.DataDataToV23(version23Data)

            Return version20Data
        End Function
    End Class
End Namespace
