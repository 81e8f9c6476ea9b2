/*
 * Turns V77 device objects into V20 ones in two ways. DeviceToV20 copies six identification fields
 * into a new V20 CDevice. DataDataToV20 converts the full device data by chaining the V77→V30,
 * V30→V23 and V23→V20 device converters. The application option is passed only to the first of
 * those stages.
 */
using DRADEVIO.bt.psa.v4.DataObjectV77;
using DRADEVIO.bt.psa.v4.DataObjectV77.Device;
using DRADEVIO.bt.psa.v4.DataObjectV77.Device.Address;
using DRADEVIO.bt.psa.v4.DataObjectV77.Device.UserAuth;
using DRADEVIO.bt.psa.v4.DataObjectV77.Device.UserAuth.Parameter;
using DRADEVIO.bt.psa.v4.DataObjectV77.Device.AdminSetting;
using DRADEVIO.bt.psa.v4.DataObjectV77.Device.AdminSetting.Network;
using DRADEVIO.bt.psa.v4.DataObjectV77.Device.AdminSetting.Network.Parameter;
using DRADEVIO.bt.psa.v4.DataObjectV77.Device.AdminSetting.Permanent;
using DRADEVIO.bt.psa.v4.DataObjectV77.Device.AdminSetting.Permanent.Parameter;
using v2_DataObject = DRADEVIO.bt.psa.v2.DataObject;
using V23 = DRADEVIO.bt.psa.v2.DataConvertV23;
using DRADEVIO.bt.psa.v2.Plugin;

using DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine;
using DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption;

namespace DRADEVIO.bt.psa.v4.DataConvertV77.UnityToUnity.V77toV20
{
    #region '

    /// <summary>
    /// CConvertDevice Is CDevice vlass of convert V20 from V77
    /// </summary>
    public class CConvertDevice 
    {
        /// <summary>
        /// V77 class is return V20 class
        /// </summary>
        /// <param name="_Device">Device of V77 class</param>
        /// <returns>Device class of V20</returns>
        public static v2_DataObject.CDevice DeviceToV20(DRADEVIO.bt.psa.v4.DataObjectV77.CDevice _Device)
        {
            // Only these six properties are carried over, and every other V20 property keeps its
            // default. A null _Device throws a NullReferenceException.
            return new v2_DataObject.CDevice()
            {
                FWVersion = _Device.FWVersion,
                HostAddress = _Device.HostAddress,
                MacAddress = _Device.MacAddress,
                ModelName = _Device.ModelName,
                SysName = _Device.SysName,
                SysObjectId = _Device.SysObjectId
            };
        }


        /// <summary>
        /// V77のDeviceDataクラスを、V20のDeviceDataクラスのインスタンスを返します。
        /// V30のDeviceDataクラスをV23の確認メッセージクラスを介して、V20のDeviceDataクラスのインスタンスへ変換します。
        /// </summary>
        /// <param name="source">V77のDeviceDataクラスのインスタンス</param>
        /// <param name="oAppOption">アプリケーション共有クラス</param>
        /// <returns>V20のDeviceDataクラスのインスタンス</returns>
        public static v2_DataObject.Device.CDeviceData DataDataToV20(DRADEVIO.bt.psa.v4.DataObjectV77.Device.CDeviceData source, CAppOption oAppOption)
        {
            // target is set only from the chain's result, and nothing else assigns it.
            v2_DataObject.Device.CDeviceData target = null;

            // V30→V20(確認メッセージを介して)に変換
            target = V23.UnityToUnity.V23toV20.CConvertDevice.DataDataToV23(DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.CConvertDevice.DataDataToV23(UnityToUnity.V77toV30.CConvertDevice.DataDataToV30(source, oAppOption)));

            // The method checks or adjusts nothing itself and returns whatever the last stage
            // produced.
            return target;

        }
    }
 #endregion
}
