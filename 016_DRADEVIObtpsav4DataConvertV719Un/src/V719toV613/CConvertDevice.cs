/*
 * Builds V613 device objects from V719 ones. DevicetoV613 copies six identification fields into a
 * new CDevice. DataDatatoV613 creates a new CDeviceData and always gives it an Address, filling
 * each address collection only when the V719 one is non-null, using the V719toV613 converters.
 * Authentication is built only when the source has it. Its auth setting gets the app option's
 * BulkFunctionConvertUserSelect value, the user and track converters get the whole app option, and
 * the monochrome flag goes to the track converter alone.
 */
using System;
using System.Text;
using DRADEVIO.bt.psa.v4.DataObjectV613;
using DRADEVIO.bt.psa.v4.DataObjectV613.Device;
using DRADEVIO.bt.psa.v4.DataObjectV719;
using DRADEVIO.bt.psa.v4.DataObjectV719.Device;
using DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption;

namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V719toV613
{
    /// <summary>
    /// V719→V613 データ変換
    /// </summary>
    public class CConvertDevice
    {

        /// <summary>
        /// _Device must be non-null, since its fields are read with no check; only these six fields
        /// are carried over.
        /// </summary>
        public static DRADEVIO.bt.psa.v4.DataObjectV613.CDevice DevicetoV613(DRADEVIO.bt.psa.v4.DataObjectV719.CDevice _Device)
        {
            DRADEVIO.bt.psa.v4.DataObjectV613.CDevice Dest = new DRADEVIO.bt.psa.v4.DataObjectV613.CDevice();
            Dest.FWVersion = _Device.FWVersion;
            Dest.HostAddress = _Device.HostAddress;
            Dest.MacAddress = _Device.MacAddress;
            Dest.ModelName = _Device.ModelName;
            Dest.SysName = _Device.SysName;
            Dest.SysObjectId = _Device.SysObjectId;

            return Dest;
        }


        /// <summary>
        /// V719からV613のデータに変換
        /// </summary>
        public static DRADEVIO.bt.psa.v4.DataObjectV613.Device.CDeviceData DataDatatoV613(DRADEVIO.bt.psa.v4.DataObjectV719.Device.CDeviceData _DeviceData, CAppOption _AppOption, bool IsMonochrome)
        {
            DRADEVIO.bt.psa.v4.DataObjectV613.Device.CDeviceData Dest = new DRADEVIO.bt.psa.v4.DataObjectV613.Device.CDeviceData();

            //アドレス帳
            Dest.Address = new DRADEVIO.bt.psa.v4.DataObjectV613.Device.CAddress();

            // Address is created before this check, so a source without address data still yields
            // an Address object whose collections are not assigned here.
            if (_DeviceData.Address != null)
            {
                //アドレス帳情報
                if (_DeviceData.Address.AbbrCollection != null)
                {
                    Dest.Address.AbbrCollection = V719toV613.Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection);
                }

                //グループ宛先アドレス情報
                if (_DeviceData.Address.GroupAbbrCollection != null)
                {
                    Dest.Address.GroupAbbrCollection = V719toV613.Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection);
                }

                //プログラムキー情報
                if (_DeviceData.Address.ProgramKeyCollection != null)
                {
                    Dest.Address.ProgramKeyCollection = V719toV613.Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection);
                }
            }



            if (_DeviceData.Authentication != null)
            {
                // Passed by ref as null; the converter's return value, not this variable, is what
                // gets stored.
                DRADEVIO.bt.psa.v4.DataObjectV613.Device.UserAuth.CAuthSetting AuthSetting = null;

                //ユーザー認証情報
                Dest.Authentication = new DRADEVIO.bt.psa.v4.DataObjectV613.Device.CAuthentication();

                // _AppOption is read only inside this branch, so it has to be non-null only when
                // the source has Authentication data.
                bool bEMAILCONVERSION = _AppOption.BulkFunctionConvertUserSelect;

                // The auth setting is converted whenever Authentication exists, while the user and
                // track collections below are each converted only when non-null.
                Dest.Authentication.AuthSetting =
                    V719toV613.UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting,
                    ref AuthSetting, bEMAILCONVERSION);


                //ユーザ
                if (_DeviceData.Authentication.UserCollection != null)
                {
                    Dest.Authentication.UserCollection = V719toV613.UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption);
                }

                //部門
                if (_DeviceData.Authentication.TrackCollection != null)
                {
                    // IsMonochrome is used only here, for the track conversion.
                    Dest.Authentication.TrackCollection = V719toV613.UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, _AppOption, IsMonochrome);
                }

            }

            // When the source has no Authentication, Dest.Authentication is not assigned by this
            // method.
            return Dest;
        }
    }
}
