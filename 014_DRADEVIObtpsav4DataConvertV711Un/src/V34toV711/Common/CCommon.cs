/*
 * Holds shared helpers for the V34-to-V711 converters: GetEditFlag maps edit flags between the two
 * enum versions, and ChengeBoolean turns string flags into booleans.
 */
using System;

namespace DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V34toV711.Common
{
  /// <summary>
	/// ConvertV34 で利用するクラスです。
	/// </summary>
	public class CCommon
	{
		/// <summary>
		/// 編集状態取得
		/// </summary>
		/// <param name="objEditFlag">v34 の編集状態</param>
		/// <returns>編集状態を返します。</returns>
		public static DataObjectV711.Device.Common.CEnumDefine.EEditFlag GetEditFlag(DataObjectV34.Device.Common.CEnumDefine.EEditFlag objEditFlag)
		{
			// This initial default value is overwritten in every switch branch, so it never
			// reaches the caller.
			DataObjectV711.Device.Common.CEnumDefine.EEditFlag objResult = new DataObjectV711.Device.Common.CEnumDefine.EEditFlag();

			switch (objEditFlag)
			{
				case DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Appended:
					objResult = DataObjectV711.Device.Common.CEnumDefine.EEditFlag.Appended;
					break;
				case DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Registered:
					objResult = DataObjectV711.Device.Common.CEnumDefine.EEditFlag.Registered;
					break;
				case DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Modified:
					objResult = DataObjectV711.Device.Common.CEnumDefine.EEditFlag.Modified;
					break;
				case DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Deleted:
					objResult = DataObjectV711.Device.Common.CEnumDefine.EEditFlag.Deleted;
					break;
				// Any V34 value other than the four listed is reported as Registered, so the
				// result is always one of the four V711 flags.
				default:
					objResult = DataObjectV711.Device.Common.CEnumDefine.EEditFlag.Registered;
					break;
			}

			return objResult;
		}
    public static bool ChengeBoolean(string strParam)
    {
      // Only the exact empty string is handled here. Convert.ToBoolean returns false for null,
      // accepts "True" or "False" in any letter case, and throws FormatException for other text
      // such as "1".
      if (strParam == "")
      {
        return false;
      }
      return Convert.ToBoolean(strParam);
    }
	}
}
