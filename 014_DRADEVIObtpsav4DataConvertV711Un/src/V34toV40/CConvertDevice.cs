/*
 * Makes the V34-to-V40 device conversion available in this namespace by passing each call straight
 * to the same-named CConvertDevice class of the V34 conversion library, here aliased
 * V34CConvertDevice. No conversion logic lives here, so results and exceptions are exactly those
 * of that class.
 */
using DRADEVIO.bt.psa.v4.DataObjectV34;
using DRADEVIO.bt.psa.v4.DataObjectV34.Device;
using DRADEVIO.bt.psa.v4.DataObjectV40;
using DRADEVIO.bt.psa.v4.DataObjectV40.Device;
using V34CConvertDevice = DRADEVIO.bt.psa.v4.DataConvertV34.UnityToUnity.V34toV40.CConvertDevice;

namespace DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V34toV40
{
	/// <summary>
	/// 変換用クラス
	/// </summary>
	public class CConvertDevice
	{
    /// <summary>
    /// V40形式に変換します。
    /// </summary>
    /// <param name="_Device">変換元のデータ</param>
    /// <returns>変換後のデータ</returns>
    public static DataObjectV40.CDevice DeviceToV40(DataObjectV34.CDevice _Device)
    {
      return V34CConvertDevice.DeviceToV40(_Device);

    }

    public static DataObjectV40.Device.CDeviceData DataDataToV40(DataObjectV34.Device.CDeviceData _DeviceData)
    {
      return V34CConvertDevice.DataDataToV40(_DeviceData);
    }


	}
}
