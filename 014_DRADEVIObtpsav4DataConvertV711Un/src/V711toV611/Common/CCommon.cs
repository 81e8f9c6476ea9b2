
/*
 * Maps V711 values to their V611 forms. GetEditFlag translates an edit-state enum member by its
 * name. ConvertFunctionLimitV711toV611forPrint rewrites a function-limit string: it keeps "Off"
 * and otherwise picks a value from an application option. Both methods are static and keep no
 * state.
 */
namespace DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V711toV611.Common
{
    using DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption;


    /// <summary>
    /// Shared helpers for mapping V711 values to V611 values.
    /// </summary>
    public class CCommon
    {

#region  Constructor 
#endregion

#region  Properties 
#endregion

#region  Public Method 

        /// <summary>
        /// GetEditFlag
        /// </summary>
        /// <param name="objEditFlag">objEditFlag.</param>
        /// <remarks></remarks>
        /// <history>
        /// </history>
        public static DataObjectV611.Device.Common.CEnumDefine.EEditFlag GetEditFlag(DataObjectV711.Device.Common.CEnumDefine.EEditFlag objEditFlag)
        {
            // Each V711 member maps to the V611 member of the same name. A value outside the listed
            // cases returns the V611 enum's zero value.
            DataObjectV611.Device.Common.CEnumDefine.EEditFlag objResultVal = default(DataObjectV611.Device.Common.CEnumDefine.EEditFlag);

            switch (objEditFlag)
            {
                case DataObjectV711.Device.Common.CEnumDefine.EEditFlag.Modified:
                    return DataObjectV611.Device.Common.CEnumDefine.EEditFlag.Modified;
                    break;
                case DataObjectV711.Device.Common.CEnumDefine.EEditFlag.Appended:
                    return DataObjectV611.Device.Common.CEnumDefine.EEditFlag.Appended;
                    break;
                case DataObjectV711.Device.Common.CEnumDefine.EEditFlag.Deleted:
                    return DataObjectV611.Device.Common.CEnumDefine.EEditFlag.Deleted;
                    break;
                case DataObjectV711.Device.Common.CEnumDefine.EEditFlag.Registered:
                    return DataObjectV611.Device.Common.CEnumDefine.EEditFlag.Registered;
                    break;
                case DataObjectV711.Device.Common.CEnumDefine.EEditFlag.NotRegistered:
                    return DataObjectV611.Device.Common.CEnumDefine.EEditFlag.NotRegistered;
                    break;
                case DataObjectV711.Device.Common.CEnumDefine.EEditFlag.OnError:
                    return DataObjectV611.Device.Common.CEnumDefine.EEditFlag.OnError;
                    break;
                case DataObjectV711.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate:
                    return DataObjectV611.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate;
                break;
            }

            return objResultVal;
        }

        /// <summary>
        /// Returns "Off" unchanged. Every other input, including null and any casing other than
        /// exactly "Off", becomes "All" or "BlackOnly" depending on the application option.
        /// </summary>
        public static string ConvertFunctionLimitV711toV611forPrint(string source, CAppOption oAppOption)
        {
            // One of the branches below always assigns strResult, so its null default is not what
            // gets returned.
            string strResult = default(string);

            // Calling Equals on the literal keeps a null source from throwing. "Off".Equals(null)
            // is false, so null takes the option branch.
            if ("Off".Equals(source))
            {
                strResult = source;
            }
            else
            {
                // oAppOption is read only on this branch, so it must be non-null unless source is
                // "Off". For example, source "BlackOnly" with the option true gives "All", and
                // with the option false gives "BlackOnly".
                bool IsNeedCNV = oAppOption.BulkFunctionConvertTrueIsColor;
                if (IsNeedCNV == true)
                {
                    strResult = "All";
                }
                else
                {
                    strResult = "BlackOnly";
                }
            }

            return strResult;
        }

#endregion

#region  Private Method 
#endregion

    }
}
