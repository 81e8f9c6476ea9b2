/*
 * Converts device data from the V20 object model to the V719 model. The device header is mapped
 * directly by copying properties. Device data is stepped through every intermediate version: V20
 * to V23, V23 to V30, then V30 to V719. The output of each converter call is the input of the
 * next.
 */
using V20 = DRADEVIO.bt.psa.v2.DataObject;
using V23 = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23;
using V30 = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30;
using V30Data = DRADEVIO.bt.psa.v3.DataObjectV30;
using V30toV719 = DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V30toV719;
using V719 = DRADEVIO.bt.psa.v4.DataObjectV719;

using PluginInterface = DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine;

namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V20toV719
{
    public class CConvertDevice
    {

        #region DevicetoV719
        /// <summary>
        /// CDevice変換処理
        /// </summary>
        /// <param name="_Device">V20.CDevice</param>
        /// <returns>V71.CDevice</returns>
        public static V719.CDevice DevicetoV719(V20.CDevice _Device)
        {
            // Only these five properties are copied, and every other V719.CDevice member keeps its
            // initializer default. A null _Device throws NullReferenceException at the first
            // property read.
            var NewDevice = new V719.CDevice()
            {
                FWVersion = _Device.FWVersion,
                HostAddress = _Device.HostAddress,
                MacAddress = _Device.MacAddress,
                ModelName = _Device.ModelName,
                SysName = _Device.SysName,
            };

            return NewDevice;

        }
        #endregion

        #region DataDatatoV719
        /// <summary>
        /// CDeviceData変換処理
        /// </summary>
        /// <param name="source">V20.Device.CDeviceData</param>
        /// <returns>V71.Device.CDeviceData</returns>
        public static V719.Device.CDeviceData DataDatatoV719(V20.Device.CDeviceData source, PluginInterface.AppOption.CAppOption oAppOption, bool IsMonochrome)
        {
            new V30Data.Device.CDeviceData();

            // The order matters because each converter accepts only the previous version's type,
            // so the V23 object must exist before the V30 one can be built.
            var v23 = V23.CConvertDevice.DataDataToV23(source);
            var v30 = V30.CConvertDevice.DataDataToV30(v23);
            // oAppOption and IsMonochrome are used only in this last step; the V20-to-V23 and
            // V23-to-V30 steps do not receive them.
            return V30toV719.CConvertDevice.DataDatatoV719(v30, oAppOption, IsMonochrome);
        }
        #endregion

        
    }
}
