/*
 * Converts a V716 device record to V23. DeviceToV23 copies six identity fields straight across
 * without any intermediate model. DataDataToV23 routes the device data through the V30 model and
 * passes the app option only to the V716-to-V30 step, so any option-dependent choices are made
 * before the V30-to-V23 step. That second step receives just the V30 device data.
 */
using DRADEVIO.bt.psa.v4.DataObjectV716;
using _V23 = DRADEVIO.bt.psa.v2.DataObjectV23;
using DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption;
using _V716 = DRADEVIO.bt.psa.v4.DataObjectV716;

namespace DRADEVIO.bt.psa.v4.DataConvertV716.UnityToUnity.V716toV23
{
    /// <summary>
    /// クラス名：CConvertDevice
    /// クラス説明：DataObjectV716.CDeviceからDataObjectV23.CDeviceへの変換を行う
    /// 更新履歴：
    ///     2017.04.25  新規作成
    ///     Ver7.1.0 対応
    /// </summary>
    public class CConvertDevice
    {
        /// <summary>
        /// メソッド名：DeviceToV23
        /// メソッド説明：V716からV23に変換を行う
        /// </summary>
        /// <param name="_Device">DataObjectV716.CDevice</param>
        /// <returns>DataObjectV23.CDevice</returns>
        public static _V23.CDevice DeviceToV23(_V716.CDevice _Device)
        {
            // Only the six fields below are carried over; every other member of the new V23 device
            // keeps its constructor value.
            _V23.CDevice _DeviceV23 = new _V23.CDevice();

            // Reading the first field dereferences the argument, so a null device fails here.
            _DeviceV23.FWVersion = _Device.FWVersion;
            _DeviceV23.HostAddress = _Device.HostAddress;
            _DeviceV23.MacAddress = _Device.MacAddress;
            _DeviceV23.ModelName = _Device.ModelName;
            _DeviceV23.SysName = _Device.SysName;
            _DeviceV23.SysObjectId = _Device.SysObjectId;

            return _DeviceV23;
        }

        /// <summary>
        /// メソッド名：DataDataToV23
        /// メソッド説明：V716からV23に変換を行う
        /// </summary>
        /// <param name="source">DataObjectV716.Device.CDeviceData</param>
        /// <returns>DataObjectV23.Device.CDeviceData</returns>
        public static _V23.Device.CDeviceData DataDataToV23(_V716.Device.CDeviceData source, CAppOption oAppOption)
        {
            // 機器情報
            v3.DataObjectV30.Device.CDeviceData depend = V716toV30.CConvertDevice.DataDataToV30(source, oAppOption);
            // 下位データへ変換し返す
            return v3.DataConvertV30.UnityToUnity.V30toV23.CConvertDevice.DataDataToV23(depend);
        }
    }
}
