/*
 * Converts a V512s device record and its device data into new V719 objects. DevicetoV719 copies
 * six identity fields one to one. DataDatatoV719 builds the V719 data in two parts, address book
 * and authentication, and hands each source collection to its Address or UserAuth converter. A
 * collection is converted only when its source is present, and any other is left as the new
 * object's default. The app option reaches only the user conversion, and the monochrome flag
 * reaches only the track conversion.
 */
using System;
using System.Text;

using DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption;

namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V512stoV719
{
    /// <summary>
    /// CDevice情報変換クラス
    /// </summary>
    public class CConvertDevice
    {
        /// <summary>
        /// Device情報の変換
        /// </summary>
        /// <param name="_Device">変換前情報</param>
        /// <returns>変換先情報</returns>
        public static DataObjectV719.CDevice DevicetoV719(DataObjectV512s.CDevice _Device)
        {
            // The destination is always a new object, and each value is a plain assignment. A null
            // _Device throws a NullReferenceException on the first copy.
            DataObjectV719.CDevice dv = new DataObjectV719.CDevice();
            dv.FWVersion = _Device.FWVersion;
            dv.HostAddress = _Device.HostAddress;
            dv.MacAddress = _Device.MacAddress;
            dv.ModelName = _Device.ModelName;
            dv.SysName = _Device.SysName;
            dv.SysObjectId = _Device.SysObjectId;

            return dv;
        }

        /// <summary>
        /// DeviceData情報の変換
        /// </summary>
        /// <param name="_DeviceData">変換前情報</param>
        /// <returns>変換先情報</returns>
        public static DataObjectV719.Device.CDeviceData DataDatatoV719(
            DataObjectV512s.Device.CDeviceData _DeviceData,
            CAppOption oAppOption,
            bool IsMonochrome)
        {
            DataObjectV719.Device.CDeviceData dvd = new DataObjectV719.Device.CDeviceData();

            #region アドレス帳情報

            // The Address container is created before the null check, so the result always has an
            // Address. When the source has no address book, its collections keep whatever the
            // constructor gives them.
            dvd.Address = new DataObjectV719.Device.CAddress();
            if (_DeviceData.Address != null)
            {
                if (_DeviceData.Address.AbbrCollection != null)
                {
                    dvd.Address.AbbrCollection =
                        V512stoV719.Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection);
                }
                if (_DeviceData.Address.GroupAbbrCollection != null)
                {
                    dvd.Address.GroupAbbrCollection =
                        V512stoV719.Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection);
                }
                if (_DeviceData.Address.ProgramKeyCollection != null)
                {
                    dvd.Address.ProgramKeyCollection =
                        V512stoV719.Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection);
                }
            }

            #endregion

            #region 認証情報

            // When the source has no authentication, dvd.Authentication is never assigned and
            // keeps the constructor's value.
            if (_DeviceData.Authentication != null)
            {
                dvd.Authentication = new DataObjectV719.Device.CAuthentication();
                // 認証設定
                DataObjectV719.Device.UserAuth.CAuthSetting authSetting = null;
                // The ref target starts as null, so ConvertItem gets no existing V719 object to
                // fill, and the returned value is what gets stored. Unlike the user and track
                // collections, AuthSetting is passed on without a null check.
                dvd.Authentication.AuthSetting = UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, ref authSetting);

                // ユーザー
                if (_DeviceData.Authentication.UserCollection != null)
                {
                    dvd.Authentication.UserCollection
                        = UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, oAppOption);
                }
                // トラック
                if (_DeviceData.Authentication.TrackCollection != null)
                {
                    dvd.Authentication.TrackCollection
                        = UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, IsMonochrome);
                }
            }
            #endregion

            return dvd;
        }
    }
}
