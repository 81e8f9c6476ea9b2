
/*
 * Holds a shared helper for the V345 to V711 conversion. GetEditFlag translates an edit flag from
 * the V345 enum to the V711 enum member with the same name.
 */
namespace DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V345toV711.Common
{


    public class CCommon
    {

#region  Methods 

        /// <summary>
        /// GetEditFlag
        /// </summary>
        /// <param name="objEditFlag">objEditFlag</param>
        /// <returns>EditFlag</returns>
        /// <remarks>EditFlag</remarks>
        public static DataObjectV711.Device.Common.CEnumDefine.EEditFlag GetEditFlag(DataObjectV345.Device.Common.CEnumDefine.EEditFlag objEditFlag)
        {

            // This value is returned only when objEditFlag matches none of the seven cases, such
            // as a value cast from a number outside the enum. It is the V711 enum's default value,
            // not a mapped flag.
            DataObjectV711.Device.Common.CEnumDefine.EEditFlag dest = default(DataObjectV711.Device.Common.CEnumDefine.EEditFlag);

            // Each of the seven named V345 flags maps to the V711 member of the same name. Because
            // the match is by name, the numeric values of the two enums need not agree.
            switch (objEditFlag)
            {
                case DataObjectV345.Device.Common.CEnumDefine.EEditFlag.Modified:
                    return DataObjectV711.Device.Common.CEnumDefine.EEditFlag.Modified;
                    break;
                case DataObjectV345.Device.Common.CEnumDefine.EEditFlag.Appended:
                    return DataObjectV711.Device.Common.CEnumDefine.EEditFlag.Appended;
                    break;
                case DataObjectV345.Device.Common.CEnumDefine.EEditFlag.Deleted:
                    return DataObjectV711.Device.Common.CEnumDefine.EEditFlag.Deleted;
                    break;
                case DataObjectV345.Device.Common.CEnumDefine.EEditFlag.Registered:
                    return DataObjectV711.Device.Common.CEnumDefine.EEditFlag.Registered;
                    break;
                case DataObjectV345.Device.Common.CEnumDefine.EEditFlag.NotRegistered:
                    return DataObjectV711.Device.Common.CEnumDefine.EEditFlag.NotRegistered;
                    break;
                case DataObjectV345.Device.Common.CEnumDefine.EEditFlag.OnError:
                    return DataObjectV711.Device.Common.CEnumDefine.EEditFlag.OnError;
                    break;
                case DataObjectV345.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate:
                    return DataObjectV711.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate;
                break;
            }
            return dest;
        }

#endregion

    }
}
