/*
 * Converts V79 device objects into V55 device objects. DeviceToV55 copies six identification
 * fields into a new object. DataDataToV55 builds a new device-data object and always gives it an
 * address-book container. It then fills the abbreviated-destination, group and program-key
 * collections and the authentication part, but only where the matching source part is non-null. It
 * hands each part to the address and user-auth converters imported from the V79toV55 namespaces,
 * passing along the application option and the monochrome flag where those converters need them.
 */
using System;
using System.Text;
using DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.ContainerData;  // IContainerData
using DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.Define;
using DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.Device.Address.Parameter;  // CEnumDefine
using DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.Logger;  // CLogger
using DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.User.UserInformation;  // CConstructionMethod
using DRADEVIO.bt.psa.v4.DataObjectV55.Device;
using DRADEVIO.bt.psa.v4.DataObjectV55;
using IContainerData = DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.ContainerData.IContainerData;
using DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.Logger;
using DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.User.UserInformation;
using DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.Device.Address.Parameter;
using DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V79toV55.Address;
using DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine;
using DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V79toV55.UserAuth;
using DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V79toV55.Common;

namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V79toV55
{
    /// <summary>
    /// V79->V55のデータコンバート
    /// </summary>
    public class CConvertDevice
    {
        /// <summary>
        /// 払い出しデータをV55へ変換
        /// </summary>
        /// <param name="_Device">Device情報</param>
        /// <returns>変換後Device情報</returns>
        public static CDevice DeviceToV55(DataObjectV79.CDevice _Device)
        {
            // All six values are copied across unchanged; _Device must be non-null, or reading its
            // members throws NullReferenceException.
            return new CDevice()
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
        /// 払い出しデータをV55へ変換
        /// </summary>
        /// <param name="_DeviceData">DeviceData</param>
        /// <param name="_AppOption">アプリケーションオプション</param>
        /// <param name="IsMonochrome">ブラック・ホワイトか否か (0-フルカラー機 / 1-白黒機)</param>
        /// <returns>変換後DeviceData</returns>
        public static CDeviceData DataDataToV55(DataObjectV79.Device.CDeviceData _DeviceData, DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption _AppOption, bool IsMonochrome)
        {
            // The result is always a new object; nothing from the caller's V55 data is reused.
            CDeviceData _ConvToInnerData = new CDeviceData();

            //アドレス帳データ
            _ConvToInnerData.Address = new DataObjectV55.Device.CAddress();
            // The Address container is created before this check, so a source with no address data
            // still yields an empty container rather than a null Address.
            if (_DeviceData.Address != null)
            {
                // Each sub-collection is converted on its own, so a null source collection leaves
                // only that destination collection unassigned.
                if (_DeviceData.Address.AbbrCollection != null)
                {
                    _ConvToInnerData.Address.AbbrCollection = CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection);
                }
                if (_DeviceData.Address.GroupAbbrCollection != null)
                {
                    _ConvToInnerData.Address.GroupAbbrCollection = CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection);
                }
                if (_DeviceData.Address.ProgramKeyCollection != null)
                {
                    _ConvToInnerData.Address.ProgramKeyCollection = CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection);
                }
            }

            //ユーザ認証データ
            if (_DeviceData.Authentication != null)
            {
                // Starts as null and is passed by reference, so the auth-setting converter gets no
                // existing target object to fill.
                DataObjectV55.Device.UserAuth.CAuthSetting _AuthSetting = null;

                // Authentication is created only inside this branch; when the source has none, it
                // is not assigned here at all.
                _ConvToInnerData.Authentication = new CAuthentication();

                // _AppOption is dereferenced here, so it must be non-null whenever the source
                // carries authentication data.
                bool bBulkUser = _AppOption.BulkFunctionConvertUserSelect;
                // Unlike the collections below, AuthSetting is converted without a null check, so
                // a null source AuthSetting is left for ConvertItem to handle.
                _ConvToInnerData.Authentication.AuthSetting = CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, ref _AuthSetting, bBulkUser);

                if (_DeviceData.Authentication.UserCollection != null)
                {
                    _ConvToInnerData.Authentication.UserCollection = CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption);
                }

                if (_DeviceData.Authentication.TrackCollection != null)
                {
                    // Track conversion is the only step that receives IsMonochrome as well as the
                    // application option.
                    _ConvToInnerData.Authentication.TrackCollection = CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, _AppOption, IsMonochrome);
                }

            }
            return _ConvToInnerData;

        }
    }
}
