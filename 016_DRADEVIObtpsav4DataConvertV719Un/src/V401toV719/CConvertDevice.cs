/*
 * Converts a device record and its settings data from the V401 object model into the V719 model,
 * partly by copying fields and partly by handing each sub-table to its own converter. DevicetoV719
 * copies the identity fields one to one. DataDatatoV719 walks the settings tree and converts the
 * address tables and the authentication data only where the source parts exist. It passes the
 * application option on to the user converter only. Both methods build new V719 objects and return
 * them.
 */
using System;
using System.Text;
using DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine;
using DRADEVIO.bt.psa.v4.DataObjectV719;
using DRADEVIO.bt.psa.v4.DataObjectV719.Device;
using DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth;
using DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter;
using E201 = DRADEVIO.bt.psa.v4.DataObjectV401;
using N = DRADEVIO.bt.psa.v4.DataObjectV719;
using DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption;

namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V401toV719
{
    /// <summary>
    /// 装置情報変換コンバートクラス
    /// </summary>
    public class CConvertDevice
    {
        /// <summary>
        /// 装置情報のデータ変換を実行します＜装置情報＞
        /// </summary>
        /// <param name="_Device">変換前の装置情報</param>
        /// <returns>変換した値</returns>
        public static CDevice DevicetoV719(E201.CDevice _Device)
        {
            // The six identity fields are copied without conversion; any other property of the new
            // object keeps whatever its constructor sets.
            CDevice Device = new CDevice();
            Device.FWVersion = _Device.FWVersion;
            Device.HostAddress = _Device.HostAddress;
            Device.MacAddress = _Device.MacAddress;
            Device.ModelName = _Device.ModelName;
            Device.SysName = _Device.SysName;
            Device.SysObjectId = _Device.SysObjectId;
            return Device;
        }

        /// <summary>
        /// 装置情報のデータ変換を実行します＜設定情報＞
        /// </summary>
        /// <param name="_DeviceData">変換前の設定情報</param>
        /// <param name="_AppOption">アプリケーションオプション</param>
        /// <returns>変換した値</returns>
        public static CDeviceData DataDatatoV719(E201.Device.CDeviceData _DeviceData, CAppOption _AppOption)
        {
            CDeviceData DeviceData = new CDeviceData();
            //宛先
            DeviceData.Address = new CAddress();
            // The address container is created before this check, so the result has an Address
            // even when the source has none. Each table inside it is assigned only when the
            // matching source table is not null, and otherwise is left as the new container sets
            // it.
            if (_DeviceData.Address != null)
            {
                //宛先番号
                if (_DeviceData.Address.AbbrCollection != null)
                {
                    // The three address tables are converted independently, so a null table in the
                    // source does not stop the other two from being converted.
                    DeviceData.Address.AbbrCollection = Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection);
                }
                //グループ番号
                if (_DeviceData.Address.GroupAbbrCollection != null)
                {
                    DeviceData.Address.GroupAbbrCollection = Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection);
                }
                //ファンクションキー短縮番号
                if (_DeviceData.Address.ProgramKeyCollection != null)
                {
                    DeviceData.Address.ProgramKeyCollection = Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection);
                }
            }
            //認証
            if (_DeviceData.Authentication != null)
            {
                // Authentication is created only when the source has it; otherwise the result
                // keeps whatever the new CDeviceData holds for it.
                DeviceData.Authentication = new CAuthentication();
                //認証設定
                CAuthSetting authSetting = null;
                // The null ref makes ConvertItem create a new V719 settings object, which is both
                // stored in authSetting and returned. The source AuthSetting is not null-checked
                // here, and ConvertItem reads its members directly, so the source must carry one.
                DeviceData.Authentication.AuthSetting = UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, ref authSetting);
                //ユーザー情報
                if (_DeviceData.Authentication.UserCollection != null)
                {
                    // The application option goes only to the user converter; the address and
                    // track converters take just their source table.
                    DeviceData.Authentication.UserCollection = UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption);
                }
                //機能を開放する機器
                if (_DeviceData.Authentication.TrackCollection != null)
                {
                    // CTrack.CreateCollection converts each track into a new object, so nothing is
                    // merged into existing V719 items on this path.
                    DeviceData.Authentication.TrackCollection = UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection);
                }
            }
            return DeviceData;
        }

    }
}
