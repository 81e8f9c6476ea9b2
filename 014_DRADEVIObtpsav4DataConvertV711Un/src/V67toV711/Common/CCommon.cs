/*
 * Translates a V67 edit flag into the V711 edit flag type. The address converters call GetEditFlag
 * as their last step when filling a V711 entry, because the two versions define the flag as
 * separate enums and a value cannot be assigned from one to the other.
 */
namespace DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V67toV711.Common
{
    /// <summary>
    /// 共通
    /// </summary>
    public class CCommon
    {
        /// <summary>
        /// Maps each edit flag to the member of the same name; a value not listed yields the target
        /// enum's zero value.
        /// </summary>
        public static DRADEVIO.bt.psa.v4.DataObjectV711.Device.Common.CEnumDefine.EEditFlag GetEditFlag(DRADEVIO.bt.psa.v4.DataObjectV67.Device.Common.CEnumDefine.EEditFlag objEditFlag)
        {
            // Matching is by member name, so the result does not depend on the two enums having
            // the same numeric values. A member added to the V67 enum needs a new case here, or it
            // falls through to the default below.
            switch (objEditFlag)
            {
                case DRADEVIO.bt.psa.v4.DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Modified:
                    return DRADEVIO.bt.psa.v4.DataObjectV711.Device.Common.CEnumDefine.EEditFlag.Modified;
                case DRADEVIO.bt.psa.v4.DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Appended:
                    return DRADEVIO.bt.psa.v4.DataObjectV711.Device.Common.CEnumDefine.EEditFlag.Appended;
                case DRADEVIO.bt.psa.v4.DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Deleted:
                    return DRADEVIO.bt.psa.v4.DataObjectV711.Device.Common.CEnumDefine.EEditFlag.Deleted;
                case DRADEVIO.bt.psa.v4.DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Registered:
                    return DRADEVIO.bt.psa.v4.DataObjectV711.Device.Common.CEnumDefine.EEditFlag.Registered;
                case DRADEVIO.bt.psa.v4.DataObjectV67.Device.Common.CEnumDefine.EEditFlag.NotRegistered:
                    return DRADEVIO.bt.psa.v4.DataObjectV711.Device.Common.CEnumDefine.EEditFlag.NotRegistered;
                case DRADEVIO.bt.psa.v4.DataObjectV67.Device.Common.CEnumDefine.EEditFlag.OnError:
                    return DRADEVIO.bt.psa.v4.DataObjectV711.Device.Common.CEnumDefine.EEditFlag.OnError;
                case DRADEVIO.bt.psa.v4.DataObjectV67.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate:
                    return DRADEVIO.bt.psa.v4.DataObjectV711.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate;
            }
            // A deleted, registered or error flag is never upgraded or downgraded here; each
            // listed value keeps the same meaning in V711.
            return default(DRADEVIO.bt.psa.v4.DataObjectV711.Device.Common.CEnumDefine.EEditFlag);
        }
    }
}
