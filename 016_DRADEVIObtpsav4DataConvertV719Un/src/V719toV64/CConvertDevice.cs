/*
 * Converts a V719 device record and its device data into V64 objects. DevicetoV64 copies six
 * identity fields into a new V64 CDevice. DataDatatoV64 builds a new V64 CDeviceData and always
 * gives it an empty Address container. It fills the abbreviation, group abbreviation and program
 * key collections, and the authentication part, only where the V719 source has them, passing each
 * one to the matching converter in the V719toV64 namespace. The application option and the
 * monochrome flag are only passed on to the authentication converters.
 */
namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V719toV64
{
	// CDevice を使用してデータを変換するクラスを提供します。

	/// <summary>
	/// CDevice を使用してデータを変換するクラスを提供します。
	/// </summary>
	public class CConvertDevice
	{

		/// <summary>
		/// 機器情報を V64 形式に変換します。<br/>
		/// </summary>
		/// <param name="_Device">dat情報</param>
		/// <returns></returns>
		public static DRADEVIO.bt.psa.v4.DataObjectV64.CDevice DevicetoV64( DRADEVIO.bt.psa.v4.DataObjectV719.CDevice _Device ) 
		{
			// Each field is copied by direct assignment with no conversion, so a null _Device
			// throws NullReferenceException here.
			return new DRADEVIO.bt.psa.v4.DataObjectV64.CDevice()
			{
				FWVersion = _Device.FWVersion,
				HostAddress = _Device.HostAddress,
				MacAddress = _Device.MacAddress,
				ModelName = _Device.ModelName,
				SysName = _Device.SysName,
				SysObjectId = _Device.SysObjectId
			};
		}

		#region --------------------------------------------------
		// DataData クラス
		#region --------------------------------------------------

		/// <summary>DataData クラスのインスタンスを生成します。</summary>
		/// <param name="_DeviceData">dat情報</param>
		/// <returns>CDeviceData クラスの新しいインスタンス。</returns>
		public static DRADEVIO.bt.psa.v4.DataObjectV64.Device.CDeviceData DataDatatoV64( DRADEVIO.bt.psa.v4.DataObjectV719.Device.CDeviceData _DeviceData, DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption _AppOption, bool IsMonochrome )
		{
			//V2 DATAに格納する
			DRADEVIO.bt.psa.v4.DataObjectV64.Device.CDeviceData _data = new DRADEVIO.bt.psa.v4.DataObjectV64.Device.CDeviceData();

			// The Address container is created even when the source has no Address, so callers
			// always get a non-null Address. Its collections stay as constructed unless the block
			// below replaces them.
			_data.Address = new DRADEVIO.bt.psa.v4.DataObjectV64.Device.CAddress();

            // Each collection is converted only when the source collection is non-null. A null
            // collection leaves the destination collection as the V64 CAddress constructor made
            // it.
            if (null != _DeviceData.Address)
            {
                //略称
                if (null != _DeviceData.Address.AbbrCollection)
                    _data.Address.AbbrCollection = DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V719toV64.Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection);

                // The comment line between the if and the assignment does not change the control
                // flow, because the if still governs the next statement.
                if (null != _DeviceData.Address.GroupAbbrCollection)
                //グループ略称
                    _data.Address.GroupAbbrCollection = DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V719toV64.Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection);

                //プログラムキー
                if (null != _DeviceData.Address.ProgramKeyCollection)
                    _data.Address.ProgramKeyCollection = DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V719toV64.Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection);
            }

            // Without a source Authentication, the method does not touch _data.Authentication. In
            // that case neither _AppOption nor IsMonochrome is read.
            if (null != _DeviceData.Authentication) 
			{
				//認証情報
				DRADEVIO.bt.psa.v4.DataObjectV64.Device.UserAuth.CAuthSetting obj = null;
				// A new CAuthentication is made here, so it is created only when the source has
				// authentication data.
				_data.Authentication = new DRADEVIO.bt.psa.v4.DataObjectV64.Device.CAuthentication();
				// Reading the option here requires _AppOption to be non-null whenever the source
				// has authentication data.
				bool bUserSelect = _AppOption.BulkFunctionConvertUserSelect;
				// obj starts as null and is passed by reference. The converted setting is taken
				// from the return value, and obj is not read again in this method.
				_data.Authentication.AuthSetting = DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V719toV64.UserAuth.CAuthSetting.ConvertItem( _DeviceData.Authentication.AuthSetting, ref obj, bUserSelect );
				
				//V2 User情報
				if( null != _DeviceData.Authentication.UserCollection )
					_data.Authentication.UserCollection = DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V719toV64.UserAuth.CUser.CreateCollection( _DeviceData.Authentication.UserCollection ,_AppOption);

				//V2 Track情報
				if (null != _DeviceData.Authentication.TrackCollection)
					_data.Authentication.TrackCollection = DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V719toV64.UserAuth.CTrack.CreateCollection( _DeviceData.Authentication.TrackCollection, _AppOption, IsMonochrome );
			}

			//V2 DATAに格納する
			return _data;
		}
		#endregion
		#endregion
	}
}
