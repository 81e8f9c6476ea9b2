using System;


namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V23toV79.Common
{
    /// <summary>
    /// V23 to V79 helpers; unlike the V23 to V30 CCommon this maps the edit flag itself rather than
    /// chaining through V30.
    /// </summary>
    public class CCommon
    {
        public static v4.DataObjectV79.Device.Common.CEnumDefine.EEditFlag GetEditFlag(v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag objEditFlag)
        {
            // EEditFlagの変換
            switch (objEditFlag)
            {
                case v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.Edit:
                    return v4.DataObjectV79.Device.Common.CEnumDefine.EEditFlag.Edit;
                case v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.Nothing:
                    return v4.DataObjectV79.Device.Common.CEnumDefine.EEditFlag.Nothing;
                case v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.New:
                    return v4.DataObjectV79.Device.Common.CEnumDefine.EEditFlag.New;
                case v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.Delete:
                    return v4.DataObjectV79.Device.Common.CEnumDefine.EEditFlag.Delete;
                case v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.All:
                    return v4.DataObjectV79.Device.Common.CEnumDefine.EEditFlag.All;
                case v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.Get:
                    return v4.DataObjectV79.Device.Common.CEnumDefine.EEditFlag.Get;
                case v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.Set:
                    return v4.DataObjectV79.Device.Common.CEnumDefine.EEditFlag.Set;
                default:
                    // Any value not listed above, including an undefined numeric cast, becomes
                    // Delete, so a new V23 flag must get its own case or it will be converted to a
                    // deletion.
                    return v4.DataObjectV79.Device.Common.CEnumDefine.EEditFlag.Delete;
            }
        }

        // 2014/09/08
        // 設定がブール値の文字列をブール値に変換する。
        public static bool ChengeBoolean(string strParam)
        {
            // 文字列が空の場合falseを返す
            if (strParam == "")
                return false;
            // Same rule as the V30 helper: empty gives false, other text must parse as a boolean
            // or an exception is thrown.
            return Convert.ToBoolean(strParam);
        }
    }
}
