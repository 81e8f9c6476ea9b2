//---------------------------------------------------------------------
//
//  CConvertDevice.cs
//
//      機器情報のコンバート処理を実装する
//
//---------------------------------------------------------------------
using System;
using DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption;
using DRADEVIO.bt.psa.v4.DataObjectV60;
using DRADEVIO.bt.psa.v4.DataObjectV60.Device;
using CONVv60 = DRADEVIO.bt.psa.v4.DataObjectV60;
using CONVv719 = DRADEVIO.bt.psa.v4.DataObjectV719;

namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V719toV60
{
    /// <summary>
    /// 機器情報のコンバート処理を実装するクラス
    /// </summary>
    public class CConvertDevice
    {
        /// <summary>
        /// DeviceオブジェクトをV60.Deviceオブジェクトに変換する
        /// </summary>
        /// <param name="_Device">Deviceオブジェクト</param>
        /// <returns>V60.Deviceオブジェクト</returns>
        public static CDevice DeviceToV60(CONVv719.CDevice _Device)
        {
            // Copies the six identity fields one to one into a new V60 device. There is no null
            // check, so a null _Device throws a NullReferenceException.
            return new CDevice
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
        /// DeviceDataオブジェクトをV60.DeviceDataオブジェクトに変換する
        /// </summary>
        /// <param name="_DeviceData">DeviceDataオブジェクト</param>
        /// <param name="_AppOption">AppOptionオブジェクト</param>
        /// <param name="IsMonochrome">Trueの場合はモノクロ画面</param>
        /// <returns>V60.DeviceDataオブジェクト</returns>
        public static CDeviceData DataDataToV60(CONVv719.Device.CDeviceData _DeviceData,
            DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption _AppOption, bool IsMonochrome)
        {
            // The result is built in steps. Address is always set, but Authentication is set only
            // when the source has one.
            CONVv60.Device.CDeviceData a_DeviceData = new CONVv60.Device.CDeviceData();

            // 宛先の変換
            a_DeviceData.Address = new CONVv60.Device.CAddress();

            // The destination CAddress is created before this check. A source with no Address
            // still yields an empty CAddress, and any source sub-collection that is null leaves
            // that collection as the new CAddress set it.
            if (_DeviceData.Address != null)
            {
                // 個人情報
                if (_DeviceData.Address.AbbrCollection != null)
                {
                    // 個人情報
                    a_DeviceData.Address.AbbrCollection = Address.CAbbr.CreateCollection(
                    _DeviceData.Address.AbbrCollection);

                }

                // Group entries are converted only when the source collection exists, as with the
                // other two address collections.
                if (_DeviceData.Address.GroupAbbrCollection != null)
                {
                    // グループ一括
                    a_DeviceData.Address.GroupAbbrCollection = Address.CGroupAbbr.Convert(
                        _DeviceData.Address.GroupAbbrCollection);

                }

                // Program keys follow the same rule: a null source collection is skipped and not
                // replaced by an empty one.
                if (_DeviceData.Address.ProgramKeyCollection != null)
                {
                    // プログラムキー
                    a_DeviceData.Address.ProgramKeyCollection = Address.CProgramKey.Convert(
                        _DeviceData.Address.ProgramKeyCollection);
                }
            }

            // 認証の変換
            if (_DeviceData.Authentication != null)
            {
                // Authentication is created only inside this branch. When the source has none, the
                // result keeps whatever the CDeviceData constructor left there.
                a_DeviceData.Authentication = new CONVv60.Device.CAuthentication();
                // This starts as null and is passed by ref to ConvertItem. The value stored on the
                // result is ConvertItem's return value, not this variable.
                CONVv60.Device.UserAuth.CAuthSetting v60authentication = null;
                // The application option flag is handed to ConvertItem as its third argument under
                // the name isColor. The IsMonochrome parameter is not used for the auth setting.
                bool isColor = _AppOption.BulkFunctionConvertUserSelect;
                a_DeviceData.Authentication.AuthSetting = UserAuth.CAuthSetting.ConvertItem(
                            _DeviceData.Authentication.AuthSetting,
                            ref v60authentication,
                            isColor);

                // The user and track collections are converted independently, and each is skipped
                // when its source is null.
                if (_DeviceData.Authentication.UserCollection != null)
                {
                    // User conversion receives the whole application option object rather than a
                    // single flag.
                    a_DeviceData.Authentication.UserCollection = UserAuth.CUser.CreateCollection(
                        _DeviceData.Authentication.UserCollection, _AppOption);
                }

                if (_DeviceData.Authentication.TrackCollection != null)
                {
                    // Track conversion is the only step in this method that uses IsMonochrome.
                    a_DeviceData.Authentication.TrackCollection = UserAuth.CTrack.CreateCollection(
                        _DeviceData.Authentication.TrackCollection, _AppOption,
                        IsMonochrome);
                }
            }

            // The same object that was filled in above is returned. Parts the source did not
            // supply are left as constructed.
            return a_DeviceData;
        }
    }
}
