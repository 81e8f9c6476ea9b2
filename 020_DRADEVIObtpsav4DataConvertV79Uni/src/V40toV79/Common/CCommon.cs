/*
 * Shared helpers for the V40-to-V79 converters: one maps V40 edit flags onto V79 edit flags, and
 * the other turns string-typed V40 flags into booleans.
 */
using System;

using DRADEVIO.bt.psa.v4.DataObjectV79.Device.Common;

namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V40toV79.Common
{
    public class CCommon
    {
        public static CEnumDefine.EEditFlag GetEditFlag(DataObjectV40.Device.Common.CEnumDefine.EEditFlag objEditFlag)
        {
            // Appended becomes Added and Modified becomes Edited; Registered and Deleted keep
            // their names, and any other V40 value falls back to Registered.
            switch (objEditFlag)
            {
                case DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Appended:
                    return CEnumDefine.EEditFlag.Added;
                case DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Deleted:
                    return CEnumDefine.EEditFlag.Deleted;
                case DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Modified:
                    return CEnumDefine.EEditFlag.Edited;
                case DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Registered:
                    return CEnumDefine.EEditFlag.Registered;
                default:
                    return CEnumDefine.EEditFlag.Registered;
            }
        }
        
        /// <summary>
        /// string型からboolean型に変換する
        /// </summary>
        /// <param name="strParam"></param>
        /// <returns></returns>
        public static Boolean ChengeBoolean(string strParam)
        {
            // An empty string means false. Otherwise Convert.ToBoolean decides: null also gives
            // false, "True" or "false" parse in any case, and anything else, such as "yes", throws
            // FormatException.
            if (strParam == "")
            {
                return false;
            }
            return Convert.ToBoolean(strParam);
        }
    }
}
