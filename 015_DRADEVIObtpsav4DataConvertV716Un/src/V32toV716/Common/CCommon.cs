using DRADEVIO.bt.psa.v4.DataObjectV716.Device.Common;

namespace DRADEVIO.bt.psa.v4.DataConvertV716.UnityToUnity.V32toV716.Common {
	/// <summary>
	/// ユーティリティ。
	/// </summary>
	public class CCommon {
		/// <summary>
		/// Enum値変換処理。
		/// </summary>
		/// <param name="objEditFlag">バージョン【V32】CUserInfo.EEditFlag</param>
		/// <returns>バージョン【V716】CUserInfo.EEditFlag</returns>
		public static CEnumDefine.EEditFlag GetEditFlag(DRADEVIO.bt.psa.v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag objEditFlag) {
			// Maps each V32 edit flag to its V716 counterpart, with V32 Empty becoming V716 None.
			switch((DRADEVIO.bt.psa.v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag)objEditFlag) {
				case DRADEVIO.bt.psa.v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Change:
					return CEnumDefine.EEditFlag.Change;
				case DRADEVIO.bt.psa.v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Delete:
					return CEnumDefine.EEditFlag.Delete;
				case DRADEVIO.bt.psa.v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Add:
					return CEnumDefine.EEditFlag.Add;
				case DRADEVIO.bt.psa.v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Empty:
					return CEnumDefine.EEditFlag.None;
				case DRADEVIO.bt.psa.v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.ChangeKey:
					return CEnumDefine.EEditFlag.ChangeKey;
				case DRADEVIO.bt.psa.v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Read:
					return CEnumDefine.EEditFlag.Read;
				case DRADEVIO.bt.psa.v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.ReadFail:
					return CEnumDefine.EEditFlag.ReadFail;

			}
			// Any value not listed above becomes None.
			return CEnumDefine.EEditFlag.None;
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
