/*
 * Maps V23 edit flags to V30 through the DataConvertV30 helper, and parses strings to booleans,
 * treating an empty string as false.
 */
using System;

namespace DRADEVIO.bt.psa.v4.DataConvertV77.UnityToUnity.V23toV30.Common
{
	public class CCommon
	{
		public static DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag GetEditFlag(DRADEVIO.bt.psa.v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag objEditFlag)
		{
			return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Common.CCommon.GetEditFlag(objEditFlag);
		}
		public static bool ChengeBoolean(string strParam)
		{
			if (strParam == "")
			{
				return false;
			}
			// Any non-empty text goes to Convert.ToBoolean, which accepts "True" or "False" in any
			// letter case and throws FormatException for other text, so "yes" fails.
			return Convert.ToBoolean(strParam);
		}
	}
}
