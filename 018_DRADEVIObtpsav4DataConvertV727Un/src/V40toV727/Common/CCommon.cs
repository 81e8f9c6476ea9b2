/*
 * Shared helpers for the V40 to V727 conversion. One maps the edit flag enum between the two
 * versions, and the other turns a boolean string into a bool, treating an empty string as false.
 */
using System;
using DRADEVIO.bt.psa.v4.DataObjectV727.Device.Common;

namespace DRADEVIO.bt.psa.v4.DataConvertV727.UnityToUnity.V40toV727.Common
{
	/// <summary>
	/// V40からV727への共通データコンバート機能が実装されているクラスです
	/// </summary>
	public class CCommon
	{
        /// <summary>
        /// 編集フラグ変換
        /// </summary>
        /// <returns>変換後編集フラグデータ</returns>
        public static CEnumDefine.EEditFlag GetEditFlag(DRADEVIO.bt.psa.v4.DataObjectV40.Device.Common.CEnumDefine.EEditFlag objEditFlag)
        {
            // Registered, Appended, Deleted and Modified map one-to-one onto the V727 value with
            // the same name.
            switch (objEditFlag)
            {
                case DRADEVIO.bt.psa.v4.DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Registered:
                    return CEnumDefine.EEditFlag.Registered;


                case DRADEVIO.bt.psa.v4.DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Appended:
                    return CEnumDefine.EEditFlag.Appended;

                case DRADEVIO.bt.psa.v4.DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Deleted:
                    return CEnumDefine.EEditFlag.Deleted;
                case DRADEVIO.bt.psa.v4.DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Modified:
                    return CEnumDefine.EEditFlag.Modified;



                // Any other value, such as an integer cast to the enum that has no named member,
                // becomes Deleted.
                default:
                    return CEnumDefine.EEditFlag.Deleted;
            }
        }

		#region ブール型文字列変換
		/// <summary>
		/// ブール型文字列変換かつ、NULL文字列なら、
		/// Falseを戻す。（ブール型文字列決められているパラメータのみ
		/// </summary>
		/// <param name="strParam">ブール型文字列</param>
		/// <returns>変換後</returns>
		/// <remarks>SVもNULL文字列しか挿入していないのでエラーではなく、Falseを戻す。</remarks>
		public static bool ChengeBoolean(string strParam)
		{

			// Only the exact empty string takes this branch. Any other string goes to
			// Convert.ToBoolean, which accepts "True" or "False" in any letter case, throws
			// FormatException for other text, and returns false for null.
			if (strParam == "")
			{
				return (bool)false;
			}
			else
			{
				return System.Convert.ToBoolean(strParam);
			}
		}

		#endregion
	}
}
