// Written from the V41toV79 copy of this class in DataConvertV79 (020), read as V7.27.

namespace DRADEVIO.bt.psa.v4.DataConvertV727.UnityToUnity.V41toV727.Common
{
    using V727EnumDefine = DRADEVIO.bt.psa.v4.DataObjectV727.Device.Common.CEnumDefine;
    using V41EnumDefine = DRADEVIO.bt.psa.v4.DataObjectV41.Device.Common.CEnumDefine;


    public class CCommon
    {

        /// <summary>
        /// Maps each of the seven listed V41 edit flags onto the V727 flag with the same member
        /// name. Every case returns directly, so the switch never falls through to the line after
        /// it for a listed value.
        /// </summary>
        public static V727EnumDefine.EEditFlag GetEditFlag(V41EnumDefine.EEditFlag objEditFlag)
        {
            switch (objEditFlag)
            {
                case V41EnumDefine.EEditFlag.Modified:
                    return V727EnumDefine.EEditFlag.Modified;
                    break;
                case V41EnumDefine.EEditFlag.Appended:
                    return V727EnumDefine.EEditFlag.Appended;
                    break;
                case V41EnumDefine.EEditFlag.Deleted:
                    return V727EnumDefine.EEditFlag.Deleted;
                    break;
                case V41EnumDefine.EEditFlag.Registered:
                    return V727EnumDefine.EEditFlag.Registered;
                    break;
                case V41EnumDefine.EEditFlag.NotRegistered:
                    return V727EnumDefine.EEditFlag.NotRegistered;
                    break;
                case V41EnumDefine.EEditFlag.OnError:
                    return V727EnumDefine.EEditFlag.OnError;
                    break;
                case V41EnumDefine.EEditFlag.OnErrorDuplicate:
                    return V727EnumDefine.EEditFlag.OnErrorDuplicate;
                break;
            }
            // Any V41 value not among the seven cases, such as a cast integer outside the enum,
            // lands here and becomes default(EEditFlag). That is the V727 member whose underlying
            // value is 0, or an unnamed 0 if no member has that value.
            return default(V727EnumDefine.EEditFlag);
        }

    }

}
