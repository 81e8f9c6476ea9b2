
/*
 * Translates a V66 edit flag into the matching V711 edit flag. CGroupAbbr.Convert,
 * CProgramKey.Convert and CTrack.ConvertItem each call it after copying their other members, so
 * every converted item carries its edit state into the new object. CTrack.MoveCollection later
 * reads the converted flags to decide which destination slots it may fill.
 */
namespace DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V66toV711.Common
{
    public class CCommon
    {

        /// <summary>
        /// Members are matched by name, not by numeric value, so the two enums may number their
        /// members differently. A v66 value with no Case returns the zero value of the v72 enum.
        /// </summary>
        public static DataObjectV711.Device.Common.CEnumDefine.EEditFlag GetEditFlag(DataObjectV66.Device.Common.CEnumDefine.EEditFlag objEditFlag)
        {

            DataObjectV711.Device.Common.CEnumDefine.EEditFlag enumEditFlag = default(DataObjectV711.Device.Common.CEnumDefine.EEditFlag);
            switch (objEditFlag)
            {
                case DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Modified:
                    return DataObjectV711.Device.Common.CEnumDefine.EEditFlag.Modified;
                    break;
                case DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Appended:
                    return DataObjectV711.Device.Common.CEnumDefine.EEditFlag.Appended;
                    break;
                // Deleted and Registered are the two V711 flags that CTrack.MoveCollection treats
                // as reusable slots, so these mappings decide which converted tracks can later be
                // overwritten.
                case DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Deleted:
                    return DataObjectV711.Device.Common.CEnumDefine.EEditFlag.Deleted;
                    break;
                case DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Registered:
                    return DataObjectV711.Device.Common.CEnumDefine.EEditFlag.Registered;
                    break;
                case DataObjectV66.Device.Common.CEnumDefine.EEditFlag.NotRegistered:
                    return DataObjectV711.Device.Common.CEnumDefine.EEditFlag.NotRegistered;
                    break;
                case DataObjectV66.Device.Common.CEnumDefine.EEditFlag.OnError:
                    return DataObjectV711.Device.Common.CEnumDefine.EEditFlag.OnError;
                    break;
                case DataObjectV66.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate:
                    return DataObjectV711.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate;
                break;
            }

            // Reached only when none of the seven cases matched, for example an integer cast into
            // the V66 enum that is not one of its named members.
            return enumEditFlag;
        }

    }

}
