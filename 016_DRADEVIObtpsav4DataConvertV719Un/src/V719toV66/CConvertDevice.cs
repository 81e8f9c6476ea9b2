/*
 * Converts device data from the V719 object model into the V66 model. DevicetoV66 copies six
 * identity properties into a new V66 CDevice. DataDatatoV66 builds a new V66 CDeviceData. It fills
 * the address part through the V719toV66 Address converters and the authentication part through
 * the V719toV66 UserAuth converters. The application options go to the auth setting, user and
 * track converters, and the monochrome flag goes only to the track converter. Each source
 * collection is converted only when it is non-null.
 */
using System;
using System.Text;



using DRADEVIO.bt.psa.v4.DataObjectV66;
using DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption;


namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V719toV66
{
    public class CConvertDevice
    {
        /// <summary>
        /// CDeviceのUnityToUnity変換
        /// </summary>
        /// <param name="_Device">変換元</param>
        /// <returns>生成したV66形式のCDeviceクラス</returns>
        public static DataObjectV66.CDevice DevicetoV66(DataObjectV719.CDevice _Device)
        {
            // Only these six properties are carried over; a null _Device throws on the first read.
            DataObjectV66.CDevice Device= new DataObjectV66.CDevice()
            {
                FWVersion = _Device.FWVersion,
                HostAddress = _Device.HostAddress,
                MacAddress = _Device.MacAddress,
                ModelName = _Device.ModelName,
                SysName = _Device.SysName,
                SysObjectId = _Device.SysObjectId,
            };

            return Device;    
        }
        /// <summary>
        /// CDeviceDataのUnityToUnity変換
        /// </summary>
        /// <param name="_DeviceData"></param>
        /// <returns></returns>
        public static DataObjectV66.Device.CDeviceData DataDatatoV66(DataObjectV719.Device.CDeviceData _DeviceData, CAppOption _AppOption,bool IsMonochrome)
        {
            //転送先
            DataObjectV66.Device.CDeviceData DeviceData = new DataObjectV66.Device.CDeviceData();

            //アドレス帳データ
            //アドレスデータはnullチェックしている
            DeviceData.Address = new DataObjectV66.Device.CAddress();
            
            //nullの場合はそのまま転送先がnullになる
            if (_DeviceData.Address != null)
            {
                //アドレス帳
                if (_DeviceData.Address.AbbrCollection != null)
                {
                    // The destination CAddress above is created even when the source address is
                    // null, so the result holds an empty CAddress rather than null. Any source
                    // collection that is null stays as the new CAddress constructed it.
                    DeviceData.Address.AbbrCollection = DataConvertV719.UnityToUnity.V719toV66.Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection);
                }
                //グループ
                if (_DeviceData.Address.GroupAbbrCollection != null)
                {
                    DeviceData.Address.GroupAbbrCollection = DataConvertV719.UnityToUnity.V719toV66.Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection);
                }
                //プログラム焼き付けキー
                if (_DeviceData.Address.ProgramKeyCollection != null)
                {
                    DeviceData.Address.ProgramKeyCollection = DataConvertV719.UnityToUnity.V719toV66.Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection);
                }
            }
            //認証設定データはnullチェックしている
            if (_DeviceData.Authentication != null)
            {
                // The local starts null and is passed by reference to ConvertItem; only
                // ConvertItem's return value is stored on the result.
                DataObjectV66.Device.UserAuth.CAuthSetting AuthSetting = null;
                DeviceData.Authentication = new DataObjectV66.Device.CAuthentication();
                // The flag is read here, so _AppOption must be non-null whenever the source
                // carries authentication data.
                bool isBulkConvertUserSelect = _AppOption.BulkFunctionConvertUserSelect;

                // Unlike the user and track collections, the source AuthSetting is passed on
                // without a null check.
                DeviceData.Authentication.AuthSetting = DataConvertV719.UnityToUnity.V719toV66.UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting,ref AuthSetting, isBulkConvertUserSelect);


                //ユーザー一括登録用アイテム＿自動処理ため反映しない
                //ユーザーID
                if (_DeviceData.Authentication.UserCollection != null)
                { DeviceData.Authentication.UserCollection = DataConvertV719.UnityToUnity.V719toV66.UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption); }

                //ユーザー部門
                if (_DeviceData.Authentication.TrackCollection != null)
                { DeviceData.Authentication.TrackCollection = DataConvertV719.UnityToUnity.V719toV66.UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, _AppOption, IsMonochrome); }  //【対応：MFPFA005】

            }

            // When the source Authentication is null, the result's Authentication stays as the new
            // CDeviceData constructed it.
            return DeviceData;
        }
        
    }
}
