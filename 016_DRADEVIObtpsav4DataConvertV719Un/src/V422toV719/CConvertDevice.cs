/*
 * Builds V719 transfer objects from V422 device data in two independent static calls. DevicetoV719
 * copies the device's identifying fields into a fresh V719 CDevice. DataDatatoV719 assembles a
 * fresh V719 CDeviceData by passing each present source part to its own converter and storing the
 * result: abbreviations, group abbreviations, program keys, the authentication setting, users and
 * tracks. Neither call keeps state between calls, and a null part in the source leaves the
 * matching destination part as its constructor set it.
 */
using System;
using System.Text;
using V422Device = DRADEVIO.bt.psa.v4.DataObjectV422;
using V719Device = DRADEVIO.bt.psa.v4.DataObjectV719;
using V422DeviceDevice = DRADEVIO.bt.psa.v4.DataObjectV422.Device;
using V719DeviceDevice = DRADEVIO.bt.psa.v4.DataObjectV719.Device;
using DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption;
using V422UserAuth = DRADEVIO.bt.psa.v4.DataObjectV422.Device.UserAuth;
using V719UserAuth = DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth;

namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V422toV719
{
    /// ------------------------------------------------------------------------
    /// <summary>
    /// CDeviceをクラスごとにコンバートするクラス
    /// </summary>
    /// <remarks>
    /// 変換日時：12/06/11
    /// </remarks>
    /// ------------------------------------------------------------------------
    public class CConvertDevice
    {
        #region << Public スタティックメソッド >>

        /// --------------------------------------------------------------------
        /// <summary>
        /// クラスデバイスを構成を転送用クラスに変換します。
        /// </summary>
        /// <param name="_Device">クラスコレクション</param>
        /// <returns>転送用クラス</returns>
        /// <remarks>
        /// 変換日時：12/06/11
        /// </remarks>
        /// --------------------------------------------------------------------
        public static V719Device.CDevice DevicetoV719(V422Device.CDevice _Device)
        {
            // Only these six properties are carried over, and every other member of the V719
            // CDevice keeps its constructor value, so a field shared by both versions must be
            // copied here by hand.
            V719Device.CDevice _Destdata = new V719Device.CDevice();
            _Destdata.FWVersion = _Device.FWVersion;
            _Destdata.HostAddress = _Device.HostAddress;
            _Destdata.MacAddress = _Device.MacAddress;
            _Destdata.ModelName = _Device.ModelName;
            _Destdata.SysName = _Device.SysName;
            _Destdata.SysObjectId = _Device.SysObjectId;
            return _Destdata;
        }

        /// --------------------------------------------------------------------
        /// <summary>
        ///  DataDataクラスを転送用クラスに変換します。
        /// </summary>
        /// <param name="_DeviceData">クラスコレクション</param>
        /// <param name="oAppOption">クラスコレクション</param>
        /// <param name="IsMonochrome">モノクロ判定</param>
        /// <returns>転送用クラス</returns>
        /// <remarks>
        /// 変換日時：12/06/11
        /// </remarks>
        /// --------------------------------------------------------------------
        public static V719Device.Device.CDeviceData DataDatatoV719
            (V422Device.Device.CDeviceData _DeviceData, CAppOption oAppOption, bool IsMonochrome)
        {
            // The result is always a new object, and it gets a new CAddress even when the source
            // has no Address, so DestData.Address is never null on return.
            V719DeviceDevice.CDeviceData DestData = new V719DeviceDevice.CDeviceData();
            DestData.Address = new V719DeviceDevice.CAddress();  //クラスコレクション

            // Each address collection is converted only when it is present; a null one keeps the
            // value the new CAddress gave it.
            if (_DeviceData.Address != null)
            {
                if (_DeviceData.Address.AbbrCollection != null)
                {
                    DestData.Address.AbbrCollection = Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection);
                }
                if (_DeviceData.Address.GroupAbbrCollection != null)
                {
                    DestData.Address.GroupAbbrCollection = Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection);
                }
                if (_DeviceData.Address.ProgramKeyCollection != null)
                {
                    DestData.Address.ProgramKeyCollection = Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection);
                }
            }
            // ユーザー認証情報
            if (_DeviceData.Authentication != null)
            {
                // This local starts as null and is passed by reference to ConvertItem; only the
                // returned object is stored on the destination.
                V719UserAuth.CAuthSetting _CAuthSetting = null;
                // Authentication is created only when the source carries it; otherwise
                // DestData.Authentication stays as the CDeviceData constructor left it.
                // AuthSetting is passed on as it is, whereas UserCollection and TrackCollection
                // are each converted only when non-null.
                DestData.Authentication = new DataObjectV719.Device.CAuthentication();
                //認証設定
                DestData.Authentication.AuthSetting = UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, ref _CAuthSetting);
                if (_DeviceData.Authentication.UserCollection != null)
                {
                    //ユーザーコレクション
                    DestData.Authentication.UserCollection = UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, oAppOption);
                }
                //トラック情報コレクション
                if (_DeviceData.Authentication.TrackCollection != null)
                {
                    // The application options go only to the user converter and the monochrome
                    // flag only to the track converter; neither value is used anywhere else in
                    // this method.
                    DestData.Authentication.TrackCollection = UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, IsMonochrome);
                }
            }

            return DestData;
        }
        #endregion
    }
}
