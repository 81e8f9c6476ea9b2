namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V34toV40
{
	/// <summary>
	/// Conversion of V3.4 device data to V4.0
	/// </summary>
	public class CConvertDevice
	{

        #region For3.4 method items

		/// <summary>
		/// Method to convert V3.4 to V4.0.
		/// </summary>
		public static DataObjectV40.CDevice DeviceToV40(DRADEVIO.bt.psa.v4.DataObjectV34.CDevice _Device)
        {
			// Hands the whole device conversion to the existing version 34 to version 40 converter
			// with no changes of its own.
			return DRADEVIO.bt.psa.v4.DataConvertV34.UnityToUnity.V34toV40.CConvertDevice.DeviceToV40(_Device);
	    }

     /// <summary>
		/// Method that copy DeviceData-
		/// </summary>
        /// <returns>The conversion result</returns>
		public static DataObjectV40.Device.CDeviceData DataDataToV40(DRADEVIO.bt.psa.v4.DataObjectV34.Device.CDeviceData _DeviceData)
		{
            // Device data is passed straight to the same converter; its result is returned as it
            // comes.
            return DRADEVIO.bt.psa.v4.DataConvertV34.UnityToUnity.V34toV40.CConvertDevice.DataDataToV40(_DeviceData);

        }
        #endregion

   }
}
