/*
 * Forwards V31-to-V30 group abbreviation conversion, for a whole collection or a single item, to
 * the matching converter in the v3 DataConvertV31 library, adding no logic of its own.
 */
using System;
using System.Text;

namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V31toV30.Address
{
	public class CGroupAbbr
	{
		public static v3.DataObjectV30.Device.Address.CGroupAbbrCollection Convert(v3.DataObjectV31.Device.Address.CGroupAbbrCollection sourceList)
		{
			return v3.DataConvertV31.UnityToUnity.V31toV30.Address.CGroupAbbr.Convert(sourceList);
		}

		public static v3.DataObjectV30.Device.Address.CGroupAbbr Convert(v3.DataObjectV31.Device.Address.CGroupAbbr source)
		{
			return v3.DataConvertV31.UnityToUnity.V31toV30.Address.CGroupAbbr.Convert(source);
		}
	}
}
