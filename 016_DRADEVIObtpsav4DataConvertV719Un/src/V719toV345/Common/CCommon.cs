// Written from the V79toV345 copy of this class in DataConvertV79 (020), read as V7.19.

namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V719toV345.Common
{
    using DRADEVIO.bt.psa.v4.DataObjectV345.Device.Common;

    /// <summary>
    /// Maps edit flags from the V7.19 data objects to the V3.45 ones, whose enum types are distinct
    /// and cannot be assigned to each other directly.
    /// </summary>
    public class CCommon
    {

        /// <summary>
        /// 編集フラグを返します
        /// </summary>
        /// <param name="objEditFlag">編集フラグ</param>
        /// <returns>編集状態</returns>
        /// <remarks></remarks>
        public static CEnumDefine.EEditFlag GetEditFlag(DataObjectV719.Device.Common.CEnumDefine.EEditFlag objEditFlag)
        {

            // Each of the seven handled values returns its same-named counterpart, so the mapping
            // goes by member name, not by numeric value; for example Deleted returns the target's
            // Deleted even if the two enums number it differently.
            switch (objEditFlag)
            {
                case DataObjectV719.Device.Common.CEnumDefine.EEditFlag.Modified:
                    return CEnumDefine.EEditFlag.Modified;
                    break;
                case DataObjectV719.Device.Common.CEnumDefine.EEditFlag.Appended:
                    return CEnumDefine.EEditFlag.Appended;
                    break;
                case DataObjectV719.Device.Common.CEnumDefine.EEditFlag.Deleted:
                    return CEnumDefine.EEditFlag.Deleted;
                    break;
                case DataObjectV719.Device.Common.CEnumDefine.EEditFlag.Registered:
                    return CEnumDefine.EEditFlag.Registered;
                    break;
                case DataObjectV719.Device.Common.CEnumDefine.EEditFlag.NotRegistered:
                    return CEnumDefine.EEditFlag.NotRegistered;
                    break;
                case DataObjectV719.Device.Common.CEnumDefine.EEditFlag.OnError:
                    return CEnumDefine.EEditFlag.OnError;
                    break;
                case DataObjectV719.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate:
                    return CEnumDefine.EEditFlag.OnErrorDuplicate;
                break;
            }

            // Reached only for a value outside the seven cases, such as an integer cast to the
            // enum; the result is the target enum's zero value, and no error is raised.
            return default(CEnumDefine.EEditFlag);
        }

    }
}
