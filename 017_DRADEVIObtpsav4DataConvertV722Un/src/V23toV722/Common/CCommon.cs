using DRADEVIO.bt.psa.v4.DataObjectV722.Device.Common;
using System;
using DataObjectV23 = DRADEVIO.bt.psa.v2.DataObjectV23;

namespace DRADEVIO.bt.psa.v4.DataConvertV722.UnityToUnity.V23toV722.Common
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
			// Each V23 edit flag maps to the V722 flag of the same name, so the per-item add,
			// modify and delete state survives the conversion.
			switch (objEditFlag)
			{
				case DataObjectV23.Device.Common.CEnumDefine.EEditFlag.Registered:
					return CEnumDefine.EEditFlag.Registered;

				case DataObjectV23.Device.Common.CEnumDefine.EEditFlag.Appended:
					return CEnumDefine.EEditFlag.Appended;

				case DataObjectV23.Device.Common.CEnumDefine.EEditFlag.Modified:
					return CEnumDefine.EEditFlag.Modified;

				case DataObjectV23.Device.Common.CEnumDefine.EEditFlag.Deleted:
					return CEnumDefine.EEditFlag.Deleted;
					
				// Any V23 value not listed above becomes Deleted, so an unknown flag drops the item
				// rather than keeping it.
				default:
					return CEnumDefine.EEditFlag.Deleted;
			}
		}

		/// <summary>
		/// 文字列の0または1をBoolean変換
		/// </summary>
		/// <param name="strParam"></param>
		/// <returns></returns>
		public static bool ChengeBoolean(string strParam)
		{
			// An empty string, "0" and "1" are handled here first because Convert.ToBoolean
			// accepts only "True" or "False" text and would throw on them.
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
			
			// Anything else goes to Convert.ToBoolean: "true" or "false" in any case parse, a null
			// string gives false, and other text throws FormatException.
			return Convert.ToBoolean(strParam);
		}
	}
}
