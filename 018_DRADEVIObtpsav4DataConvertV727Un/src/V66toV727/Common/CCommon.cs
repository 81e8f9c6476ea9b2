// Written from the V66toV79 copy of this class in DataConvertV79 (020), read as V7.27.

namespace DRADEVIO.bt.psa.v4.DataConvertV727.UnityToUnity.V66toV727.Common
{
    public class CCommon
    {
        /// <summary>
        /// Maps a V66 edit flag to the V727 member of the same name. Because each member is matched
        /// by name, the mapping stays correct even if the two enums number their members
        /// differently.
        /// </summary>
        public static DRADEVIO.bt.psa.v4.DataObjectV727.Device.Common.CEnumDefine.EEditFlag GetEditFlag(DRADEVIO.bt.psa.v4.DataObjectV66.Device.Common.CEnumDefine.EEditFlag objEditFlag)
        {

            // Seven members are handled: Modified, Appended, Deleted, Registered, NotRegistered,
            // OnError and OnErrorDuplicate.
            switch (objEditFlag)
            {
                case DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Modified:
                    return DRADEVIO.bt.psa.v4.DataObjectV727.Device.Common.CEnumDefine.EEditFlag.Modified;
                    break;
                case DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Appended:
                    return DRADEVIO.bt.psa.v4.DataObjectV727.Device.Common.CEnumDefine.EEditFlag.Appended;
                    break;
                case DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Deleted:
                    return DRADEVIO.bt.psa.v4.DataObjectV727.Device.Common.CEnumDefine.EEditFlag.Deleted;
                    break;
                case DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Registered:
                    return DRADEVIO.bt.psa.v4.DataObjectV727.Device.Common.CEnumDefine.EEditFlag.Registered;
                    break;
                case DataObjectV66.Device.Common.CEnumDefine.EEditFlag.NotRegistered:
                    return DRADEVIO.bt.psa.v4.DataObjectV727.Device.Common.CEnumDefine.EEditFlag.NotRegistered;
                    break;
                case DataObjectV66.Device.Common.CEnumDefine.EEditFlag.OnError:
                    return DRADEVIO.bt.psa.v4.DataObjectV727.Device.Common.CEnumDefine.EEditFlag.OnError;
                    break;
                case DataObjectV66.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate:
                    return DRADEVIO.bt.psa.v4.DataObjectV727.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate;
                break;
            }

            // Any V66 value outside the seven cases, such as one cast from an out-of-range
            // integer, falls through to here and yields the V727 value whose underlying number is
            // 0.
            return default(DRADEVIO.bt.psa.v4.DataObjectV727.Device.Common.CEnumDefine.EEditFlag);
        }
    }
}
