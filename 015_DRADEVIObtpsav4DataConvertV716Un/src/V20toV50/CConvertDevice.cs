/*
 * Converts version-2 device records to the V50 layout. Identity fields are copied straight into a
 * new object. Device data instead passes through the V23 and V30 converters in turn, and the
 * V30-to-V50 step applies the application options.
 */
using V2 = DRADEVIO.bt.psa.v2.DataObject;
using V2Device = DRADEVIO.bt.psa.v2.DataObject.Device;
using DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption;
using V20toV23 = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23;
using V3 = DRADEVIO.bt.psa.v3.DataObjectV30;
using V23toV30 = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30;
using V4 = DRADEVIO.bt.psa.v4.DataObjectV50;
using V4Device = DRADEVIO.bt.psa.v4.DataObjectV50.Device;

namespace DRADEVIO.bt.psa.v4.DataConvertV716.UnityToUnity.V20toV50
{
  public class CConvertDevice
  {
    public static V4.CDevice DeviceToV50(V2.CDevice _Device)
    {
      // Builds a new object on each call and carries over only these five identity fields.
      return new V4.CDevice()
      {
        FWVersion = _Device.FWVersion,
        HostAddress = _Device.HostAddress,
        MacAddress = _Device.MacAddress,
        ModelName = _Device.ModelName,
        SysName = _Device.SysName
      };
    }

    public static V4Device.CDeviceData DataDataToV50(
      V2Device.CDeviceData source,
      CAppOption oAppOption)
    {
      V3.Device.CDeviceData destV30 = new V3.Device.CDeviceData();
      // The V23 and V30 stages run without oAppOption, and only the last step receives it.
      return UnityToUnity.V30toV50.CConvertDevice.DataDataToV50(V23toV30.CConvertDevice.DataDataToV30(V20toV23.CConvertDevice.DataDataToV23(source)), oAppOption);
    }
  }
}
