using System;
using DRADEVIO.bt.psa.v4.DataObjectV77.Device.Common;

namespace DRADEVIO.bt.psa.v4.DataConvertV77.UnityToUnity.V23toV77.Common
{
	/// <summary>
	/// Maps edit flags from the V23 format to the V77 format; each known value maps to the member
	/// of the same name.
	/// </summary>
	public class CCommon
	{
		public static CEnumDefine.EEditFlag GetEditFlag(DRADEVIO.bt.psa.v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag objEditFlag)
		{
			switch (objEditFlag)
			{
			case DRADEVIO.bt.psa.v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.Appended:
				return CEnumDefine.EEditFlag.Appended;
			case DRADEVIO.bt.psa.v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.Registered:
				return CEnumDefine.EEditFlag.Registered;
			case DRADEVIO.bt.psa.v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.Modified:
				return CEnumDefine.EEditFlag.Modified;
			case DRADEVIO.bt.psa.v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.Deleted:
				return CEnumDefine.EEditFlag.Deleted;
			case DRADEVIO.bt.psa.v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.OnError:
				return CEnumDefine.EEditFlag.OnError;
			// Any value not listed above is treated as an error, so a new V23 flag added later
			// falls into that state until it gets its own case.
			default:
				return CEnumDefine.EEditFlag.OnError;
			}
		}
		public static bool ChengeBoolean(string strParam)
		{
			// An empty string counts as false; any other text goes to Convert.ToBoolean, which
			// accepts only "True" or "False" in any case and throws FormatException otherwise.
			if (strParam == "")
			{
				return false;
			}
			return Convert.ToBoolean(strParam);
		}
	}
}
