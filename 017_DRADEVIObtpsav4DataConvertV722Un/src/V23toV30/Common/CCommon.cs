/*
 * Provides shared V23 to V30 helpers: edit flag mapping is forwarded to the DataConvertV30 helper,
 * while the string to Boolean conversion is done here.
 */
using DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common;
using System;
using DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Common;
using DataObjectV23 = DRADEVIO.bt.psa.v2.DataObjectV23;
namespace DRADEVIO.bt.psa.v4.DataConvertV722.UnityToUnity.V23toV30.Common
{
	/// <summary>
	/// 共通のStatic関数群
	/// </summary>
	public class CCommon
	{
		/// <summary>
		/// 更新フラグを変換
		/// </summary>
		/// <param name="objEditFlag"></param>
		/// <returns></returns>
		public static CEnumDefine.EEditFlag GetEditFlag(DataObjectV23.Device.Common.CEnumDefine.EEditFlag objEditFlag)
		{
			return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Common.CCommon.GetEditFlag(objEditFlag);
		}

		/// <summary>
		/// 文字列の0または1をBoolean変換
		/// </summary>
		/// <param name="strParam"></param>
		/// <returns></returns>
		public static bool ChengeBoolean(string strParam)
		{
			// An empty string and "0" give false and "1" gives true, all without reaching Convert.
			if (strParam == "")
			{
				return false;
			}
			if (strParam == "0")
			{
				return false;
			}
			if (strParam == "1")
			{
				return true;
			}

			// Other text goes to Convert.ToBoolean: "True" or "false" in any case parse, null
			// gives false, and anything else such as "2" throws FormatException.
			return Convert.ToBoolean(strParam);
		}

	}
}
