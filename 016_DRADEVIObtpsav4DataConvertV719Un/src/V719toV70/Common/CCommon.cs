// Written from the V79toV70 copy of this class in DataConvertV79 (020), read as V7.19.

namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V719toV70.Common
{

    /// <summary>
    /// Holds static helpers shared by the V719→V70 converters, such as the edit-flag mapping that
    /// the Address and UserAuth converters call after copying their other fields.
    /// </summary>
    public class CCommon
    {

        /// <summary>
        /// Maps each named V719 edit flag to the V70 member of the same name through an explicit
        /// switch, so the result does not depend on the two enums having the same underlying
        /// numbers.
        /// </summary>
        public static DRADEVIO.bt.psa.v4.DataObjectV70.Device.Common.CEnumDefine.EEditFlag GetEditFlag(DRADEVIO.bt.psa.v4.DataObjectV719.Device.Common.CEnumDefine.EEditFlag objEditFlag)
        {

            // Fallback result: a V719 value that matches none of the cases becomes the V70 enum's
            // zero value.
            DRADEVIO.bt.psa.v4.DataObjectV70.Device.Common.CEnumDefine.EEditFlag EditFlag = default(DRADEVIO.bt.psa.v4.DataObjectV70.Device.Common.CEnumDefine.EEditFlag);

            switch (objEditFlag)
            {
                case DRADEVIO.bt.psa.v4.DataObjectV719.Device.Common.CEnumDefine.EEditFlag.Modified:
                    return DRADEVIO.bt.psa.v4.DataObjectV70.Device.Common.CEnumDefine.EEditFlag.Modified;
                    break;
                case DRADEVIO.bt.psa.v4.DataObjectV719.Device.Common.CEnumDefine.EEditFlag.Appended:
                    return DRADEVIO.bt.psa.v4.DataObjectV70.Device.Common.CEnumDefine.EEditFlag.Appended;
                    break;
                case DRADEVIO.bt.psa.v4.DataObjectV719.Device.Common.CEnumDefine.EEditFlag.Deleted:
                    return DRADEVIO.bt.psa.v4.DataObjectV70.Device.Common.CEnumDefine.EEditFlag.Deleted;
                    break;
                case DRADEVIO.bt.psa.v4.DataObjectV719.Device.Common.CEnumDefine.EEditFlag.Registered:
                    return DRADEVIO.bt.psa.v4.DataObjectV70.Device.Common.CEnumDefine.EEditFlag.Registered;
                    break;
                case DRADEVIO.bt.psa.v4.DataObjectV719.Device.Common.CEnumDefine.EEditFlag.NotRegistered:
                    return DRADEVIO.bt.psa.v4.DataObjectV70.Device.Common.CEnumDefine.EEditFlag.NotRegistered;
                    break;
                case DRADEVIO.bt.psa.v4.DataObjectV719.Device.Common.CEnumDefine.EEditFlag.OnError:
                    return DRADEVIO.bt.psa.v4.DataObjectV70.Device.Common.CEnumDefine.EEditFlag.OnError;
                    break;
                case DRADEVIO.bt.psa.v4.DataObjectV719.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate:
                    return DRADEVIO.bt.psa.v4.DataObjectV70.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate;
                break;
            }


            // Reached only when no case matched, for example an unnamed numeric value cast into
            // the V719 enum.
            return EditFlag;

        }

        /// <summary>
        /// Result depends on the source string and on oAppOption.BulkFunctionConvertTrueIsColor;
        /// oAppOption must be non-null unless source is "Off". For example, "All" stays "All" when
        /// the flag is true but becomes "BlackOnly" when it is false.
        /// </summary>
        public static string ConvertFunctionLimitV719toV70forPrint(string source, DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption oAppOption)
        {
            //'Read時には、UnityV74から、EnumがOff,All,BlackOnlyのいずれかとして取得したものを、
            //'UnityV70に合わせて、Enumを以下の通りに変換する。
            //'EnumがOffの場合、Off
            //'EnumがAllの場合、（オプションがカラー機の場合、）All
            //'EnumがBlackOnlyの場合、（オプションがカラー機の場合、）BlackOnly
            //'EnumがAllの場合（オプションがモノクロ機の場合、）もしくは、BlackOnlyの場合（オプションがモノクロ機の場合）, BlackOnly

            string returnEnum = default(string);

            // Checked before the option, so "Off" is kept on color and monochrome alike and the
            // option is not read. A null source is not "Off" and falls through.
            if (("Off".Equals(source)))
            {
                returnEnum = "Off";
                return returnEnum;
            }

            // On color, "BlackOnly" is kept and every other value becomes "All".
            if ((oAppOption.BulkFunctionConvertTrueIsColor))
            {
                if (("BlackOnly".Equals(source)))
                {
                    returnEnum = "BlackOnly";
                    return returnEnum;
                }
                // Any other string, including null or an unknown value, becomes "All" on color.
                returnEnum = "All";
                return returnEnum;
            }
            else
            {
                // On monochrome every value except "Off" collapses to "BlackOnly", so both "All"
                // and "BlackOnly" give "BlackOnly".
                returnEnum = "BlackOnly";
                return returnEnum;
            }

        }

    }

}
