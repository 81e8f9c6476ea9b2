// Written from the V79toV54 copy of this class in DataConvertV79 (020), read as V7.19.
namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V719toV54.Common
{
    using DRADEVIO.bt.psa.v4;

    /// <summary>
    /// Holds static helpers for the V719-to-V54 conversion: an edit-flag mapping and a print limit
    /// mapping.
    /// </summary>
    public class CCommon
    {

        /// <summary>
        /// Maps each of the seven V719 edit flags to the V54 flag of the same name. Any other value
        /// falls through the switch to the fallback.
        /// </summary>
        public static DataObjectV54.Device.Common.CEnumDefine.EEditFlag GetEditFlag(DataObjectV719.Device.Common.CEnumDefine.EEditFlag objEditFlag)
        {

            // Fallback for a V719 value with no case below: the zero value of the V54 enum,
            // returned at the end.
            DataObjectV54.Device.Common.CEnumDefine.EEditFlag EditFlag = default(DataObjectV54.Device.Common.CEnumDefine.EEditFlag);

            switch (objEditFlag)
            {
                case DataObjectV719.Device.Common.CEnumDefine.EEditFlag.Modified:
                    return DataObjectV54.Device.Common.CEnumDefine.EEditFlag.Modified;
                    break;
                case DataObjectV719.Device.Common.CEnumDefine.EEditFlag.Appended:
                    return DataObjectV54.Device.Common.CEnumDefine.EEditFlag.Appended;
                    break;
                case DataObjectV719.Device.Common.CEnumDefine.EEditFlag.Deleted:
                    return DataObjectV54.Device.Common.CEnumDefine.EEditFlag.Deleted;
                    break;
                case DataObjectV719.Device.Common.CEnumDefine.EEditFlag.Registered:
                    return DataObjectV54.Device.Common.CEnumDefine.EEditFlag.Registered;
                    break;
                case DataObjectV719.Device.Common.CEnumDefine.EEditFlag.NotRegistered:
                    return DataObjectV54.Device.Common.CEnumDefine.EEditFlag.NotRegistered;
                    break;
                case DataObjectV719.Device.Common.CEnumDefine.EEditFlag.OnError:
                    return DataObjectV54.Device.Common.CEnumDefine.EEditFlag.OnError;
                    break;
                case DataObjectV719.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate:
                    return DataObjectV54.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate;
                break;
            }

            // Reached only when objEditFlag matched none of the seven cases.
            return EditFlag;

        }

        /// <summary>
        /// 有料機能制限値(印刷)の変換
        /// </summary>
        /// <param name="source">変換元の値</param>
        /// <param name="oAppOption">AppOption</param>
        /// <remarks></remarks>
        public static string ConvertFunctionLimitV719toV54forPrint(string source, v2.Plugin.InterfaceDefine.AppOption.CAppOption oAppOption)
        {
            // Every path below assigns this, so its null default is never returned.
            string ConvertFunctionLimitV719toV54forPrint = default(string);

            //印刷可否
            if (("Off").Equals(source) == true)
            {

                // Only the exact, case-sensitive string "Off" keeps printing off. A null source
                // makes Equals return false and so takes the else branch.
                ConvertFunctionLimitV719toV54forPrint = "Off";
            }
            else
            {

                // Any other source value, such as "All" or "BlackOnly", is not inspected further;
                // the result depends only on whether the device is a color model. Example:
                // "BlackOnly" on a color model gives "All", and "All" on a monochrome model gives
                // "BlackOnly". oAppOption is read only on this path, so a null one throws a
                // NullReferenceException only when source is not "Off".
                if ((oAppOption.BulkFunctionConvertTrueIsColor == true))
                {
                    //カラー複合機
                    //-------------------------------------------------------------------------------------------------------------------
                    //カラー無効設定ありの場合  → Black Only : 'All
                    //カラーの無効の設定なしの場合→ Ｆｕｌｌ  : 'BlackOnly
                    //-------------------------------------------------------------------------------------------------------------------
                    ConvertFunctionLimitV719toV54forPrint = "All";

                }
                else
                {
                    //モノクロ複合機
                    //-------------------------------------------------------------------------------------------------------------------
                    //カラー無効設定ありの場合  → Black Only : 'BlackOnly'     Off: ''Off'
                    //カラーの無効の設定なしの場合→ Ｆｕｌｌ  : 'All'          On： ''BlackOnly'
                    //-------------------------------------------------------------------------------------------------------------------
                    ConvertFunctionLimitV719toV54forPrint = "BlackOnly";

                    //;appOptionに無効に対しての判定が無く、Onでカラー無効に対する設定をしていないので判定をしない。判定をしても混乱させるだけ。
                }
            }

            // The result is always one of the three strings "Off", "All" or "BlackOnly".
            return ConvertFunctionLimitV719toV54forPrint;
        }

    }

}
