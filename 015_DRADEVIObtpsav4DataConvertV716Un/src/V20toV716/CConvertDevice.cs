/*
 * Converts v2 device objects into the V716 object model. The device method builds a new V716
 * device and copies five identification properties across. The device-data method runs three
 * converters in sequence: v2 to V23, V23 to V30, then V30 to V716. Each step's output is the next
 * step's input, and the app option and monochrome flag reach only the last step.
 */
using DRADEVIO.bt.psa.v2.DataObject;
using DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine;
using DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption;

/// <summary>
///   CConvertDevice クラスの実装ファイル
/// </summary>
namespace DRADEVIO.bt.psa.v4.DataConvertV716.UnityToUnity.V20toV716
{
    public class CConvertDevice
    {
        #region パブリック メソッド

        /// <summary>
        ///   デバイスデータ ⇒ V716 デバイスデータ変換
        /// </summary>
        /// <param name="_Device">変換前のデバイスデータ</param>
        public static DRADEVIO.bt.psa.v4.DataObjectV716.CDevice DevicetoV716(DRADEVIO.bt.psa.v2.DataObject.CDevice _Device)
        {
            // Only these five properties are carried across; every other property of the new V716
            // device keeps its constructor value. A null _Device fails with NullReferenceException
            // on the first copy.
            DRADEVIO.bt.psa.v4.DataObjectV716.CDevice rtnDevice = new v4.DataObjectV716.CDevice();
            rtnDevice.FWVersion = _Device.FWVersion;
            rtnDevice.HostAddress = _Device.HostAddress;
            rtnDevice.MacAddress = _Device.MacAddress;
            rtnDevice.ModelName = _Device.ModelName;
            rtnDevice.SysName = _Device.SysName;
            return rtnDevice;
        }
        /// <summary>
        ///   デバイスデータ ⇒ V716 デバイスデータ変換
        /// </summary>
        /// <param name="source">変換前のデバイスデータ</param>
        /// <param name="oAppOption">変換前のアプリオプションデータ</param>
        /// <param name="IsMonochrome">モノクロかどうか</param>
        /// <returns></returns>
        public static DRADEVIO.bt.psa.v4.DataObjectV716.Device.CDeviceData DataDatatoV716(
                                   DRADEVIO.bt.psa.v2.DataObject.Device.CDeviceData source
                                 , DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption oAppOption
                                 , bool IsMonochrome)
        {
            DRADEVIO.bt.psa.v3.DataObjectV30.Device.CDeviceData Src1 = new v3.DataObjectV30.Device.CDeviceData();
            DRADEVIO.bt.psa.v2.DataObjectV23.Device.CDeviceData Src2 = null;

            // No intermediate version is skipped: the V23 result feeds the V30 converter, whose
            // result replaces the instance created above.
            Src2 = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.CConvertDevice.DataDataToV23(source);

            Src1 = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.CConvertDevice.DataDataToV30(Src2);

            return DRADEVIO.bt.psa.v4.DataConvertV716.UnityToUnity.V30toV716.CConvertDevice.DataDatatoV716(Src1, oAppOption, IsMonochrome);
        }

        #endregion
    }
}
