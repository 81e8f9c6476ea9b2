/*
 * Converts device objects from the Ver23 data model into the V727 model. DevicetoV727 builds the
 * result itself by copying identification fields. DataDatatoV727 does not convert directly. It
 * first turns the Ver23 device data into Ver30 with the Ver30 library's V23toV30 converter, then
 * hands that intermediate object, with the app option and monochrome flag, to this library's
 * V30toV727 converter.
 */
using DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption;
using DataObjectV30 = DRADEVIO.bt.psa.v3.DataObjectV30;

namespace DRADEVIO.bt.psa.v4.DataConvertV727.UnityToUnity.V23toV727
{
    public class CConvertDevice
    {
        #region 静的なコンバートメソッド

        /// <summary>
        /// オブジェクトを変換（Ver23 -> Ver4.0）
        /// </summary>
        public static DRADEVIO.bt.psa.v4.DataObjectV727.CDevice DevicetoV727(DRADEVIO.bt.psa.v2.DataObjectV23.CDevice _Device)
        {
            // A new V727 object is built on every call and only these six properties are copied;
            // any other property keeps whatever the V727 constructor gives it.
            DataObjectV727.CDevice DeviceV40 = new DataObjectV727.CDevice()
            {
                FWVersion = _Device.FWVersion,
                HostAddress = _Device.HostAddress,
                MacAddress = _Device.MacAddress,
                ModelName = _Device.ModelName,
                SysName = _Device.SysName,
                SysObjectId = _Device.SysObjectId
            };

            return DeviceV40;
        }

        /// <summary>
        /// オブジェクトを変換（Ver23 -> Ver4.0）
        /// </summary>
        /// <param name="source">デバイスデータ情報クラス</param>
        /// <returns>デバイスデータ情報クラス</returns>
        public static DRADEVIO.bt.psa.v4.DataObjectV727.Device.CDeviceData DataDatatoV727(DRADEVIO.bt.psa.v2.DataObjectV23.Device.CDeviceData source, CAppOption oAppOption, bool IsMonochrome)
        {
            DataObjectV30.Device.CDeviceData dataV30 = new DRADEVIO.bt.psa.v3.DataObjectV30.Device.CDeviceData();

            // 二度手間しているが本来の処理のために繋いでいる
            dataV30 = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.CConvertDevice.DataDataToV30(source);

            // The app option and monochrome flag reach only this second step, because the
            // Ver23-to-Ver30 step is given nothing but the source.
            return DataConvertV727.UnityToUnity.V30toV727.CConvertDevice.DataDatatoV727(dataV30, oAppOption, IsMonochrome);
        }

        #endregion
    }
}
