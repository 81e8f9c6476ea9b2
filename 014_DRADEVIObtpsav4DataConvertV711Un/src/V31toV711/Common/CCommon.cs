/*
 * Shared helpers for the 3.1 to 7.11 conversion: GetEditFlag maps the edit status enumeration
 * between the two models, and ChengeBoolean turns a setting string into a bool.
 */
using System;
using BaseV71j = DRADEVIO.bt.psa.v4.DataObjectV711.Device.Common.CCommonTimeAccessValue;
using BaseV71t = DRADEVIO.bt.psa.v4.DataObjectV711.Device.Common.CEnumDefine;
using BaseV71b = DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.Parameter;
using BaseV31b = DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.Parameter;
using BaseV31t = DRADEVIO.bt.psa.v3.DataObjectV31.Device.Common.CEnumDefine;


namespace DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V31toV711.Common
{
    /// <summary>
    /// 型変換メソッドを持つ共通部品です
    /// </summary>
    public class CCommon
    {
        /// <summary>
        /// 編集ステータス型を3.1クラス⇒7.11クラスに変換
        /// </summary>
        /// <param name="objEditFlag">編集ステータス型</param>
        /// <returns>編集ステータス型</returns>
        public static BaseV71t.EEditFlag GetEditFlag(BaseV31t.EEditFlag objEditFlag)
        {
            // Modified, Registered and Appended map to the 7.11 value of the same name. Any other
            // value, including one outside the defined members, falls back to Registered.
            switch (objEditFlag)
            {
                case BaseV31t.EEditFlag.Modified:
                    return BaseV71t.EEditFlag.Modified;
                case BaseV31t.EEditFlag.Registered:
                    return BaseV71t.EEditFlag.Registered;
                case BaseV31t.EEditFlag.Appended:
                    return BaseV71t.EEditFlag.Appended;
                default: return BaseV71t.EEditFlag.Registered;
            }
        }


        /// <summary>
        /// 型変換処理(String型→Boolean型)拡張
        /// </summary>
        /// <param name="strParam">string型の値</param>
        /// <returns>bool型の値</returns>
        public static bool ChengeBoolean(string strParam)
        {
            // An empty string gives false without calling Convert, and null also ends as false
            // through Convert.ToBoolean. Otherwise "True" or "False" in any case is accepted, so
            // "true" gives true and "yes" throws FormatException.
            if (strParam == "")
            {
                return false;
            }

            return Convert.ToBoolean(strParam);
        }
    }
}
