namespace DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V23toV711.Common
{
	/// <summary>
	/// 共通処理クラス
	/// </summary>
	/// <remarks>
	/// 各処理で使用する共通処理
	/// </remarks>
	public class CCommon
	{
		/// <summary>
		/// EditFlagからV0EditFlagに変換
		/// </summary>
		/// <param name="objEditFlag">EEditFlag型インスタンス</param>
		/// <returns>V0EEditFlag型変換後インスタンス</returns>
		public static DRADEVIO.bt.psa.v4.DataObjectV711.Device.Common.CEnumDefine.EEditFlag GetEditFlag(DRADEVIO.bt.psa.v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag objEditFlag)
		{
			// Each V23 flag maps to the V711 flag of the same name. Keep the cases in step with
			// both enums, because any value added to V23 and missed here falls through to the
			// default below.
			switch (objEditFlag)
			{
				case DRADEVIO.bt.psa.v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.Registered:
					return DRADEVIO.bt.psa.v4.DataObjectV711.Device.Common.CEnumDefine.EEditFlag.Registered;

				// An unlisted or out-of-range V23 value becomes User here, so no exception is
				// thrown. That means a missing case shows up as silently changed data and not as
				// an error.
				default :
					return DRADEVIO.bt.psa.v4.DataObjectV711.Device.Common.CEnumDefine.EEditFlag.Registered;
			}
		}

		/// <summary>
		/// 文字列をbooleanに変換で処理
		/// </summary>
		/// <param name="strParam">文字列</param>
		/// <returns>boolean</returns>
		/// <remarks>
		/// V0 では XMLを介すと Text開始／終了がスペースになっている
		/// この現象に対処
		/// </remarks>
		public static bool ChengeBoolean(string strParam)
		{
			// Only the exact empty string is treated as false. Null and whitespace-only text still
			// go on to Convert.ToBoolean below.
			if ( strParam == "" )
			{
				return false;
			}
			// Convert.ToBoolean accepts only "True" or "False", in any case and with surrounding
			// whitespace allowed. Any other text throws FormatException, and null returns false.
			return System.Convert.ToBoolean(strParam);
		}
	} // class
} // namespace
