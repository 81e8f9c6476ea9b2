
/*
 * Translates an edit flag from the V613 enumeration into the V711 one. The convert classes call it
 * after copying an item, so the V711 result carries a flag of its own enumeration type.
 */
namespace DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V613toV711.Common
{
    using v72Common = DRADEVIO.bt.psa.v4.DataObjectV711.Device.Common.CEnumDefine;
    using v613Common = DRADEVIO.bt.psa.v4.DataObjectV613.Device.Common.CEnumDefine;

    /// <summary>
    /// Holds only static helpers and keeps no state between calls.
    /// </summary>
    public class CCommon
    {

        /// <summary>
        /// Maps each V613 edit flag to the V711 member of the same name. A value not listed returns
        /// the enum's zero value instead of raising an error.
        /// </summary>
        public static v72Common.EEditFlag GetEditFlag(v613Common.EEditFlag objEditFlag)
        {
            // Stays unchanged and is returned only when no case matches, because each case returns
            // directly.
            v72Common.EEditFlag objRet = default(v72Common.EEditFlag);

            switch (objEditFlag)
            {
                case v613Common.EEditFlag.Modified:
                    return v72Common.EEditFlag.Modified;
                    break;
                case v613Common.EEditFlag.Appended:
                    return v72Common.EEditFlag.Appended;
                    break;
                case v613Common.EEditFlag.Deleted:
                    return v72Common.EEditFlag.Deleted;
                    break;
                case v613Common.EEditFlag.Registered:
                    return v72Common.EEditFlag.Registered;
                    break;
                case v613Common.EEditFlag.NotRegistered:
                    return v72Common.EEditFlag.NotRegistered;
                    break;
                case v613Common.EEditFlag.OnError:
                    return v72Common.EEditFlag.OnError;
                    break;
                case v613Common.EEditFlag.OnErrorDuplicate:
                    return v72Common.EEditFlag.OnErrorDuplicate;
                break;
            }
            return objRet;
        }

    }
}
