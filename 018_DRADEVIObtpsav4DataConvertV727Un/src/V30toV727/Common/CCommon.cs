// Written from the V30toV722 copy of this class in DataConvertV722 (017), read as V7.27.
using System;
using DataObjectV30 = DRADEVIO.bt.psa.v3.DataObjectV30;

namespace DRADEVIO.bt.psa.v4.DataConvertV727.UnityToUnity.V30toV727.Common
{
    /// <summary>
    /// V3->V4変換共通処理クラス
    /// </summary>
    public class CCommon
    {
        /// <summary>
        ///  V3.0 EditFlag → V4.0 EditFlag
        /// </summary>
        /// <param name="objEditFlag">V3.0型編集フラグ</param>
        /// <returns>V4.0型編集フラグ</returns>
        public static DataObjectV727.Device.Common.CEnumDefine.EEditFlag GetEditFlag(DataObjectV30.Device.Common.CEnumDefine.EEditFlag objEditFlag)
        {
            // Every flag value is mapped explicitly; any value not listed here, including one
            // added to the older enum later, falls through to NotRegistered rather than failing.
            switch (objEditFlag)
            {
                case DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Appended:
                    return DataObjectV727.Device.Common.CEnumDefine.EEditFlag.Appended;
                case DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Deleted:
                    return DataObjectV727.Device.Common.CEnumDefine.EEditFlag.Deleted;
                case DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Modified:
                    return DataObjectV727.Device.Common.CEnumDefine.EEditFlag.Modified;
                case DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Registered:
                    return DataObjectV727.Device.Common.CEnumDefine.EEditFlag.Registered;
                // NotRegistered is the fallback, so a missing case silently changes an entry's
                // state instead of raising an error.
                default:
                    return DataObjectV727.Device.Common.CEnumDefine.EEditFlag.NotRegistered;
            }
        }

        #region 共通メソッド

        /// <summary>
        ///  Boolean型に変換(""対応)
        /// </summary>
        /// <param name="strParam">変換対象文字列</param>
        /// <returns>Boolean値</returns>
        public static bool ChengeBoolean(string strParam)
        {
            // An empty string means false here, because Convert.ToBoolean throws FormatException
            // on "". Null is not caught by this check and goes to Convert.ToBoolean.
            if (strParam == "")
            {
                return false;
            }

            // Only "True" or "False" (any case, surrounding whitespace allowed) parse; any other
            // text throws FormatException and stops the whole conversion.
            return Convert.ToBoolean(strParam);
        }

        #endregion
    }
}
