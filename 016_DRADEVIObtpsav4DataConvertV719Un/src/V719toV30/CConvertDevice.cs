/*
 * Converts V719 device objects into their V30 counterparts. DeviceToV30 copies six identity fields
 * into a new CDevice. DataDataToV30 builds a new CDeviceData and gives it a new CAddress first. It
 * then fills the abbreviated, group and program address lists and the authentication settings,
 * users and tracks from whichever source parts are non-null. Any exception raised along the way is
 * swallowed and the partly filled result is returned, so a caller cannot tell a failed conversion
 * from a complete one.
 */
namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V719toV30
{
    using DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption;
    using DRADEVIO.bt.psa.v3.DataObjectV30;
    using DRADEVIO.bt.psa.v3.DataObjectV30.Device;
    using DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth;
    using DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V719toV30.Address;
    using DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V719toV30.UserAuth;
    using System;

    /// <summary>
    /// Device共通データの変換を行います。
    /// </summary>
    public class CConvertDevice
    {
        /// <summary>
        /// DevicePollingの変換を行います。
        /// </summary>
        /// <param name="_Device">DevicePolling</param>
        /// <returns>変換されたDevicePolling</returns>
        public static CDevice DeviceToV30(DRADEVIO.bt.psa.v4.DataObjectV719.CDevice _Device)
        {
            // Only these six properties are carried over; anything else on the V30 CDevice keeps
            // whatever its initializer leaves. A null _Device throws NullReferenceException here,
            // because this method has no try block.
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
        /// Device共通データの変換を行います。
        /// </summary>
        /// <param name="_DeviceData">Device共通データ</param>
        /// <param name="_AppOption">AppOption</param>
        /// <returns>変換されたDevice共通データ</returns>
        public static CDeviceData DataDataToV30(
            DRADEVIO.bt.psa.v4.DataObjectV719.Device.CDeviceData _DeviceData,
            CAppOption _AppOption)
        {
            // Created before the try so that the normal return and the catch return hand back the
            // same object.
            CDeviceData retDevData = new CDeviceData();

            // Address is assigned before _DeviceData is first read. Even when _DeviceData is null,
            // which throws at the next check and lands in the catch, the caller still gets a
            // result whose Address is a new CAddress.
            try
            {
                ///////////////////////////////////////
                // v2.2.1アドレス帳
                ///////////////////////////////////////
                // Null回避
                retDevData.Address = new CAddress();

                // A null source Address or a null sub-list leaves the matching target list as the
                // new CAddress set it; no list is created here for missing input.
                if (null != _DeviceData.Address)
                {
                    // アドレス(短縮)リスト
                    if (null != _DeviceData.Address.AbbrCollection)
                    {
                        retDevData.Address.AbbrCollection = CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection);
                    }

                    // アドレス(グループ)リスト
                    if (null != _DeviceData.Address.GroupAbbrCollection)
                    {
                        retDevData.Address.GroupAbbrCollection = CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection);
                    }

                    // アドレス(プログラム)リスト
                    if (null != _DeviceData.Address.ProgramKeyCollection)
                    {
                        retDevData.Address.ProgramKeyCollection = CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection);
                    }
                }

                ///////////////////////////////////////
                // v2.2.2利用者認証
                ///////////////////////////////////////
                if (null != _DeviceData.Authentication)
                {
                    // IOP用データ変数
                    v3.DataObjectV30.Device.UserAuth.CAuthSetting iOp = null;

                    // Null回避
                    retDevData.Authentication = new CAuthentication();

                    // 機能別認証設定
                    retDevData.Authentication.AuthSetting =
                        UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, ref iOp, _AppOption.BulkFunctionConvertUserSelect);

                    // ユーザー認証
                    if (null != _DeviceData.Authentication.UserCollection)
                    {
                        // Authentication is replaced with a new CAuthentication only when the
                        // source has one, and AuthSetting is always converted inside that branch.
                        // iOp goes in as null by ref and is not read afterwards. AuthSetting uses
                        // only BulkFunctionConvertUserSelect, which is read before the users are
                        // reached, so a null _AppOption fails at that point.
                        retDevData.Authentication.UserCollection =
                            CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption);
                    }
                    // トラック認証
                    if (null != _DeviceData.Authentication.TrackCollection)
                    {
                        retDevData.Authentication.TrackCollection = CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection);
                    }
                }
                return retDevData;
            }
            catch (Exception)
            {
                // Every exception type lands here, including those from the collection converters,
                // and whatever was assigned before the throw stays in retDevData. For example, a
                // failure in CUser.CreateCollection returns the address lists and AuthSetting but
                // leaves UserCollection and TrackCollection as the new CAuthentication set them.
                return retDevData;
            }
        }
    }
}
