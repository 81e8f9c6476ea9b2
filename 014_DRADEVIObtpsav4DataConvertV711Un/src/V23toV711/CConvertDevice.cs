/*
 * Converts device information into the Ver7.11 object model, either by copying fields directly or
 * by chaining two converters that already exist. DevicetoV711 copies six identification fields
 * from a V23 device object into a fresh V711 object. DataDatatoV711 maps nothing itself. It first
 * lifts the V23 device data to the V30 structure, then hands that V30 result, with the options and
 * the monochrome flag, to the V30-to-V711 converter, so the intermediate V30 step decides what the
 * output can hold.
 */
using DataConvertV32 = DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V30toV711;
using DRADEVIO.bt.psa.v2.DataObjectV23;
using DataObjectV20  = DRADEVIO.bt.psa.v4.DataObjectV711;

namespace DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V23toV711
{
    /// <summary>
    /// 機器情報データの変換クラス
    /// </summary>
    public class CConvertDevice
    {
        /// <summary>
        /// 取得した機器情報を固有ＤＢクラスに変換する（Ver7.11）
        /// </summary>
        /// <param name="_Device">機器情報データ</param>
        /// <returns>固有ＤＢクラス形式の機器情報</returns>
        public static DataObjectV20.CDevice DevicetoV711(CDevice _Device)
        {
            // A new instance is built on every call and the input is only read; a null _Device
            // throws at the first property access.
            DataObjectV20.CDevice posfix = new DataObjectV20.CDevice();
            posfix.FWVersion   = _Device.FWVersion;
            posfix.HostAddress = _Device.HostAddress;
            posfix.MacAddress  = _Device.MacAddress;
            posfix.ModelName   = _Device.ModelName;
            posfix.SysName     = _Device.SysName;
            posfix.SysObjectId = _Device.SysObjectId;
            return posfix;
        }
        /// <summary>
        /// 取得した機器情報データの構造をVer2.3から、Ver7.11に変換する
        /// </summary>
        /// <param name="source">取得した機器情報データ</param>
        /// <param name="oAppOption">処理区分（トランザクション情報取得カウンタ情報取得の要否）</param>
        /// <param name="IsMonochrome">モノクロフラグ</param>
        /// <returns>Ver7.11に変換した機器情報データ</returns>
        public static DataObjectV20.Device.CDeviceData DataDatatoV711(DRADEVIO.bt.psa.v2.DataObjectV23.Device.CDeviceData source, DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption oAppOption, bool IsMonochrome)
        {
            DRADEVIO.bt.psa.v3.DataObjectV30.Device.CDeviceData v32Data = new DRADEVIO.bt.psa.v3.DataObjectV30.Device.CDeviceData();
            // First hop: the V23 data becomes V30, and only this returned object is used from here
            // on.
            v32Data = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.CConvertDevice.DataDataToV30(source);
            // Second hop: oAppOption and IsMonochrome are used only here, because the V23-to-V30
            // step takes neither.
            return DataConvertV32.CConvertDevice.DataDatatoV711(v32Data, oAppOption, IsMonochrome);
        }
    }
}
