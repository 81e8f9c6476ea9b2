/*
 * Converts V34 device records into their V711 form. DevicetoV711 copies six device identity fields
 * into a new object. DataDatatoV711 builds the V711 device data by passing the address book and
 * the user authentication parts to the converters in the Address and UserAuth namespaces; only the
 * user converter receives the application options.
 */
namespace DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V34toV711
{
    #region usings

    using DataConvertV711.UnityToUnity.V34toV711.Address;
    using DataConvertV711.UnityToUnity.V34toV711.UserAuth;
    using DataObjectV34.Device;
    #endregion

    public class CConvertDevice
    {
        /// <summary>
        /// DataObjectV34のデータオブジェクトをV711へ変換します
        /// </summary>
        /// <param name="_Device">V34のデータオブジェクト</param>
        /// <returns>V711のデータオブジェクト</returns>
        public static DataObjectV711.CDevice DevicetoV711(DataObjectV34.CDevice _Device)
        {
            // A new V711 object is made on every call. _Device must be non-null, because its
            // properties are read without a check.
            DataObjectV711.CDevice Device = new DataObjectV711.CDevice();

            #region 全てのデータを格納

            Device.FWVersion = _Device.FWVersion;
            Device.HostAddress = _Device.HostAddress;
            Device.MacAddress = _Device.MacAddress;
            Device.ModelName = _Device.ModelName;
            Device.SysName = _Device.SysName;
            Device.SysObjectId = _Device.SysObjectId;

            #endregion

            return Device;
        }

        /// <summary>
        /// DataObjectV34のデータオブジェクトをV711へ変換します
        /// </summary>
        /// <param name="source">V34のデータオブジェクト</param>
        /// <returns>V711のデータオブジェクト</returns>
        public static DataObjectV711.Device.CDeviceData DataDatatoV711(
            DataObjectV34.Device.CDeviceData source,
            DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption oAppOption)
        {
            DataObjectV711.Device.CDeviceData destination =
                new DataObjectV711.Device.CDeviceData();

            #region DataObjectV34→DataObjectV711へ

            //-----住所録-------------------------------------------------
            destination.Address = new DataObjectV711.Device.CAddress();

            // The address holder is created above even when the source has none, so callers get an
            // empty address rather than null.
            if (source.Address != null &&
                source.Address.AbbrCollection != null)
            {
                destination.Address.AbbrCollection =
                    Address.CAbbr.CreateCollection(source.Address.AbbrCollection);
            }

            //ユーザー認証/部門管理
            if (source.Authentication != null)
            {
                // Passed by ref as null so that ConvertItem allocates a new V711 setting.
                // source.Authentication.AuthSetting is passed unchecked and ConvertItem reads its
                // members directly, so it must be non-null.
                DataObjectV711.Device.UserAuth.CAuthSetting hoge = null;

                destination.Authentication = new DataObjectV711.Device.CAuthentication();
                destination.Authentication.AuthSetting =
                    CAuthSetting.ConvertItem(source.Authentication.AuthSetting, ref hoge);

                // The user and track lists are converted independently. A null source list leaves
                // the matching destination list unassigned.
                if (source.Authentication.UserCollection != null)
                {
                    destination.Authentication.UserCollection =
                        DataConvertV711.UnityToUnity.V34toV711.UserAuth.CUser
                        .CreateCollection(source.Authentication.UserCollection, oAppOption);
                }
                if (source.Authentication.TrackCollection != null)
                {
                    destination.Authentication.TrackCollection =
                        DataConvertV711.UnityToUnity.V34toV711.UserAuth.CTrack
                        .CreateCollection(source.Authentication.TrackCollection);
                }
            }
            #endregion

            // When source.Authentication is null, destination.Authentication is never assigned.
            return destination;
        }
    }
}
