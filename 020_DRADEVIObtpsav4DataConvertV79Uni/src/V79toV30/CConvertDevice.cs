/*
 * Converts a V79 device record and its device data into the V30 data objects. DeviceToV30 copies
 * six identifying fields onto a new V30 device. DataDataToV30 builds the V30 device data in two
 * sections, address book and user authentication. It hands each non-null source collection to its
 * Address or UserAuth converter and leaves the destination member as constructed when that source
 * collection is null. The application options are read only in the authentication section, where
 * they supply the bulk-setting user-selection flag and are passed on to the user converter.
 */
using System;
using System.Text;

using DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption;
using DataObjectV30 = DRADEVIO.bt.psa.v3.DataObjectV30;

namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V79toV30
{
  public class CConvertDevice
  {
    /// <summary>
    /// 機器情報からV30向け機器情報へコンバートします。
    /// </summary>
    /// <param name="_Device"></param>
    /// <returns></returns>
    public static DataObjectV30.CDevice DeviceToV30(DataObjectV79.CDevice _Device)
    {
      DataObjectV30.CDevice _DevConv = new DataObjectV30.CDevice();
      _DevConv.FWVersion = _Device.FWVersion;
      _DevConv.HostAddress = _Device.HostAddress;
      _DevConv.MacAddress = _Device.MacAddress;
      _DevConv.ModelName = _Device.ModelName;
      _DevConv.SysName = _Device.SysName;
      _DevConv.SysObjectId = _Device.SysObjectId;
      return _DevConv;
    }

    /// <summary>
    /// 機器情報データからV30向け機器情報データへコンバートします。
    /// </summary>
    /// <param name="_DeviceData"></param>
    /// <returns></returns>
    public static DataObjectV30.Device.CDeviceData DataDataToV30(DataObjectV79.Device.CDeviceData _DeviceData, CAppOption _AppOption)
    {
      DataObjectV30.Device.CDeviceData _DataDataConv = new DataObjectV30.Device.CDeviceData();
      // Any exception from a converter is rethrown unchanged, so a partly built result is never
      // returned to the caller.
      try
      {
        #region アドレス帳情報
        // The destination address container is created unconditionally, whereas the authentication
        // container below is assigned only when the source has one.
        _DataDataConv.Address = new DataObjectV30.Device.CAddress();
        if (null != _DeviceData.Address)
        {
          //アドレス帳
          if (null != _DeviceData.Address.AbbrCollection)
          {
            _DataDataConv.Address.AbbrCollection = Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection);
          }
          //グループ短縮
          if (null != _DeviceData.Address.GroupAbbrCollection)
          {
            _DataDataConv.Address.GroupAbbrCollection = Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection);
          }
          //プログラム短縮
          if (null != _DeviceData.Address.ProgramKeyCollection)
          {
            _DataDataConv.Address.ProgramKeyCollection = Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection);
          }
        }
        #endregion

        #region ユーザー認証情報
        // _AppOption is dereferenced only inside this branch, so it is not touched when the source
        // has no authentication section.
        if (null != _DeviceData.Authentication)
        {
          // Starts null and is passed by reference to ConvertItem; the value stored on the
          // destination is the method's return value.
          DataObjectV30.Device.UserAuth.CAuthSetting _AuthConv = null;
          _DataDataConv.Authentication = new DataObjectV30.Device.CAuthentication();
          //一括設定のユーザー選択を反映させるか
          bool _IsBulkFuncConvUrUs = _AppOption.BulkFunctionConvertUserSelect;
          _DataDataConv.Authentication.AuthSetting = UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, ref _AuthConv, _IsBulkFuncConvUrUs);
          //ユーザー情報
          if (null != _DeviceData.Authentication.UserCollection)
          {
            _DataDataConv.Authentication.UserCollection = UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption);
          }
          //トラック情報
          if (null != _DeviceData.Authentication.TrackCollection)
          {
            _DataDataConv.Authentication.TrackCollection = UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection);
          }
        }
        #endregion

        return _DataDataConv;

      }
      catch (Exception)
      {
        //例外処理
        throw;
      }
      return _DataDataConv;

    }
  }
}
