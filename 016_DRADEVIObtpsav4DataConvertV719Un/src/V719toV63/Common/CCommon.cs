// Written from the V79toV63 copy of this class in DataConvertV79 (020), read as V7.19.


namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V719toV63.Common
{
    using DRADEVIO.bt.psa.v4.DataObjectV63.Device.Common;
    using DRADEVIO.bt.psa.v4.DataObjectV719.Device.Common;

    /// <summary>
    /// Maps enum values between the V74 and V63 device settings formats.
    /// </summary>
    public class CCommon
    {

        //
        //
        //   基本コード:ボタン制限
        //
        //
        /// <summary>
        /// Get ButtonSetattribute
        /// </summary>
        /// <param name="objEditFlag"></param>
        /// <returns></returns>
        /// <remarks></remarks>
        public static DRADEVIO.bt.psa.v4.DataObjectV63.Device.Common.CEnumDefine.EEditFlag GetEditFlag(DRADEVIO.bt.psa.v4.DataObjectV719.Device.Common.CEnumDefine.EEditFlag objEditFlag)
        {

            DRADEVIO.bt.psa.v4.DataObjectV63.Device.Common.CEnumDefine.EEditFlag eEditFlagValue = default(DRADEVIO.bt.psa.v4.DataObjectV63.Device.Common.CEnumDefine.EEditFlag);

            // Each V74 edit flag maps to the V63 member of the same name. A value with no matching
            // case leaves eEditFlagValue at the V63 enum's default, which is zero.
            switch (objEditFlag)
            {
                case DRADEVIO.bt.psa.v4.DataObjectV719.Device.Common.CEnumDefine.EEditFlag.Modified:
                    return DRADEVIO.bt.psa.v4.DataObjectV63.Device.Common.CEnumDefine.EEditFlag.Modified;
                    break;
                case DRADEVIO.bt.psa.v4.DataObjectV719.Device.Common.CEnumDefine.EEditFlag.Appended:
                    return DRADEVIO.bt.psa.v4.DataObjectV63.Device.Common.CEnumDefine.EEditFlag.Appended;
                    break;
                case DRADEVIO.bt.psa.v4.DataObjectV719.Device.Common.CEnumDefine.EEditFlag.Deleted:
                    return DRADEVIO.bt.psa.v4.DataObjectV63.Device.Common.CEnumDefine.EEditFlag.Deleted;
                    break;
                case DRADEVIO.bt.psa.v4.DataObjectV719.Device.Common.CEnumDefine.EEditFlag.Registered:
                    return DRADEVIO.bt.psa.v4.DataObjectV63.Device.Common.CEnumDefine.EEditFlag.Registered;
                    break;
                case DRADEVIO.bt.psa.v4.DataObjectV719.Device.Common.CEnumDefine.EEditFlag.NotRegistered:
                    return DRADEVIO.bt.psa.v4.DataObjectV63.Device.Common.CEnumDefine.EEditFlag.NotRegistered;
                    break;
                case DRADEVIO.bt.psa.v4.DataObjectV719.Device.Common.CEnumDefine.EEditFlag.OnError:
                    return DRADEVIO.bt.psa.v4.DataObjectV63.Device.Common.CEnumDefine.EEditFlag.OnError;
                    break;
                case DRADEVIO.bt.psa.v4.DataObjectV719.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate:
                    return DRADEVIO.bt.psa.v4.DataObjectV63.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate;
                break;
            }
            return eEditFlagValue;
        }

        //bizHubはv74での値を持っていると有るが、V63以下だと"ALL"がないため、
        //
        //If user selects Black only for 7000s V2 series, please translate All and BlackOnly to All .
        //If user select AllColor for 7000s V2 series, bizhub which print stop function (Ex. Bit). print bla
        //If user select AllColor for 7000s V2 series, bizhub which don’t print stop function, print color.
        //
        //というこ事なので
        //OffならばOffを返し、
        //それ以外はAppOption.BulkFunctionConvertTrueIsColorの値により、Allか BlackOnlyを返す
        /// <summary>
        /// AppOP.BulkFunctionConvertTrueIsColor=Trueはカラーデバイス
        /// AppOP.BulkFunctionConvertTrueIsColor=falseはモノクロデバイス
        /// </summary>
        /// <param name="source"></param>
        /// <param name="oAppOption"></param>
        /// <returns></returns>
        /// <remarks></remarks>
        public static string ConvertFunctionLimitV719toV63forPrint(string source, DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption oAppOption)
        {

            // Only the exact, case-sensitive string "Off" is passed through. Any other value,
            // including Nothing or "off", becomes "All" or "BlackOnly".
            if ("Off".Equals(source))
            {
                return "Off";
            }
            // The result depends on the app option, not on the source value. For example,
            // "BlackOnly" becomes "All" when BulkFunctionConvertTrueIsColor is True, and
            // "AllColor" becomes "BlackOnly" when it is False.
            if (oAppOption.BulkFunctionConvertTrueIsColor)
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
