// Written from the V77toV79 copy of this class in DataConvertV79 (020), read as V7.19.
using System;

namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V719toV79.Common
{
    /// <summary>
    /// Maps change-state flags and string-encoded booleans from the V719 device data model to the
    /// V79 one.
    /// </summary>
    public class CCommon
    {
        /// <summary>
        /// Each V719 edit flag maps to the V79 flag of the same name; any value not listed falls
        /// back to Registered, so an unknown state reads as unchanged.
        /// </summary>
        public static DRADEVIO.bt.psa.v4.DataObjectV79.Device.Common.CEnumDefine.EEditFlag GetEditFlag(DRADEVIO.bt.psa.v4.DataObjectV719.Device.Common.CEnumDefine.EEditFlag objEditFlag)
        {
            switch (objEditFlag)
            {
                case DRADEVIO.bt.psa.v4.DataObjectV719.Device.Common.CEnumDefine.EEditFlag.Modified:
                    return DRADEVIO.bt.psa.v4.DataObjectV79.Device.Common.CEnumDefine.EEditFlag.Modified;
                case DRADEVIO.bt.psa.v4.DataObjectV719.Device.Common.CEnumDefine.EEditFlag.Appended:
                    return DRADEVIO.bt.psa.v4.DataObjectV79.Device.Common.CEnumDefine.EEditFlag.Appended;
                case DRADEVIO.bt.psa.v4.DataObjectV719.Device.Common.CEnumDefine.EEditFlag.Deleted:
                    return DRADEVIO.bt.psa.v4.DataObjectV79.Device.Common.CEnumDefine.EEditFlag.Deleted;
                case DRADEVIO.bt.psa.v4.DataObjectV719.Device.Common.CEnumDefine.EEditFlag.Registered:
                    return DRADEVIO.bt.psa.v4.DataObjectV79.Device.Common.CEnumDefine.EEditFlag.Registered;
                case DRADEVIO.bt.psa.v4.DataObjectV719.Device.Common.CEnumDefine.EEditFlag.NotRegistered:
                    return DRADEVIO.bt.psa.v4.DataObjectV79.Device.Common.CEnumDefine.EEditFlag.NotRegistered;
                case DRADEVIO.bt.psa.v4.DataObjectV719.Device.Common.CEnumDefine.EEditFlag.OnError:
                    return DRADEVIO.bt.psa.v4.DataObjectV79.Device.Common.CEnumDefine.EEditFlag.OnError;
                case DRADEVIO.bt.psa.v4.DataObjectV719.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate:
                    return DRADEVIO.bt.psa.v4.DataObjectV79.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate;
                default:
                    return DRADEVIO.bt.psa.v4.DataObjectV79.Device.Common.CEnumDefine.EEditFlag.Registered;
            }
        }

        /// <summary>
        /// string型からboolean型に変換する
        /// </summary>
        /// <param name="strParam"></param>
        /// <returns></returns>
        public static Boolean ChengeBoolean(string strParam)
        {
            // An empty string means false. Other text goes to Convert.ToBoolean, which accepts
            // only "True" or "False" in any case and with surrounding spaces, and throws
            // FormatException on anything else.
            if (strParam == "")
            {
                return false;
            }
            return Convert.ToBoolean(strParam);
        }
    }
}
