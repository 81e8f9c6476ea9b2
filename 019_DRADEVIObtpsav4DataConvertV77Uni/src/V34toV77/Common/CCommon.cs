// Written from the V34toV722 copy of this class in DataConvertV722 (017), read as V7.7.
using DRADEVIO.bt.psa.v4.DataObjectV77.Device.Common;
using System;

namespace DRADEVIO.bt.psa.v4.DataConvertV77.UnityToUnity.V34toV77.Common
{
    //共通メソッドクラス
    public class CCommon
    {
        // 編集フラグ変換
        public static CEnumDefine.EEditFlag GetEditFlag(DataObjectV34.Device.Common.CEnumDefine.EEditFlag objEditFlag)
        {
            // Matching each flag by name, not by casting, keeps the result right even if the two
            // enums give a member different numbers.
            switch (objEditFlag)
            {
                case DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Modified: return CEnumDefine.EEditFlag.Modified;
                case DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Registered:      return CEnumDefine.EEditFlag.Registered;
                case DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Appended:       return CEnumDefine.EEditFlag.Appended;
                case DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Deleted:    return CEnumDefine.EEditFlag.Deleted;
                // Any unlisted value becomes Deleted.
                default:                return CEnumDefine.EEditFlag.Deleted;
            }
        }
        //ブール型変換処理
        public static bool ChengeBoolean(string strParam)
        {
            // Only the empty string is turned into false here; all other text goes to Convert.
            if (strParam == "")
            {
                return false;
            }
            else
            {
                // Convert.ToBoolean accepts only "True" or "False" in any letter case, ignoring
                // surrounding white space. Any other text throws FormatException, which stops the
                // caller's conversion.
                return System.Convert.ToBoolean(strParam);
            }
        }
    }
}
