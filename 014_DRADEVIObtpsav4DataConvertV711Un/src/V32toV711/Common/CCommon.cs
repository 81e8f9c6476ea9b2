/*
 * Holds shared helpers for the v32 to v711 conversion: one maps an edit flag between the two
 * versions, and one turns a text value into a bool.
 */
using System;
using v711 = DRADEVIO.bt.psa.v4.DataObjectV711;
using v32 = DRADEVIO.bt.psa.v3.DataObjectV32;

namespace DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V32toV711.Common
{
    public class CCommon
    {
        /// <summary>
        /// 編集フラグの拡張
        /// </summary>
        /// <param name="objEditFlag">編集フラグ</param>
        /// <returns>編集フラグ</returns>
        public static v711.Device.Common.CEnumDefine.EEditFlag GetEditFlag(v32.Device.Common.CEnumDefine.EEditFlag objEditFlag)
        {
            switch (objEditFlag)
            {
                case v32.Device.Common.CEnumDefine.EEditFlag.Registered:
                    return v711.Device.Common.CEnumDefine.EEditFlag.Registered;

                case v32.Device.Common.CEnumDefine.EEditFlag.Appended:
                    return v711.Device.Common.CEnumDefine.EEditFlag.Appended;

                case v32.Device.Common.CEnumDefine.EEditFlag.Modified:
                    return v711.Device.Common.CEnumDefine.EEditFlag.Modified;



                case v32.Device.Common.CEnumDefine.EEditFlag.Deleted:
                    return v711.Device.Common.CEnumDefine.EEditFlag.Deleted;


                // Any v32 flag outside the four listed ones is mapped to Modified.
                default:
                    return v711.Device.Common.CEnumDefine.EEditFlag.Modified;

            }

        }
        public static bool ChengeBoolean(String strParam)
        {
            // An empty string gives false; any other text goes to Convert.ToBoolean. That call
            // accepts only "True" or "False", ignoring case and surrounding spaces, returns false
            // for null, and throws FormatException for anything else.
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
