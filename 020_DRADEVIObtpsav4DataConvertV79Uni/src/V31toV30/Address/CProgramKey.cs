/*
 * Forwards V31-to-V30 program key conversion, for a whole collection or a single item, to the
 * matching converter in the v3 DataConvertV31 library, adding no logic of its own.
 */
using System;
using System.Text;

namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V31toV30.Address
{
	public class CProgramKey
	{
		public static v3.DataObjectV30.Device.Address.CProgramKeyCollection Convert(v3.DataObjectV31.Device.Address.CProgramKeyCollection sourceList)
		{
			return v3.DataConvertV31.UnityToUnity.V31toV30.Address.CProgramKey.Convert(sourceList);
		}

		public static v3.DataObjectV30.Device.Address.CProgramKey Convert(v3.DataObjectV31.Device.Address.CProgramKey source)
		{
			return v3.DataConvertV31.UnityToUnity.V31toV30.Address.CProgramKey.Convert(source);
		}
	}
}
