using System;
using BaseV71j = DRADEVIO.bt.psa.v4.DataObjectV711.Device.Common.CCommonTimeAccessValue;
using BaseV71t = DRADEVIO.bt.psa.v4.DataObjectV711.Device.Common.CEnumDefine;
using BaseV71e = DRADEVIO.bt.psa.v4.DataObjectV711.Device.Job;
using BaseV71c = DRADEVIO.bt.psa.v4.DataObjectV711.Device.Job.Config;
using BaseV71a = DRADEVIO.bt.psa.v4.DataObjectV711.Device.Job.Log;
using BaseV71d = DRADEVIO.bt.psa.v4.DataObjectV711.Device.Machine;
using BaseV71f = DRADEVIO.bt.psa.v4.DataObjectV711.Device.Machine.Parameter;
using BaseV71b = DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.Parameter;
using BaseV31b = DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.Parameter;
using BaseV31f = DRADEVIO.bt.psa.v3.DataObjectV31.Device.Machine.Parameter;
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
            // Every known flag maps to the flag of the same name.
            switch (objEditFlag)
            {
                case BaseV31t.EEditFlag.Overwrite:
                    return BaseV71t.EEditFlag.Overwrite;
                case BaseV31t.EEditFlag.Original:
                    return BaseV71t.EEditFlag.Original;
                case BaseV31t.EEditFlag.Create:
                    return BaseV71t.EEditFlag.Create;
                case BaseV31t.EEditFlag.Rewrite:
                    return BaseV71t.EEditFlag.Rewrite;
                case BaseV31t.EEditFlag.Modify:
                    return BaseV71t.EEditFlag.Modify;
                case BaseV31t.EEditFlag.Merge:
                    return BaseV71t.EEditFlag.Merge;
                case BaseV31t.EEditFlag.Question:
                    return BaseV71t.EEditFlag.Question;
                // Unknown values fall back to Rewrite, which MoveCollection treats as an entry to
                // convert.
                default: return BaseV71t.EEditFlag.Rewrite;
            }
        }


        /// <summary>
        /// 型変換処理(String型→Boolean型)拡張
        /// </summary>
        /// <param name="strParam">string型の値</param>
        /// <returns>bool型の値</returns>
        public static bool ChengeBoolean(string strParam)
        {
            // Only the empty string gives false. Other text goes to Convert.ToBoolean, which
            // accepts "True" or "False" in any case and throws FormatException otherwise.
            if (strParam == "")
            {
                return false;
            }

            return Convert.ToBoolean(strParam);
        }
    }
}
