namespace DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V23toV30.Common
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
		public static DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag GetEditFlag(DRADEVIO.bt.psa.v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag objEditFlag)
		{
			// This forwards to the V30 converter, so the mapping and the default for unknown flags
			// are those of that class, not the V711 switch above.
			return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Common.CCommon.GetEditFlag(objEditFlag);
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
			// Empty or all-space text returns false. Null and other text are handled by
			// Convert.ToBoolean, which throws FormatException on anything other than True or
			// False.
			if ( strParam != null && strParam.Trim() == "" )
			{
				return false;
			}
			return System.Convert.ToBoolean(strParam);
		}
	} // class
} // namespace
