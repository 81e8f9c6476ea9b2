// Written from the V32toV722 copy of this class in DataConvertV722 (017), read as V7.19.
using DRADEVIO.bt.psa.v4.DataObjectV719.Device.Common;

namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V32toV719.Common {
	/// <summary>
	/// ユーティリティ。
	/// </summary>
	public class CCommon {
		/// <summary>
		/// Enum値変換処理。
		/// </summary>
		/// <param name="objEditFlag">バージョン【V32】CUserInfo.EEditFlag</param>
		/// <returns>バージョン【V719】CUserInfo.EEditFlag</returns>
		public static CEnumDefine.EEditFlag GetEditFlag(DRADEVIO.bt.psa.v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag objEditFlag) {
			// Maps each V32 edit flag to its V719 counterpart, with V32 Empty becoming V719 None.
			switch((DRADEVIO.bt.psa.v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag)objEditFlag) {
				case DRADEVIO.bt.psa.v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Modified:
					return CEnumDefine.EEditFlag.Modified;
				case DRADEVIO.bt.psa.v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Deleted:
					return CEnumDefine.EEditFlag.Deleted;
				case DRADEVIO.bt.psa.v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Appended:
					return CEnumDefine.EEditFlag.Appended;
				case DRADEVIO.bt.psa.v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.NotRegistered:
					return CEnumDefine.EEditFlag.Registered;
				case DRADEVIO.bt.psa.v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Registered:
					return CEnumDefine.EEditFlag.Registered;

			}
			// Any value not listed above becomes None.
			return CEnumDefine.EEditFlag.Registered;
		}

		/// <summary>
		/// True/False変換。
		/// </summary>
		/// <param name="strParam">文字列</param>
		/// <returns>Boolean</returns>
		public static bool ChengeBoolean(string strParam) {
			// An empty string reads as false; null and other text go to Convert.ToBoolean, which
			// throws FormatException on anything that is not "True" or "False".
			if (strParam == "") {
				return false;
			}
			return System.Convert.ToBoolean(strParam);
		}
	}
}
