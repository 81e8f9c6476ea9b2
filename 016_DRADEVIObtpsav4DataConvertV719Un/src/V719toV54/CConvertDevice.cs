/*
 * Builds V54 device objects from V719 ones. DeviceToV54 copies six identifying fields.
 * DataDataToV54 assembles the device data from per-section converters in the Address and UserAuth
 * namespaces. Address-book entries, group entries and program keys go through the address
 * converters. Authentication settings, users and tracking entries go through the user-auth
 * converters, which also receive the application options and the monochrome flag. A source
 * collection that is null is skipped, and the matching V54 member keeps whatever the new object
 * set it to.
 */
using System;
using System.Text;
using V54Entity = DRADEVIO.bt.psa.v4.DataObjectV54;
using V719Entity = DRADEVIO.bt.psa.v4.DataObjectV719;

namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V719toV54
{
    /// <summary>
    /// V719からV54に変換を行います
    /// </summary>
    public class CConvertDevice
    {
        #region メソッド
        /// <summary>
        /// V719からV54に変換を行います
        /// </summary>
        /// <param name="_Device">対象元</param>
        /// <returns>変換後データ</returns>
        public static V54Entity.CDevice DeviceToV54(V719Entity.CDevice _Device)
        {
            // A fresh V54 object is filled field by field. A null _Device throws
            // NullReferenceException at the first read.
            V54Entity.CDevice ret = new V54Entity.CDevice();
            ret.FWVersion = _Device.FWVersion;
            ret.HostAddress = _Device.HostAddress;
            ret.MacAddress = _Device.MacAddress;
            ret.ModelName = _Device.ModelName;
            ret.SysName = _Device.SysName;
            ret.SysObjectId = _Device.SysObjectId;
            return ret;
        }
        /// <summary>
        /// v719からv54に変換を行います
        /// </summary>
        /// <param name="_DeviceData">対象者</param>
        /// <returns>変換後データ</returns>
        public static V54Entity.Device.CDeviceData DataDataToV54(V719Entity.Device.CDeviceData _DeviceData,
            DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption _AppOption,
            bool IsMonochrome)
        {
            V54Entity.Device.CDeviceData _54DeviceData = new V54Entity.Device.CDeviceData();
            #region V54アドレス帳の作成
            // The V54 address container is created whether or not the source has one, so callers
            // always get a non-null Address. Only the collections inside it depend on the source.
            _54DeviceData.Address = new V54Entity.Device.CAddress();
            if (_DeviceData.Address != null)
            {
                // アドレス帳
                if (_DeviceData.Address.AbbrCollection != null)
                {
                    _54DeviceData.Address.AbbrCollection = Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection);
                }
                // グループアドレス帳
                if (_DeviceData.Address.GroupAbbrCollection != null)
                {
                    _54DeviceData.Address.GroupAbbrCollection = Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection);
                }
                // プログラムキー
                if (_DeviceData.Address.ProgramKeyCollection != null)
                {
                    _54DeviceData.Address.ProgramKeyCollection = Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection);
                }
            }
            #endregion
            #region V54認証情報の作成
            // The authentication block is built only when the source has one. _AppOption and
            // IsMonochrome are read only inside this branch, so a null _AppOption fails only when
            // authentication data is present.
            if (_DeviceData.Authentication != null)
            {
                // Starts as null and is handed by reference to the setting converter as its
                // target. The converter's return value, not this variable, is what gets stored.
                V54Entity.Device.UserAuth.CAuthSetting _AuthSetting = null;
                _54DeviceData.Authentication = new V54Entity.Device.CAuthentication();

                // 認証設定
                bool _IsConvertUserSelect = _AppOption.BulkFunctionConvertUserSelect;
                _54DeviceData.Authentication.AuthSetting = UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, ref _AuthSetting, _IsConvertUserSelect);

                // ユーザ
                if (_DeviceData.Authentication.UserCollection != null)
                {
                    _54DeviceData.Authentication.UserCollection = UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption);
                }

                // Cost
                if (_DeviceData.Authentication.TrackCollection != null)
                {
                    // IsMonochrome reaches only the tracking conversion. The user conversion
                    // receives the options alone.
                    _54DeviceData.Authentication.TrackCollection = UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, _AppOption, IsMonochrome);
                }
            }
            #endregion
            return _54DeviceData;
        }
        #endregion
    }
}
