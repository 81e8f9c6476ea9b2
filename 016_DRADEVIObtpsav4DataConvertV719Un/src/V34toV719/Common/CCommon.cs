using System;
using DRADEVIO.bt.psa.v4.DataObjectV719.Device.Common;

namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V34toV719.Common
{
    /// <summary>
    /// 共通処理方法
    /// </summary>
    public class CCommon
    {
        #region メソッド

        /// <summary>
        /// Each source flag maps to the destination flag of the same name; any value not listed
        /// falls back to Update.
        /// </summary>
        public static CEnumDefine.EEditFlag GetEditFlag(DataObjectV34.Device.Common.CEnumDefine.EEditFlag objEditFlag)
        {
            switch (objEditFlag)
            {
                case bt.psa.v4.DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Delete:
                    return (CEnumDefine.EEditFlag.Delete);
                case bt.psa.v4.DataObjectV34.Device.Common.CEnumDefine.EEditFlag.None:
                    return (CEnumDefine.EEditFlag.None);
                case bt.psa.v4.DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Append:
                    return (CEnumDefine.EEditFlag.Append);
                case bt.psa.v4.DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Update:
                    return (CEnumDefine.EEditFlag.Update);
                case bt.psa.v4.DataObjectV34.Device.Common.CEnumDefine.EEditFlag.BeAppend:
                    return (CEnumDefine.EEditFlag.BeAppend);
                case bt.psa.v4.DataObjectV34.Device.Common.CEnumDefine.EEditFlag.BeDelete:
                    return (CEnumDefine.EEditFlag.BeDelete);
                case bt.psa.v4.DataObjectV34.Device.Common.CEnumDefine.EEditFlag.BeUpdate:
                    return (CEnumDefine.EEditFlag.BeUpdate);
                default:
                    return (CEnumDefine.EEditFlag.Update);
            }
        }

        /// <summary>
        /// V3.3のboolean型からbool型への文字列を変換
        /// </summary>
        /// <param name="strParam">boolean型の値を格納した文字列。</param>
        /// <returns>boolean型の文字列からbool型に変換した結果</returns>
        public static bool ChengeBoolean(string strParam)
        {
            // An empty string gives false; any other value goes to Convert.ToBoolean, which throws
            // on text other than "True" or "False" in any letter case.
            if (strParam == "")
            {
                return false;
            }
            return Convert.ToBoolean(strParam);
        }

        #endregion
    }
}
