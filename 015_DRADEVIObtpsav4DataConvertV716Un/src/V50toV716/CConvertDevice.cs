/*
 * Converts V50 device objects into their V716 counterparts. DevicetoV716 copies the six
 * identification properties of a CDevice. DataDatatoV716 builds a CDeviceData by passing each
 * address and authentication collection to the matching converter in the V50toV716 namespace. The
 * two methods share no state and may be called in any order. In DataDatatoV716 a missing source
 * section or collection is skipped, so the result holds only what the source carries, except that
 * an Address container is always present.
 */
using System;
using DataObjV50=DRADEVIO.bt.psa.v4.DataObjectV50;
using DataObjV716=DRADEVIO.bt.psa.v4.DataObjectV716;

namespace DRADEVIO.bt.psa.v4.DataConvertV716.UnityToUnity.V50toV716
{
	/// <summary>
	/// V50→V716 Device情報クラスのデータ変換を集約するクラスです。
	/// </summary>
	public class CConvertDevice
	{
        #region 変換メソッド（プロパティ）

		/// <summary>
		/// V50→V716 Device情報クラスのデータ変換をするメソッドです
		/// </summary>
		/// <param name="_Device">コンボート元となるDeivce情報データタイプ</param>
		/// <returns>コンボート結果</returns>
		public static DataObjV716.CDevice DevicetoV716(DataObjV50.CDevice _Device)
		{
                // Only these six properties are carried over, and a null _Device throws
                // NullReferenceException on the first read.
                DataObjV716.CDevice ret =
                    new DataObjV716.CDevice()
                    {
                        FWVersion = _Device.FWVersion,
                        HostAddress = _Device.HostAddress,
                        MacAddress = _Device.MacAddress,
                        ModelName = _Device.ModelName,
                        SysName = _Device.SysName,
                        SysObjectId = _Device.SysObjectId
                    };
                return ret;
		}

        #endregion

        #region 変換メソッド

        /// <summary>
        /// V50→V716 Device情報クラスのデータ変換をするメソッドです
        /// </summary>
		/// <param name="_DeviceData">コンボート元となるDeivce情報データタイプ</param>
		/// <returns>コンボート結果</returns>
        public static DataObjV716.Device.CDeviceData DataDatatoV716(DataObjV50.Device.CDeviceData _DeviceData, DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption oAppOption, bool IsMonochrome)
        {

            DataObjV716.Device.CDeviceData RetVal = new DataObjV716.Device.CDeviceData();

            //コラボ遍集合わせ対応
            //addressflagが寄りいかならなかった場合にNullexceptionがでてしまうのでここで箱を作る
            RetVal.Address = new DataObjV716.Device.CAddress();
            //Address 取得
            if (_DeviceData.Address != null)
            {

                //　アドレス－短縮 取得
				if (_DeviceData.Address.AbbrCollection != null)
				{
					RetVal.Address.AbbrCollection = DataConvertV716.UnityToUnity.V50toV716.Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection);
                }

                // アドレス－グループ短縮 取得
				if (_DeviceData.Address.GroupAbbrCollection != null)
				{
					RetVal.Address.GroupAbbrCollection = DataConvertV716.UnityToUnity.V50toV716.Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection);
				}
                // アドレス－ワンタッチ 取得
				if (_DeviceData.Address.ProgramKeyCollection != null)
				{
					RetVal.Address.ProgramKeyCollection = DataConvertV716.UnityToUnity.V50toV716.Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection);
				}

            }



            //Authentication 取得
            if (_DeviceData.Authentication != null)
            {
                // The local starts null and is passed by ref to ConvertItem. Its value after the
                // call is not used here; only the returned object is stored.
                DataObjV716.Device.UserAuth.CAuthSetting _AuthSetting = null;
                //Auth(Header)取得
                RetVal.Authentication = new DataObjV716.Device.CAuthentication();
                // AuthSetting 取得
                RetVal.Authentication.AuthSetting = DataConvertV716.UnityToUnity.V50toV716.UserAuth.CAuthSetting.ConvertItem(
                                                            _DeviceData.Authentication.AuthSetting, ref _AuthSetting);

                // ユーザ台帳 取得
				if (_DeviceData.Authentication.UserCollection != null)
				{
					// The user conversion receives the application options and the monochrome
					// flag, while the track conversion below receives only the flag.
					RetVal.Authentication.UserCollection = DataConvertV716.UnityToUnity.V50toV716.UserAuth.CUser.CreateCollection(
																				_DeviceData.Authentication.UserCollection, oAppOption, IsMonochrome);
				}

				if (_DeviceData.Authentication.TrackCollection != null)
				{
					RetVal.Authentication.TrackCollection = DataConvertV716.UnityToUnity.V50toV716.UserAuth.CTrack.CreateCollection(
																				_DeviceData.Authentication.TrackCollection, IsMonochrome);
				}
            }

            // If the source has no Authentication, RetVal.Authentication is left as the
            // CDeviceData constructor set it.
            return RetVal;
        }


        #endregion

	}
}
