/*
 * Converts a V711 device object into its V55 counterpart. DeviceToV55 copies six identity fields
 * one to one. DataDataToV55 builds the detail data in two branches: address-book data
 * (abbreviations, group abbreviations, program keys) and user-authentication data (auth setting,
 * users, tracks). Each branch hands its parts to a per-type converter under V711toV55. A source
 * collection that is null is skipped and the target keeps its default value, and the app option is
 * read only when authentication data is present.
 */
using System;
using System.Text;
using V55 = DRADEVIO.bt.psa.v4.DataObjectV55;
using DataConvertV55 = DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V711toV55;
using MyApp = DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine;
using DataObjectV711sl = DRADEVIO.bt.psa.v4.DataObjectV711;
using DataObjectV55sl = DRADEVIO.bt.psa.v4.DataObjectV55;

namespace DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V711toV55
{
    /// <summary>
    /// デバイス情報データ変換クラス
    /// </summary>
    /// <remarks>
    /// ～V32  共通IWS内で定義 ⇒ CommonToV62.Combination.CConvertCommon
    /// </remarks> 
    public class CConvertDevice
    {
        /// <summary>
        /// デバイス情報データ
        /// </summary>
        /// <param name="_Device">変換元データ</param>
        /// <returns>変換結果データ</returns>
        /// <remarks>
        /// ～V32  CommonToV62.Combination.CConvertCommon.DeviceToV62
        /// </remarks> 
        public static V55.CDevice DeviceToV55(DataObjectV711sl.CDevice _Device)
        {
            // A new object is always returned and the source is only read; a null _Device throws
            // NullReferenceException on the first field read.
            V55.CDevice retData = new V55.CDevice();
            retData.FWVersion = _Device.FWVersion;
            retData.HostAddress = _Device.HostAddress;
            retData.MacAddress = _Device.MacAddress;
            retData.ModelName = _Device.ModelName;
            retData.SysName = _Device.SysName;
            retData.SysObjectId = _Device.SysObjectId;
            return retData;
        }

        /// <summary>
        /// デバイスデータ詳細データ
        /// </summary>
        /// <param name="_DeviceData">変換元データ</param>
        /// <param name="_AppOption">AppOption</param>
        /// <param name="IsMonochrome">カラー機判定フラグ</param>
        /// <returns>変換結果データ</returns>
        /// <remarks>
        /// ～V32  CommonToV62.Combination.CConvertCommon.DataDataToV62
        /// </remarks> 
        public static V55.Device.CDeviceData DataDataToV55(DataObjectV711sl.Device.CDeviceData _DeviceData, MyApp.AppOption.CAppOption _AppOption, bool IsMonochrome)
        {
            V55.Device.CDeviceData retData = new DataObjectV55.Device.CDeviceData();
            // 短縮情報変換
            retData.Address = new V55.Device.CAddress();
            if (_DeviceData.Address != null)
            {
                // 短縮情報データ
                if (_DeviceData.Address.AbbrCollection != null)
                {
                    retData.Address.AbbrCollection = DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V711toV55.Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection);
                }
                // グループ短縮情報データ
                if (_DeviceData.Address.GroupAbbrCollection != null)
                {
                    retData.Address.GroupAbbrCollection = DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V711toV55.Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection);
                }
                // Programkeyデータ
                if (_DeviceData.Address.ProgramKeyCollection != null)
                {
                    retData.Address.ProgramKeyCollection = DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V711toV55.Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection);
                }
            }
            // ユーザ管理認証情報変換
            if (_DeviceData.Authentication != null)
            {
                // Passed by ref into ConvertItem, which may assign it; this method never reads it
                // afterwards.
                V55.Device.UserAuth.CAuthSetting toAuthSetting = null;

                retData.Authentication = new V55.Device.CAuthentication();

                // 認証情報
                bool Bulkshared = _AppOption.BulkFunctionConvertUserSelect;
                retData.Authentication.AuthSetting = DataConvertV55.UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, ref toAuthSetting, Bulkshared);
                // ユーザデータ
                if (_DeviceData.Authentication.UserCollection != null)
                {
                    retData.Authentication.UserCollection = DataConvertV55.UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption);
                }
                // 部門データ
                if (_DeviceData.Authentication.TrackCollection != null)
                {
                    // IsMonochrome reaches only the track conversion; the user conversion receives
                    // the app option alone.
                    retData.Authentication.TrackCollection = DataConvertV55.UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, _AppOption, IsMonochrome);
                }
            }
            // Authentication keeps the V55 constructor's value when the source has none, unlike
            // Address, which is always replaced.
            return retData;
        }

    }
}
