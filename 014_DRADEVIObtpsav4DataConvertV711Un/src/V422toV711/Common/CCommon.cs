/*
 * Converts an edit flag from the V422 data-object enum to the V711 enum. GetEditFlag returns the
 * V711 member with the same name for each of the seven listed V422 members, so a converter can
 * copy a record's flag into the newer model after converting its other fields.
 */
namespace DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V422toV711.Common
{

    /// <summary>
    /// Has only a static method, so it is called without creating an instance.
    /// </summary>
    public class CCommon
    {

        /// <summary>
        /// Maps each edit flag to the member of the same name in the newer enum. A value not listed
        /// falls through with no Return and yields the enum's zero value.
        /// </summary>
        public static v4.DataObjectV711.Device.Common.CEnumDefine.EEditFlag GetEditFlag(v4.DataObjectV422.Device.Common.CEnumDefine.EEditFlag objEditFlag)
        {
            // Each case names both members explicitly, so the result does not depend on the two
            // enums using the same numeric values.
            switch (objEditFlag)
            {
                case v4.DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Modified:
                    return v4.DataObjectV711.Device.Common.CEnumDefine.EEditFlag.Modified;
                    break;
                case v4.DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Appended:
                    return v4.DataObjectV711.Device.Common.CEnumDefine.EEditFlag.Appended;
                    break;
                case v4.DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Deleted:
                    return v4.DataObjectV711.Device.Common.CEnumDefine.EEditFlag.Deleted;
                    break;
                case v4.DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Registered:
                    return v4.DataObjectV711.Device.Common.CEnumDefine.EEditFlag.Registered;
                    break;
                case v4.DataObjectV422.Device.Common.CEnumDefine.EEditFlag.NotRegistered:
                    return v4.DataObjectV711.Device.Common.CEnumDefine.EEditFlag.NotRegistered;
                    break;
                case v4.DataObjectV422.Device.Common.CEnumDefine.EEditFlag.OnError:
                    return v4.DataObjectV711.Device.Common.CEnumDefine.EEditFlag.OnError;
                    break;
                case v4.DataObjectV422.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate:
                    return v4.DataObjectV711.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate;
                break;
            }
            // An integer cast to the V422 enum that matches none of the seven members, for
            // example, reaches this line.
            return default(v4.DataObjectV711.Device.Common.CEnumDefine.EEditFlag);
        }
    }

}
