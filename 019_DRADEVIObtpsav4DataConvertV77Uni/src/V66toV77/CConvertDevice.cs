/*
 * Converts device objects into the V77 data model. DevicetoV77 rebuilds a V77 device record from
 * another V77 record, field by field. DataDatatoV77 builds a V77 device-data object section by
 * section from a V66 one. It hands each address and authentication collection to its own
 * converter. The application options and the monochrome flag are passed only to the user and track
 * conversions. The address-book converter also reads one option to decide how unselected
 * authentication settings are handled.
 */
using System;

using DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption;
using DRADEVIO.bt.psa.v4.DataConvertV77.UnityToUnity.V66toV77.Address;
using DRADEVIO.bt.psa.v4.DataConvertV77.UnityToUnity.V66toV77.UserAuth;
using DataObjectV77_Parameter = DRADEVIO.bt.psa.v4.DataObjectV77.Device.Address.Parameter;
using DataObjectV77_Address = DRADEVIO.bt.psa.v4.DataObjectV77.Device.Address;
using DataObjectV77_Device = DRADEVIO.bt.psa.v4.DataObjectV77.Device;
using DataObjectV77 = DRADEVIO.bt.psa.v4.DataObjectV77;
using DataObjectV66_Auth = DRADEVIO.bt.psa.v4.DataObjectV66.Device.UserAuth;
using DataObjectV66 = DRADEVIO.bt.psa.v4.DataObjectV66;



namespace DRADEVIO.bt.psa.v4.DataConvertV77.UnityToUnity.V66toV77
{
    public class CConvertDevice
    {

		#region Device Section

		/// <summary>
		/// Returns a new object holding only the six identification values shown. Any other member
		/// of _Device is not carried over. Assigning to the result's members does not change
		/// _Device.
		/// </summary>
		public static DataObjectV77.CDevice
            DevicetoV77(DataObjectV77.CDevice _Device)
        {
            return new DataObjectV77.CDevice()
            {
                FWVersion = _Device.FWVersion,
                HostAddress = _Device.HostAddress,
                MacAddress = _Device.MacAddress,
                ModelName = _Device.ModelName,
                SysName = _Device.SysName,
                SysObjectId = _Device.SysObjectId

            };
        }

        #endregion

        #region DeviceData Section

        /// <summary>
        /// result.Address is always non-null, even when the V66 data has no address section.
        /// result.Authentication is set only when the V66 data has one. Each collection stays at
        /// its default whenever its V66 counterpart is null. _AppOption is read only inside the
        /// authentication branch, so it matters only when _DeviceData.Authentication is non-null.
        /// </summary>
        public static DataObjectV77_Device.CDeviceData
            DataDatatoV77(DataObjectV66.Device.CDeviceData _DeviceData,
                          DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption _AppOption,
                          bool IsMonochrome)
        {
            DataObjectV77_Device.CDeviceData result = new DataObjectV77_Device.CDeviceData();

            // 部分部分で新型クラスを初期化して、値をコピーしていく。

            result.Address = new DataObjectV77_Device.CAddress();               // 初期化
			// With no V66 address section the result keeps the empty CAddress created above, and
			// none of its three collections are assigned.
			if (_DeviceData.Address != null)
			{
				if (_DeviceData.Address.AbbrCollection != null)
				{
					result.Address.AbbrCollection = CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection); //コレクションから変換
				}

				if (_DeviceData.Address.GroupAbbrCollection != null)
				{
					result.Address.GroupAbbrCollection = CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection); //コレクションから変換
				}

				if (_DeviceData.Address.ProgramKeyCollection != null)
				{
					result.Address.ProgramKeyCollection = CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection); //コレクションから変換
				}
			}


			// そうだ。認証のオプションはコンバート処理を作ろう。そうしよう。

			if (_DeviceData.Authentication != null)
			{
				// AuthWork starts null and is handed to ConvertItem by reference; this method
				// never reads it afterwards.
				DataObjectV77.Device.UserAuth.CAuthSetting AuthWork = null;

				result.Authentication = new DataObjectV77_Device.CAuthentication();

				// AuthSettingは中にDisp列挙体があるが、こっちで対処する。
				bool IsConvertSelect = _AppOption.BulkFunctionConvertUserSelect;    // 未選択=autoをFuncaltで置き換えるかどうか

				// Unlike the two collections below, AuthSetting is passed on without a null check
				// of its own.
				result.Authentication.AuthSetting = CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, ref AuthWork, IsConvertSelect);

				// The user collection needs both the options and IsMonochrome. The track
				// collection below needs only IsMonochrome.
				if (_DeviceData.Authentication.UserCollection != null)
				{
					// ユーザコレクションをV66→V77変換
					result.Authentication.UserCollection = CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption, IsMonochrome);
				}

				if (_DeviceData.Authentication.TrackCollection != null)
				{
					// トラックIDをV66→V77変換
					result.Authentication.TrackCollection = CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, IsMonochrome);

				}
			}

			return result;
		}

		#endregion
	}
}
