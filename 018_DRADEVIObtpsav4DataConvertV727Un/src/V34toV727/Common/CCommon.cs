/*
 * Holds shared helpers for the V34 to V727 conversion. GetEditFlag maps an edit flag between the
 * two enum types, and ChengeBoolean turns text into a bool. The user conversion uses GetEditFlag
 * for each converted user's edit flag.
 */
using System;

namespace DRADEVIO.bt.psa.v4.DataConvertV727.UnityToUnity.V34toV727.Common
{
    /// <summary>
    /// 共通コンバートクラス
    /// </summary>
    public class CCommon
    {
        /// <summary>
        ///  編集種別の変換
        /// Edit type conversion
        /// </summary>
        /// <param name="objEditFlag">変換対象編集種別</param>
        /// <returns></returns>
        public static DRADEVIO.bt.psa.v4.DataObjectV727.Device.Common.CEnumDefine.EEditFlag GetEditFlag(DRADEVIO.bt.psa.v4.DataObjectV34.Device.Common.CEnumDefine.EEditFlag objEditFlag)
        {
            // The Registered start value is always overwritten, because the default branch covers
            // every value the four cases miss.
            DRADEVIO.bt.psa.v4.DataObjectV727.Device.Common.CEnumDefine.EEditFlag enumEditFlag = DRADEVIO.bt.psa.v4.DataObjectV727.Device.Common.CEnumDefine.EEditFlag.Registered;
            switch (objEditFlag)
            {
                case DRADEVIO.bt.psa.v4.DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Appended:
                    {
                        enumEditFlag = DRADEVIO.bt.psa.v4.DataObjectV727.Device.Common.CEnumDefine.EEditFlag.Appended;
                        break;
                    }
                case DRADEVIO.bt.psa.v4.DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Registered:
                    {
                        enumEditFlag = DRADEVIO.bt.psa.v4.DataObjectV727.Device.Common.CEnumDefine.EEditFlag.Registered;
                        break;
                    }
                case DRADEVIO.bt.psa.v4.DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Deleted:
                    {
                        enumEditFlag = DRADEVIO.bt.psa.v4.DataObjectV727.Device.Common.CEnumDefine.EEditFlag.Deleted;
                        break;
                    }
                case DRADEVIO.bt.psa.v4.DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Modified:
                    {
                        enumEditFlag = DRADEVIO.bt.psa.v4.DataObjectV727.Device.Common.CEnumDefine.EEditFlag.Modified;
                        break;
                    }
                // Any value other than the four named ones becomes Deleted, so an unexpected V34
                // flag is treated as a deletion in V727.
                default:
                    {
                        enumEditFlag = DRADEVIO.bt.psa.v4.DataObjectV727.Device.Common.CEnumDefine.EEditFlag.Deleted;
                        break;
                    }
            }

            return enumEditFlag;
        }

        /// <summary>
        /// 文字（True/False)をBool型に変更。
        /// </summary>
        /// <param name="strParam">文字</param>
        /// <returns>True/False</returns>
        public static bool ChengeBoolean(string strParam)
        {
            // An empty string gives false. Any other text goes to Convert.ToBoolean, which returns
            // false for null, accepts "True" or "False" in any letter case, and throws
            // FormatException for text such as "1" or "yes".
            if (strParam == "") return false;

            return System.Convert.ToBoolean(strParam);
        }

    }
}
