using DRADEVIO.bt.psa.v4.DataObjectV722.Device.Common;
using System;

namespace DRADEVIO.bt.psa.v4.DataConvertV722.UnityToUnity.V34toV722.Common
{
    //共通メソッドクラス
    public class CCommon
    {
        // 編集フラグ変換
        public static CEnumDefine.EEditFlag GetEditFlag(DataObjectV34.Device.Common.CEnumDefine.EEditFlag objEditFlag)
        {
            // Every older flag maps to the same-named newer flag.
            switch (objEditFlag)
            {
                case DataObjectV34.Device.Common.CEnumDefine.EEditFlag.OverWrite: return CEnumDefine.EEditFlag.OverWrite;
                case DataObjectV34.Device.Common.CEnumDefine.EEditFlag.None:      return CEnumDefine.EEditFlag.None;
                case DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Add:       return CEnumDefine.EEditFlag.Add;
                case DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Delete:    return CEnumDefine.EEditFlag.Delete;
                case DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Destroy:   return CEnumDefine.EEditFlag.Destroy;
                case DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Backup:    return CEnumDefine.EEditFlag.Backup;
                case DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Restore:   return CEnumDefine.EEditFlag.Restore;
                // Any unlisted value becomes Delete.
                default:                return CEnumDefine.EEditFlag.Delete;
            }
        }
        //ブール型変換処理
        public static bool ChengeBoolean(string strParam)
        {
            // An empty string reads as false; null or other text goes to Convert.ToBoolean, so
            // null also gives false and non-boolean text throws FormatException.
            if (strParam == "")
            {
                return false;
            }
            else
            {
                return System.Convert.ToBoolean(strParam);
            }
        }
    }
}
