/*
 * Builds version 719 device objects from existing ones. DevicetoV719 returns a new device that
 * carries the same six identity fields as its argument. DataDatatoV719 takes version 74 device
 * data and assembles a new version 719 container one section at a time. The address book section
 * hands each of its three collections to a matching converter. The authentication section hands
 * its setting and two collections to user-authentication converters, passing the application
 * option and the monochrome flag to the converters that take them. A collection is converted only
 * when its source is non-null, so a missing source collection leaves the target property as the
 * new container sets it.
 */
using System;
using System.Text;
using DRADEVIO.bt.psa.v4.DataObjectV74;
using DRADEVIO.bt.psa.v4.DataObjectV79;
using DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption;

using DRADEVIO.bt.psa.v4.DataObjectV719;
using DRADEVIO.bt.psa.v4.DataObjectV66s;
using DRADEVIO.bt.psa.v4.DataObjectV65;
using DRADEVIO.bt.psa.v4.DataObjectV67;
using DRADEVIO.bt.psa.v4.DataObjectV66;
using DRADEVIO.bt.psa.v4.DataObjectV63;
using DRADEVIO.bt.psa.v4.DataObjectV613;
using DRADEVIO.bt.psa.v4.DataObjectV64;
using DRADEVIO.bt.psa.v4.DataObjectV62;
using DRADEVIO.bt.psa.v4.DataObjectV54;
using DRADEVIO.bt.psa.v4.DataObjectV70;
using DRADEVIO.bt.psa.v4.DataObjectV711;
using DRADEVIO.bt.psa.v4.DataObjectV716;
using DRADEVIO.bt.psa.v4.DataObjectV77;

using DRADEVIO.bt.psa.v4.DataConvertV40;
using DRADEVIO.bt.psa.v4.DataConvertV401;
using DRADEVIO.bt.psa.v4.DataConvertV34;
using DRADEVIO.bt.psa.v4.DataConvertV41;

using TM = DRADEVIO.bt.psa.v4.DataObjectV66s;
using T = DRADEVIO.bt.psa.v4.DataObjectV66;

namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V74toV719
{
    public class CConvertDevice
    {
        /// <summary>
        /// 機器情報に変換をする
        /// </summary>
        /// <param name="_Device"></param>
        /// <returns></returns>
        public static DRADEVIO.bt.psa.v4.DataObjectV719.CDevice DevicetoV719(DRADEVIO.bt.psa.v4.DataObjectV719.CDevice _Device)
        {
            // A fresh instance is returned, so the argument object itself is never modified. Each
            // property is assigned straight across with no mapping, and a null argument makes the
            // first property read throw.
            return new DRADEVIO.bt.psa.v4.DataObjectV719.CDevice()
            {
                //実質何も更新なし
                FWVersion = _Device.FWVersion,
                HostAddress = _Device.HostAddress,
                MacAddress = _Device.MacAddress,
                ModelName = _Device.ModelName,
                SysName = _Device.SysName,
                SysObjectId = _Device.SysObjectId,
            };
        }

        /// <summary>
        /// 一括移行プラグインのデータカレクションを見て変更元の集合を作る
        /// </summary>
        /// <param name="_DeviceData"></param>
        /// <param name="_AppOption"></param>
        /// <param name="IsMonochrome"></param>
        /// <returns></returns>
        public static DRADEVIO.bt.psa.v4.DataObjectV719.Device.CDeviceData DataDatatoV719(DRADEVIO.bt.psa.v4.DataObjectV74.Device.CDeviceData _DeviceData, CAppOption _AppOption, bool IsMonochrome)
        {
            // MyCopy collects every converted section below and is the value returned at the end.
            DRADEVIO.bt.psa.v4.DataObjectV719.Device.CDeviceData MyCopy = new DRADEVIO.bt.psa.v4.DataObjectV719.Device.CDeviceData();

            //AddressInfo
            #region Address Controll
            {
                // The address section is always created, even when the source has no address data,
                // so the result carries a non-null Address whatever the input holds.
                MyCopy.Address = new DRADEVIO.bt.psa.v4.DataObjectV719.Device.CAddress();
                if (_DeviceData.Address != null)
                {
                    //AbbrResource
                    if (_DeviceData.Address.AbbrCollection != null)
                    {
                        MyCopy.Address.AbbrCollection =
                            DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V74toV719.Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection);
                    }

                    //GroupAbbr
                    if (_DeviceData.Address.GroupAbbrCollection != null)
                    {
                        MyCopy.Address.GroupAbbrCollection =
                            DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V74toV719.Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection);
                    }

                    //ProgramKey
                    if (_DeviceData.Address.ProgramKeyCollection != null)
                    {
                        MyCopy.Address.ProgramKeyCollection =
                            DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V74toV719.Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection);
                    }
                }

            }

            #endregion

            #region 認証管理

            {
                // Unlike the address section, the authentication section is created only when the
                // source has one; otherwise MyCopy.Authentication is not assigned here.
                if (_DeviceData.Authentication != null)
                {
                    // dest starts as null and is passed by reference. Only the return value of
                    // ConvertItem is stored, and dest itself is not read afterwards.
                    DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.CAuthSetting dest = null;
                    MyCopy.Authentication = new DRADEVIO.bt.psa.v4.DataObjectV719.Device.CAuthentication();

                    // _AppOption is dereferenced here whenever authentication data exists, so it
                    // must be non-null in that case. AuthSetting is passed without a null check of
                    // its own, unlike the two collections below.
                    MyCopy.Authentication.AuthSetting = DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V74toV719.UserAuth.CAuthSetting.ConvertItem(
                        _DeviceData.Authentication.AuthSetting, ref dest, _AppOption.BulkFunctionConvertUserSelect);


                    if (_DeviceData.Authentication.UserCollection != null)
                    {
                        MyCopy.Authentication.UserCollection =
                            DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V74toV719.UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection,
                            _AppOption, IsMonochrome);
                    }
                    if (_DeviceData.Authentication.TrackCollection != null)
                    {
                        MyCopy.Authentication.TrackCollection =
                            DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V74toV719.UserAuth.CTrack.CreateCollection(
                            _DeviceData.Authentication.TrackCollection, IsMonochrome);
                    }
                }
            }
            #endregion

            return MyCopy;

        }
    }
}
