using System;
using SrcCommon = DRADEVIO.bt.psa.v3.DataObjectV32.Device.Common;
using DestCommon = DRADEVIO.bt.psa.v4.DataObjectV727.Device.Common;

namespace DRADEVIO.bt.psa.v4.DataConvertV727.UnityToUnity.V32toV727.Common
{
    public class CCommon
    {
        /// <summary>
        /// 編集フラグ変換メソッド
        /// </summary>
        /// <param name="objEditFlag">変換元データ</param>
        /// <returns>変換後データ</returns>
        public static DestCommon.CEnumDefine.EEditFlag GetEditFlag(SrcCommon.CEnumDefine.EEditFlag objEditFlag)
        {
            // Every named source flag maps to the same-named destination flag.
            switch (objEditFlag)
            {
                case SrcCommon.CEnumDefine.EEditFlag.New:
                    return DestCommon.CEnumDefine.EEditFlag.New;
                case SrcCommon.CEnumDefine.EEditFlag.Unchanged:
                    return DestCommon.CEnumDefine.EEditFlag.Unchanged;
                case SrcCommon.CEnumDefine.EEditFlag.Edit:
                    return DestCommon.CEnumDefine.EEditFlag.Edit;
                case SrcCommon.CEnumDefine.EEditFlag.Refer:
                    return DestCommon.CEnumDefine.EEditFlag.Refer;
                case SrcCommon.CEnumDefine.EEditFlag.Delete:
                    return DestCommon.CEnumDefine.EEditFlag.Delete;
                case SrcCommon.CEnumDefine.EEditFlag.Recover:
                    return DestCommon.CEnumDefine.EEditFlag.Recover;
                case SrcCommon.CEnumDefine.EEditFlag.DeleteUnavailable:
                    return DestCommon.CEnumDefine.EEditFlag.DeleteUnavailable;
                // Any other value falls back to Refer.
                default:
                    return DestCommon.CEnumDefine.EEditFlag.Refer;
            }
        }

        /// <summary>
        /// 文字列から論理型の値へ変換して返す
        /// </summary>
        /// <param name="strParam">論理型文字列</param>
        /// <returns>論理型値</returns>
        public static bool ChengeBoolean(string strParam)
        {
            // 空文字の場合
            if (strParam == "")
                return false;
            else
                return Convert.ToBoolean(strParam);
        }
    }
}
