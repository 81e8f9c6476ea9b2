/*
 * Converts device records from the V3.4 data objects into V7.19 data objects. DevicetoV719 copies
 * six identifying fields into a new device object. DataDatatoV719 builds a new device data object
 * and passes the address book and user authentication parts to the per-item converters. The
 * application option is passed only to the user converter.
 */
using DRADEVIO.bt.psa.v4.DataObjectV719;
using DRADEVIO.bt.psa.v4.DataObjectV719.Device;
using DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption;

namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V34toV719
{
    /// <summary>
    /// V3.4データをV7.19に変換するためのConverterクラス
    /// </summary>
    public class CConvertDevice
    {

        #region DataObjectV34.CDeviceからDataObjectV719.CDeviceへ変換
        /// <summary>
        /// Builds a new object on each call, and the six values are assigned as they are, with no
        /// checks or changes.
        /// </summary>
        public static DataObjectV719.CDevice DevicetoV719(DataObjectV34.CDevice _Device)
        {
            //必須
            //Outputパラメータの作成
            CDevice cDevice = new CDevice
            {
                FWVersion = _Device.FWVersion,      //ファームウェアバージョン
                HostAddress = _Device.HostAddress,  //ホストアドレス
                MacAddress = _Device.MacAddress,    //MAC ADDRESS = MACアドレス
                ModelName = _Device.ModelName,      //機種名	
                SysName = _Device.SysName,          //機器名
                SysObjectId = _Device.SysObjectId,  //SYS_OBJECT ID	
            };
            //Outputパラメータを返却する
            return cDevice;
        }

        public static DataObjectV719.Device.CDeviceData DataDatatoV719(DataObjectV34.Device.CDeviceData source, CAppOption oAppOption)
        {
            // 返却用データ
            DataObjectV719.Device.CDeviceData destCds = new CDeviceData();

            // アドレス帳データ
            destCds.Address = new CAddress();
            // The address container is always created, so the result has an empty address part
            // when the source has no address book.
            if (source.Address != null && source.Address.AbbrCollection != null)
            {
                destCds.Address.AbbrCollection = Address.CAbbr.CreateCollection(source.Address.AbbrCollection);
            }

            // ユーザー認証データ
            if (source.Authentication != null)
            {
                // 認証設定
                DataObjectV719.Device.UserAuth.CAuthSetting auto = null;

                // 返却用データ
                destCds.Authentication = new CAuthentication();
                // auto is a null variable passed by reference, and the setting stored is whatever
                // ConvertItem returns.
                destCds.Authentication.AuthSetting = UserAuth.CAuthSetting.ConvertItem(source.Authentication.AuthSetting, ref auto);


                // ユーザー登録データ
                if (source.Authentication.UserCollection != null)
                {
                    // Only the user collection receives the application option; the track
                    // collection below is converted without it.
                    destCds.Authentication.UserCollection = UserAuth.CUser.CreateCollection(source.Authentication.UserCollection, oAppOption);
                }

                // 認証カード登録データ
                if (source.Authentication.TrackCollection != null)
                {
                    destCds.Authentication.TrackCollection = UserAuth.CTrack.CreateCollection(source.Authentication.TrackCollection);
                }

            }

            // When source.Authentication is null, Authentication is never assigned on the result.
            return destCds;
        }
        #endregion
    }
}
