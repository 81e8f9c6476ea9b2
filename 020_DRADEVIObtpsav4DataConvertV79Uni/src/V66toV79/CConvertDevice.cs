/*
 * Converts device data from the V66 object model into the V79 object model. DevicetoV79 copies six
 * identification properties into a new CDevice. DataDatatoV79 builds a new V79 device data object
 * in two parts. The address book part always creates an address container and fills in the
 * individual, group and program-key collections only when the source has them. The authentication
 * part runs only when the source has authentication data, and passes the application options and
 * the monochrome flag on to the user and counter conversions.
 */
using System;
using System.Text;

using DRADEVIO.bt.psa.v4.DataObjectV79;
using DRADEVIO.bt.psa.v4.DataObjectV79.Device;

using DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption;
using V66MBD = DRADEVIO.bt.psa.v4.DataObjectV66.Device;
using V79MBD = DRADEVIO.bt.psa.v4.DataObjectV79.Device;

namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V66toV79 {
    /// <summary>
    /// XMLファイル変換クラス
    /// </summary>
    public class CConvertDevice {
        #region ■■ V66 → V79 ■■
        #region ●●CDevice「long」●●
        /// <summary>
        /// Device登録情報を変換します
        /// </summary>
        /// <param name="_Device">変換前登録情報</param>
        /// <returns>変換後登録情報</returns>
        public static CDevice DevicetoV79( CDevice _Device ) {
            // Only these six properties are carried over. Every other member of the result keeps
            // the value its constructor gives it.
            return new CDevice {
                FWVersion = _Device.FWVersion,
                HostAddress = _Device.HostAddress,
                MacAddress = _Device.MacAddress,
                ModelName = _Device.ModelName,
                SysName = _Device.SysName,
                SysObjectId = _Device.SysObjectId
            };
        }
        #endregion

        #region ●●CDeviceData「long」●●
        /// <summary>
        /// 本体情報を変換します
        /// </summary>
        /// <param name="_DeviceData">変換前アドレス帳情報</param>
        /// <returns>変換後アドレス帳情報</returns>
        public static V79MBD.CDeviceData DataDatatoV79( V66MBD.CDeviceData _DeviceData, CAppOption _AppOption, bool IsMonochrome ) {
            // The result is always a new object, and the source is only read.
            V79MBD.CDeviceData destDevData = new V79MBD.CDeviceData();

            #region アドレス帳変換
            // The address container is created even when the source has no address book, so the
            // result's Address is never null after this line.
            destDevData.Address = new V79MBD.CAddress();

            // Each collection is converted only when the source has it. A null source collection
            // leaves the destination collection at the default CAddress gives it.
            if( _DeviceData.Address != null ) {
                //短縮宛先（個人）
                if( _DeviceData.Address.AbbrCollection != null ) {
                    destDevData.Address.AbbrCollection = Address.CAbbr.CreateCollection( _DeviceData.Address.AbbrCollection );
                }

                //短縮宛先（グループ）
                if( _DeviceData.Address.GroupAbbrCollection != null ) {
                    destDevData.Address.GroupAbbrCollection = Address.CGroupAbbr.Convert( _DeviceData.Address.GroupAbbrCollection );
                }

                //スピーディーダイヤルキー
                if( _DeviceData.Address.ProgramKeyCollection != null ) {
                    destDevData.Address.ProgramKeyCollection = Address.CProgramKey.Convert( _DeviceData.Address.ProgramKeyCollection );
                }
            }
            #endregion

            #region ユーザー認証変換
            // If the source has no authentication data, destDevData.Authentication is never
            // assigned and keeps its constructor default.
            if( _DeviceData.Authentication != null ) {
                V79MBD.UserAuth.CAuthSetting apCAuthSetting = null;

                destDevData.Authentication = new V79MBD.CAuthentication();

                // The user's bulk-function choice from the application options is the only option
                // passed to the auth setting conversion.
                bool bBulkFunctionConvert = _AppOption.BulkFunctionConvertUserSelect;

                // apCAuthSetting starts null and is passed by ref. The value stored in the result
                // is the method's return value.
                destDevData.Authentication.AuthSetting = UserAuth.CAuthSetting.ConvertItem( _DeviceData.Authentication.AuthSetting, ref apCAuthSetting, bBulkFunctionConvert );

                //ユーザリスト
                if( _DeviceData.Authentication.UserCollection != null ) {
                    // User conversion receives both the options and the monochrome flag, while the
                    // counter tracks below receive only the monochrome flag.
                    destDevData.Authentication.UserCollection = UserAuth.CUser.CreateCollection( _DeviceData.Authentication.UserCollection, _AppOption, IsMonochrome );
                }

                //ユーザカウンタ集計リスト
                if( _DeviceData.Authentication.TrackCollection != null ) {
                    destDevData.Authentication.TrackCollection = UserAuth.CTrack.CreateCollection( _DeviceData.Authentication.TrackCollection, IsMonochrome );
                }
            }
            #endregion

            return destDevData;
        }
        #endregion
        #endregion
    }
}
