/*
 * Converts device identity and device data from V719 objects to v2 V20 objects. DeviceToV20 copies
 * a fixed set of fields directly. DataDataToV20 goes through the V30 converter and then the V23
 * converter.
 */
using DRADEVIO.bt.psa.v4.DataObjectV719;
using DRADEVIO.bt.psa.v2.DataObject;
using DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption;

using V23toV20 = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20;

namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V719toV20
{
    public class CConvertDevice
    {
        #region 移送（DeviceからV20）
        /// <summary>
        /// 移送用Collection生成
        /// </summary>
        /// <param name="_Device">変換元Collection</param>
        /// <returns>変換後Collection</returns>
        public static v2.DataObject.CDevice DeviceToV20(v4.DataObjectV719.CDevice _Device)
        {
            // Only these six fields are copied. Every other member of the new v2 CDevice keeps its
            // default value, and a null _Device throws NullReferenceException.
            return new v2.DataObject.CDevice()
            {
                FWVersion = _Device.FWVersion
                ,
                HostAddress = _Device.HostAddress
                ,
                MacAddress = _Device.MacAddress
                ,
                ModelName = _Device.ModelName
                ,
                SysName = _Device.SysName
                ,
                SysObjectId = _Device.SysObjectId
            };
        }
        /// <summary>
        /// 個別データクラス移送（DeviceからV20）
        /// </summary>
        /// <param name="source">変換元Collection</param>
        /// <returns>変換後Collection</returns>
        public static v2.DataObject.Device.CDeviceData DataDataToV20(v4.DataObjectV719.Device.CDeviceData source, CAppOption oAppOption)
        {
            // oAppOption is used only in the V719-to-V30 step. The V30-to-V23 step, written with
            // its full path because the file has no alias for it, and the final step through the
            // V23toV20 alias take the data alone.
            v3.DataObjectV30.Device.CDeviceData tempV30data = V719toV30.CConvertDevice.DataDataToV30(source, oAppOption);
            return V23toV20.CConvertDevice.DataDataToV23(global::DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.CConvertDevice.DataDataToV23(tempV30data));
        }
        #endregion
    }
}
