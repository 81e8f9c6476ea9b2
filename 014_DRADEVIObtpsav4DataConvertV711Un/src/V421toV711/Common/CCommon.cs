/*
 * Translates an edit flag from the V421 enum to the V711 enum. Every converter in these files
 * calls this single mapping before storing EditFlag on a converted object.
 */
namespace DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V421toV711.Common
{
    public class CCommon
    {
        /// <summary>
        /// Get Common EditFlag
        /// </summary>
        /// <param name="objEditFlag">Common EditFlag</param>
        /// <returns>Edit flag</returns>
        /// <remarks></remarks>
        public static DataObjectV711.Device.Common.CEnumDefine.EEditFlag GetEditFlag(DataObjectV421.Device.Common.CEnumDefine.EEditFlag objEditFlag)
        {
            // A value not listed below leaves result at zero, the default for the V711 enum.
            DataObjectV711.Device.Common.CEnumDefine.EEditFlag result = default(DataObjectV711.Device.Common.CEnumDefine.EEditFlag);
            // Matching by member name rather than casting keeps the result right even where the
            // two enums give a name different numeric values; for example, V421 Deleted always
            // becomes V711 Deleted.
            switch (objEditFlag)
            {
                // The seven flags are carried over one to one. Each case returns at once, so
                // control reaches the final return only for unlisted values.
                case DataObjectV421.Device.Common.CEnumDefine.EEditFlag.Modified:
                    return DataObjectV711.Device.Common.CEnumDefine.EEditFlag.Modified;
                    break;
                case DataObjectV421.Device.Common.CEnumDefine.EEditFlag.Appended:
                    return DataObjectV711.Device.Common.CEnumDefine.EEditFlag.Appended;
                    break;
                case DataObjectV421.Device.Common.CEnumDefine.EEditFlag.Deleted:
                    return DataObjectV711.Device.Common.CEnumDefine.EEditFlag.Deleted;
                    break;
                case DataObjectV421.Device.Common.CEnumDefine.EEditFlag.Registered:
                    return DataObjectV711.Device.Common.CEnumDefine.EEditFlag.Registered;
                    break;
                case DataObjectV421.Device.Common.CEnumDefine.EEditFlag.NotRegistered:
                    return DataObjectV711.Device.Common.CEnumDefine.EEditFlag.NotRegistered;
                    break;
                case DataObjectV421.Device.Common.CEnumDefine.EEditFlag.OnError:
                    return DataObjectV711.Device.Common.CEnumDefine.EEditFlag.OnError;
                    break;
                case DataObjectV421.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate:
                    return DataObjectV711.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate;
                break;
            }

            return result;
        }
    }
}
