/*
 * Shared helpers for the V31 to V716 conversion: mapping edit flags between the two enums and
 * turning a string into a bool. GetEditFlag maps four named flags one to one and sends any other
 * value to Updated. ChengeBoolean returns false for an empty string and otherwise uses
 * Convert.ToBoolean. That method accepts "True" or "False" in any case, returns false for null and
 * throws FormatException for other text.
 */
using System;

using DataObjectV31 = DRADEVIO.bt.psa.v3.DataObjectV31;

namespace DRADEVIO.bt.psa.v4.DataConvertV716.UnityToUnity.V31toV716.Common
{
    public class CCommon
    {
        /// <summary>
        /// EflagをUnity3.1からUnity7.16へ変換
        /// </summary>
        /// <param name="objEditFlag"></param>
        /// <returns></returns>
        public static DataObjectV716.Device.Common.CEnumDefine.EEditFlag GetEditFlag(DataObjectV31.Device.Common.CEnumDefine.EEditFlag objEditFlag)
        {
            // Deleted, Registered, Appended and Modified keep their names across versions.
            switch (objEditFlag)
            {
                case DataObjectV31.Device.Common.CEnumDefine.EEditFlag.Deleted:
                    {
                        return DataObjectV716.Device.Common.CEnumDefine.EEditFlag.Deleted;
                    }

                case DataObjectV31.Device.Common.CEnumDefine.EEditFlag.Registered:
                    {
                        return DataObjectV716.Device.Common.CEnumDefine.EEditFlag.Registered;
                    }

                case DataObjectV31.Device.Common.CEnumDefine.EEditFlag.Appended:
                    {
                        return DataObjectV716.Device.Common.CEnumDefine.EEditFlag.Appended;
                    }

                case DataObjectV31.Device.Common.CEnumDefine.EEditFlag.Modified:
                    {
                        return DataObjectV716.Device.Common.CEnumDefine.EEditFlag.Modified;
                    }




                // Any V31 value without its own case, whatever it is, becomes Updated.
                default:
                    {
                        return DataObjectV716.Device.Common.CEnumDefine.EEditFlag.Updated;
                    }

            }
        }

        /// <summary>
        /// Booleanに文字列をぶち込む際の変換用static
        /// 5.0からくるライターにはEnable情報には文字列送りつけてくるから・・・
        /// </summary>
        /// <param name="strParam"></param>
        /// <returns></returns>
        /// <remarks></remarks>
        public static bool ChengeBoolean(string strParam)
        {
            // Checked first because Convert.ToBoolean would throw on an empty string. For example,
            // "" gives false, "true" gives true and "1" throws.
            if (strParam == "")
            {
                return false;
            }
            return Convert.ToBoolean(strParam);
        }
    }
}
