/*
 * Converts device data from the Ver2.3 object model to the Ver7.16 model. DevicetoV716 builds a
 * new V716 CDevice by copying six identifying properties straight across. Any other property of
 * that object keeps the value it gets from the parameterless construction. DataDatatoV716 maps no
 * fields itself: it first converts the V23 device data to the Ver3.0 model. It then hands that
 * result, with the app option and the monochrome flag, to the V30toV716 converter.
 */
using DRADEVIO.bt.psa.v2.DataObjectV23;
using DRADEVIO.bt.psa.v4.DataObjectV716.Device;

namespace DRADEVIO.bt.psa.v4.DataConvertV716.UnityToUnity.V23toV716
{
    public class CConvertDevice
    {
        /// <summary>
        /// サービス呼出用CDeviceクラスを使用機器情報クラスへコンバート
        /// </summary>
        /// <param name="_Device">サービス呼出用CDeviceクラス</param>
        /// <returns>使用機器情報クラス</returns>
        public static DRADEVIO.bt.psa.v4.DataObjectV716.CDevice DevicetoV716(DRADEVIO.bt.psa.v2.DataObjectV23.CDevice _Device)
        {
            //CDeviceクラスへ
            return new DataObjectV716.CDevice
            {
                FWVersion = _Device.FWVersion,
                HostAddress = _Device.HostAddress,
                MacAddress = _Device.MacAddress,
                ModelName = _Device.ModelName,
                SysName = _Device.SysName,
                SysObjectId = _Device.SysObjectId,
            };
        }

        /// <summary>
        /// Only the V30-to-V716 stage receives oAppOption and IsMonochrome. The V23-to-V30 step
        /// works from source alone, so anything that depends on those options is decided in the
        /// second step. The V716 object that step returns is passed back unchanged.
        /// </summary>
        public static DRADEVIO.bt.psa.v4.DataObjectV716.Device.CDeviceData DataDatatoV716(DRADEVIO.bt.psa.v2.DataObjectV23.Device.CDeviceData source, v2.Plugin.InterfaceDefine.AppOption.CAppOption oAppOption, bool IsMonochrome)
        {
            DRADEVIO.bt.psa.v3.DataObjectV30.Device.CDeviceData vars3_tmp = new DRADEVIO.bt.psa.v3.DataObjectV30.Device.CDeviceData();
            //CDeviceDataクラスへ
            DRADEVIO.bt.psa.v3.DataObjectV30.Device.CDeviceData vars3 = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.CConvertDevice.DataDataToV30(source);
            //バージョンUP用のコンバート
            return V30toV716.CConvertDevice.DataDatatoV716(vars3, oAppOption, IsMonochrome);
        }
    }
}
