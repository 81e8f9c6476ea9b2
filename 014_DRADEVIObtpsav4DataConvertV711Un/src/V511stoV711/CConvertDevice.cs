/*
 * Builds V711 device objects from V511s ones by copying values and handing nested data to per-type
 * converters. DevicetoV711 copies the six identity fields of a device. DataDatatoV711 always
 * creates the address container, then fills the abbreviation, group and program key collections
 * only where the source has them. It converts the authentication block only when it exists,
 * passing the application options to the user converter and the monochrome flag to the track
 * converter.
 */
using System;

using DRADEVIO.bt.psa.v4.DataObjectV511s;
using DRADEVIO.bt.psa.v4.DataObjectV511s.Device;
using DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption;
using DV711                     = DRADEVIO.bt.psa.v4.DataObjectV711;
using V511s                     = DRADEVIO.bt.psa.v4.DataObjectV511s;
using DV711Device               = DRADEVIO.bt.psa.v4.DataObjectV711.Device;
using DV711Common  = DRADEVIO.bt.psa.v4.DataObjectV711.Device.Common;
using DV711UserAuth = DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth;
using DV711Conv    = DRADEVIO.bt.psa.v4.DataConvertV711;
using DV711Address = DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V511stoV711.Address;
using DV711UserAuthConv = DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V511stoV711.UserAuth;

namespace DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V511stoV711
{
    public class CConvertDevice
    {
        #region メソッド

        /// <summary>
        /// 機器情報のV711バージョンへの以降処理を実行します
        /// </summary>
        /// <param name="_Device">V511デバイス情報</param>
        /// <returns>V711デバイス情報</returns>
        public static DV711.CDevice DevicetoV711(V511s.CDevice _Device)
        {
            //機器情報
            DV711.CDevice oDevice11 = new DV711.CDevice
                                      {
                                          FWVersion   = _Device.FWVersion,
                                          HostAddress = _Device.HostAddress,
                                          MacAddress  = _Device.MacAddress,
                                          ModelName   = _Device.ModelName,
                                          SysName     = _Device.SysName,
                                          SysObjectId = _Device.SysObjectId
                                      };
            // Only these six values are carried over; every other member of the new device keeps
            // whatever its constructor gives it.
            return oDevice11;
        }

        /// <summary>
        /// 機器構成情報のV711への変換を行います
        /// </summary>
        /// <param name="_DeviceData">V511sデバイスデータ情報</param>
        /// <param name="oAppOption">アプリケーションオプション情報</param>
        /// <param name="IsMonochrome">カラーサポートの有無</param>
        public static DV711Device.CDeviceData DataDatatoV711
            (V511s.Device.CDeviceData _DeviceData, CAppOption oAppOption, bool IsMonochrome)
        {
            DV711Device.CDeviceData oDeviceData = new DV711Device.CDeviceData();

            //アドレス帳情報をV711形式のデータに変換
            oDeviceData.Address = new DV711Device.CAddress();
            // When the source has no address data, the result still holds an empty CAddress, so
            // callers get a non-null Address either way; each collection is replaced only when its
            // source collection is non-null.
            if (_DeviceData.Address != null)
            {
                //アドレス帳コレクション作成
                if (_DeviceData.Address.AbbrCollection != null)
                    oDeviceData.Address.AbbrCollection = DV711Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection);

                //グループアドレスコレクション作成
                if (_DeviceData.Address.GroupAbbrCollection != null)
                    oDeviceData.Address.GroupAbbrCollection = DV711Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection);

                //プログラムキーコレクション作成
                if (_DeviceData.Address.ProgramKeyCollection != null)
                    oDeviceData.Address.ProgramKeyCollection = DV711Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection);
            }

            // ユーザー認証データをV711形式のデータに変換
            if (_DeviceData.Authentication != null)
            {
                // Passed by ref while null, so the converter gets no existing target object; the
                // value stored in AuthSetting is what the call returns.
                DV711UserAuth.CAuthSetting _AuthSetting = null;

                // Authentication is assigned only inside this branch, so with no source
                // authentication the result keeps whatever the CDeviceData constructor set; within
                // the branch AuthSetting is always converted, while the user and track collections
                // are converted only when present.
                oDeviceData.Authentication = new  DV711Device.CAuthentication();
                //認証設定データ作成
                oDeviceData.Authentication.AuthSetting = DV711UserAuthConv.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, ref _AuthSetting);

                 // ユーザーデータ作成
                 if (_DeviceData.Authentication.UserCollection != null)
                     oDeviceData.Authentication.UserCollection = DV711UserAuthConv.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, oAppOption);

                 // トラックデータ作成
                 if (_DeviceData.Authentication.TrackCollection != null)
                     oDeviceData.Authentication.TrackCollection = DV711UserAuthConv.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, IsMonochrome);
            }

            return oDeviceData;
        }
        #endregion
    }
}
