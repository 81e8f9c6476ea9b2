/*
 * Holds shared helpers for the V32 to V79 conversion. GetEditFlag translates the edit-state enum
 * between the two data models, and the user conversion uses it to carry each record's edit state
 * across. ChengeBoolean turns a setting string into a bool.
 */
using System;


namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V32toV79.Common
{
    public class CCommon
    {
        /// <summary>
        /// V3 -> V4 EEditFlag 変換を行います
        /// </summary>
        /// <param name="objEditFlag"></param>
        /// <returns></returns>
        public static DRADEVIO.bt.psa.v4.DataObjectV79.Device.Common.CEnumDefine.EEditFlag GetEditFlag(DRADEVIO.bt.psa.v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag objEditFlag)
        {
            // Registered, Appended, Deleted and Modified map one-to-one onto the V79 values of the
            // same name.
            switch (objEditFlag)
            {
                case DRADEVIO.bt.psa.v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Registered: return DRADEVIO.bt.psa.v4.DataObjectV79.Device.Common.CEnumDefine.EEditFlag.Registered;
                case DRADEVIO.bt.psa.v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Appended: return DRADEVIO.bt.psa.v4.DataObjectV79.Device.Common.CEnumDefine.EEditFlag.Appended;
                case DRADEVIO.bt.psa.v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Deleted: return DRADEVIO.bt.psa.v4.DataObjectV79.Device.Common.CEnumDefine.EEditFlag.Deleted;
                case DRADEVIO.bt.psa.v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Modified: return DRADEVIO.bt.psa.v4.DataObjectV79.Device.Common.CEnumDefine.EEditFlag.Modified;
                // Any value that is not one of the four named ones falls through to Deleted.
                default: return DRADEVIO.bt.psa.v4.DataObjectV79.Device.Common.CEnumDefine.EEditFlag.Deleted;
            }
        }


        public static bool ChengeBoolean(string strParam)
        {
            // An empty string counts as false. Any other string goes to Convert.ToBoolean, which
            // accepts "True" or "False" in any letter case and throws FormatException on other
            // text.
            if (strParam == "")
            {
                return false;
            }
            else
            {
                return Convert.ToBoolean(strParam);
            }
        }
    }
}
