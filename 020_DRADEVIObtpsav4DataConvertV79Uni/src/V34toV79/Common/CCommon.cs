/*
 * Shared helpers for the V3.4-to-V7.9 converters: GetEditFlag translates edit flags between the
 * two versions, and ChengeBoolean turns text flags into booleans.
 */
using System;

using DRADEVIO.bt.psa.v4.DataObjectV34.Device.Common;

namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V34toV79.Common
{
    public class CCommon
    {
        public static DRADEVIO.bt.psa.v4.DataObjectV79.Device.Common.CEnumDefine.EEditFlag
            GetEditFlag(CEnumDefine.EEditFlag objEditFlag)
        {
            // Each of the four known V3.4 flags maps to the V7.9 flag of the same name; any other
            // value falls through to Registered.
            switch (objEditFlag)
            {
                case CEnumDefine.EEditFlag.Appended:
                    return DRADEVIO.bt.psa.v4.DataObjectV79.Device.Common.CEnumDefine.EEditFlag.Appended;
                case CEnumDefine.EEditFlag.Registered:
                    return DRADEVIO.bt.psa.v4.DataObjectV79.Device.Common.CEnumDefine.EEditFlag.Registered;
                case CEnumDefine.EEditFlag.Deleted:
                    return DRADEVIO.bt.psa.v4.DataObjectV79.Device.Common.CEnumDefine.EEditFlag.Deleted;
                case CEnumDefine.EEditFlag.Modified:
                    return DRADEVIO.bt.psa.v4.DataObjectV79.Device.Common.CEnumDefine.EEditFlag.Modified;
                default:
                    return DRADEVIO.bt.psa.v4.DataObjectV79.Device.Common.CEnumDefine.EEditFlag.Registered;
            }
        }

        public static bool ChengeBoolean(string strParam)
        {
            // An empty string gives false. Any other text goes to Convert.ToBoolean, which accepts
            // True or False regardless of case and surrounding white space, returns false for
            // null, and throws FormatException otherwise.
            if (strParam == "")
            {
                return false;
            }
            return Convert.ToBoolean(strParam);
        }
    }
}
