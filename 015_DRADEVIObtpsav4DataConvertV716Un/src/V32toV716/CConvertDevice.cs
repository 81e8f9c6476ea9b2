/*
 * Turns V32 device data into the V716 model. DevicetoV716 copies six identifying fields into a new
 * device object. DataDatatoV716 builds a new device data object and fills its address-book and
 * authentication parts, handing each source part to the per-type converters reached through the
 * DataConvert_V716 alias. Each part is converted only when its source object is non-null, and the
 * app option is passed on only to the user converter.
 */
using DRADEVIO.bt.psa.v4.DataObjectV716;
using DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption;
using DRADEVIO.bt.psa.v4.DataObjectV716.Device.Common;

using DataObjectV32 = DRADEVIO.bt.psa.v3.DataObjectV32;
using DataConvert_V716 = DRADEVIO.bt.psa.v4.DataConvertV716.UnityToUnity.V32toV716;

namespace DRADEVIO.bt.psa.v4.DataConvertV716.UnityToUnity.V32toV716
{
    /// <summary>
    /// X型機器情報の型変換
    /// </summary>
    public class CConvertDevice
    {
        /// <summary>
        /// デバイス型の変換
        /// </summary>
        /// <param name="_Device"></param>
        /// <returns></returns>
        public static DataObjectV716.CDevice DevicetoV716(DataObjectV32.CDevice _Device)
        {
            // Only these six fields are carried over; any other member of the new V716 device
            // keeps whatever value its constructor gives it.
            return new DataObjectV716.CDevice()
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
        /// X to V716
        /// 　本プラグインはここが開始点となります
        /// ここを参考にして情報の変換を行ってください
        /// </summary>
        /// <param name="source"></param>
        /// <param name="oAppOption"></param>
        /// <returns></returns>
        public static DataObjectV716.Device.CDeviceData DataDatatoV716(DataObjectV32.Device.CDeviceData source, CAppOption oAppOption)
        {
            DataObjectV716.Device.CDeviceData deviceData = new DataObjectV716.Device.CDeviceData();

            //アドレス帳関連データ変換
            deviceData.Address = new DataObjectV716.Device.CAddress();
            // The Address container is created before this check, so the result always has a
            // non-null Address even when the source has none. Its AbbrCollection is left
            // unassigned when either source level is null.
            if (source.Address != null)
            {
                if (source.Address.AbbrCollection != null)
                {
                    deviceData.Address.AbbrCollection = DataConvert_V716.Address.CAbbr.CreateCollection(source.Address.AbbrCollection);
                }
            }
            //識別情報関連データ変換
            if (source.Authentication != null)
            {
                //変換 機器情報ー＞識別情報
                DataObjectV716.Device.UserAuth.CAuthSetting oAuthSettingV716 = null;
                // Authentication is created only inside this branch, so a source without
                // authentication leaves it unassigned. The ref local passed below starts as null
                // and is not read afterwards; only the returned value is stored.
                deviceData.Authentication = new DataObjectV716.Device.CAuthentication();
                deviceData.Authentication.AuthSetting
                    = DataConvert_V716.UserAuth.CAuthSetting.ConvertItem(source.Authentication.AuthSetting, ref oAuthSettingV716);

                // Users and tracks are checked separately, so a missing collection on one side
                // does not stop the other from being converted.
                if (source.Authentication.UserCollection != null)
                {
                    deviceData.Authentication.UserCollection
                        = DataConvert_V716.UserAuth.CUser.CreateCollection(source.Authentication.UserCollection, oAppOption);
                }
                if (source.Authentication.TrackCollection != null)
                {
                    deviceData.Authentication.TrackCollection
                        = DataConvert_V716.UserAuth.CTrack.CreateCollection(source.Authentication.TrackCollection);
                }
            }
            return deviceData;
        }
    }
}
