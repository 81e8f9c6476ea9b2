/*
 * Converts V4.2.1 device objects into new V7.19 objects: DevicetoV719 copies six fields, and
 * DataDatatoV719 rebuilds the address book and authentication data by handing each sub-collection
 * to its own converter. The sources are only read, and every result is a newly created object. The
 * application option reaches only the user conversion, and the monochrome flag reaches only the
 * track conversion.
 */
using DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption;
using DRADEVIO.bt.psa.v4.DataObjectV719;

namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V421toV719
{
  public class CConvertDevice
  {
    static public CDevice DevicetoV719(DataObjectV421.CDevice _Device)
    {
      CDevice Device = new CDevice();

      Device.FWVersion = _Device.FWVersion;
      Device.HostAddress = _Device.HostAddress;
      Device.MacAddress = _Device.MacAddress;
      Device.ModelName = _Device.ModelName;
      Device.SysName = _Device.SysName;
      Device.SysObjectId = _Device.SysObjectId;
      return Device;
    }

    /// <summary>
    /// Converts V4.2.1 device data to V7.19.
    /// </summary>
    /// <param name="_DeviceData"></param>
    /// <returns></returns>
    static public DataObjectV719.Device.CDeviceData DataDatatoV719(DataObjectV421.Device.CDeviceData _DeviceData, CAppOption oAppOption,bool IsMonochrome)
    {
      DataObjectV719.Device.CDeviceData DeviceData = new DataObjectV719.Device.CDeviceData();

      #region Addressè„ïîèÓïÒÇÃïœä∑
      // The address container is always created, so the result has an Address even when the source
      // has none; a null source collection leaves the matching destination collection as the new
      // CAddress holds it.
      DeviceData.Address = new DataObjectV719.Device.CAddress();
      if (_DeviceData.Address != null)
      {
        if (_DeviceData.Address.AbbrCollection != null)
        {
          DeviceData.Address.AbbrCollection = Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection);
        }

        if (_DeviceData.Address.GroupAbbrCollection != null)
        {
          DeviceData.Address.GroupAbbrCollection = Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection);
        }

        if (_DeviceData.Address.ProgramKeyCollection != null)
        {
          DeviceData.Address.ProgramKeyCollection = Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection);
        }
      }
      #endregion

      #region Authenticationè„ïîèÓïÒÇÃïœä∑
      // Unlike Address, Authentication is created only when the source has one, so a source
      // without it yields a result whose Authentication is left unset.
      if (_DeviceData.Authentication != null)
      {
        DataObjectV719.Device.UserAuth.CAuthSetting destAuthSetting = null;
        DeviceData.Authentication = new DataObjectV719.Device.CAuthentication();
        // destAuthSetting is passed as null, so the converter gets no existing object to fill.
        DeviceData.Authentication.AuthSetting = V421toV719.UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, ref destAuthSetting);

        if (_DeviceData.Authentication.UserCollection != null)
        {
          DeviceData.Authentication.UserCollection = UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, oAppOption);
        }

        if (_DeviceData.Authentication.TrackCollection != null)
        {
          DeviceData.Authentication.TrackCollection = UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection,IsMonochrome);
        }
      }
      #endregion

      return DeviceData;
    }
  }
}
