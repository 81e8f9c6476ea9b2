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
				case DataObjectV23.Device.Common.CEnumDefine.EEditFlag.NONE:
					return CEnumDefine.EEditFlag.NONE;

				case DataObjectV23.Device.Common.CEnumDefine.EEditFlag.ADD:
					return CEnumDefine.EEditFlag.ADD;

				case DataObjectV23.Device.Common.CEnumDefine.EEditFlag.MODIFY:
					return CEnumDefine.EEditFlag.MODIFY;

				case DataObjectV23.Device.Common.CEnumDefine.EEditFlag.DELETE:
					return CEnumDefine.EEditFlag.DELETE;
					
				case DataObjectV23.Device.Common.CEnumDefine.EEditFlag.RELATION_MODIFY:
					return CEnumDefine.EEditFlag.RELATION_MODIFY;

				case DataObjectV23.Device.Common.CEnumDefine.EEditFlag.RELATION_OK:
					return CEnumDefine.EEditFlag.RELATION_OK;

				case DataObjectV23.Device.Common.CEnumDefine.EEditFlag.RELATION_NG:
					return CEnumDefine.EEditFlag.RELATION_NG;

				// Any V23 value not listed above becomes DELETE, so an unknown flag drops the item
				// rather than keeping it.
				default:
					return CEnumDefine.EEditFlag.DELETE;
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
