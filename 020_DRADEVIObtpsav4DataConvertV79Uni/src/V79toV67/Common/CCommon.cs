

/*
 * Translates V79 values into their V67 form. GetEditFlag maps an edit-state enum value to the V67
 * member of the same name. ConvertFunctionLimitV79toV67forPrint reduces a function-limit string to
 * "Off", "All" or "BlackOnly", using an application option to choose colour or black-only. Both
 * methods are static and stateless.
 */
namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V79toV67.Common
{
    using v79device = DRADEVIO.bt.psa.v4.DataObjectV79.Device.Common.CEnumDefine;
    using v67device = DRADEVIO.bt.psa.v4.DataObjectV67.Device.Common.CEnumDefine;

    public class CCommon
    {
        public static v67device.EEditFlag GetEditFlag(v79device.EEditFlag objEditFlag)
        {
            // This is returned only for a V79 flag that matches none of the cases. It is the V67
            // enum's zero value.
            v67device.EEditFlag nEditFlag = default(v67device.EEditFlag);
            switch (objEditFlag)
            {
                case v79device.EEditFlag.Modified:
                    return v67device.EEditFlag.Modified;
                    break;
                case v79device.EEditFlag.Appended:
                    return v67device.EEditFlag.Appended;
                    break;
                case v79device.EEditFlag.Deleted:
                    return v67device.EEditFlag.Deleted;
                    break;
                case v79device.EEditFlag.Registered:
                    return v67device.EEditFlag.Registered;
                    break;
                case v79device.EEditFlag.NotRegistered:
                    return v67device.EEditFlag.NotRegistered;
                    break;
                case v79device.EEditFlag.OnError:
                    return v67device.EEditFlag.OnError;
                    break;
                case v79device.EEditFlag.OnErrorDuplicate:
                    return v67device.EEditFlag.OnErrorDuplicate;
                break;
            }
            return nEditFlag;
        }


        /// <summary>
        /// Function Limitオプションを変換する
        /// </summary>
        /// <param name="source">変換元がOn/Offの場合：　変換先がOn/Offの場合：　変換元がAll/BlackOnlyの場合：　変換先がAll/BlackOnlyの場合：</param>
        /// <param name="oAppOption">AppOption</param>
        /// <returns>v67の形式</returns>
        public static string ConvertFunctionLimitV79toV67forPrint(string source, v2.Plugin.InterfaceDefine.AppOption.CAppOption oAppOption)
        {
            // Only the exact, case-sensitive "Off" maps to "Off", and null counts as enabled.
            // Example: "On" gives "All" when BulkFunctionConvertTrueIsColor is true and
            // "BlackOnly" when it is false. oAppOption is read only when source is not "Off".
            if ("Off".Equals(source))
            {
                //変換元がOn/Offの場合：　変換先がOn/Offの場合：
                return "Off";
            }
            else if (oAppOption.BulkFunctionConvertTrueIsColor)
            {
                return "All";
            }
            else
            {
                return "BlackOnly";
            }
        }

    }
}
