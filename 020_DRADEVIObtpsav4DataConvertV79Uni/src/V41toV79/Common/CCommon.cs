
/*
 * Maps a V41 edit-flag value to the V79 edit flag of the same name, with one case per flag.
 */
namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V41toV79.Common
{
    using V79EnumDefine = DRADEVIO.bt.psa.v4.DataObjectV79.Device.Common.CEnumDefine;
    using V41EnumDefine = DRADEVIO.bt.psa.v4.DataObjectV41.Device.Common.CEnumDefine;


    public class CCommon
    {

        public static V79EnumDefine.EEditFlag GetEditFlag(V41EnumDefine.EEditFlag objEditFlag)
        {
            // Each of the seven named flags has a direct counterpart: Modified, Appended, Deleted,
            // Registered, NotRegistered, OnError and OnErrorDuplicate.
            switch (objEditFlag)
            {
                case V41EnumDefine.EEditFlag.Modified:
                    return V79EnumDefine.EEditFlag.Modified;
                    break;
                case V41EnumDefine.EEditFlag.Appended:
                    return V79EnumDefine.EEditFlag.Appended;
                    break;
                case V41EnumDefine.EEditFlag.Deleted:
                    return V79EnumDefine.EEditFlag.Deleted;
                    break;
                case V41EnumDefine.EEditFlag.Registered:
                    return V79EnumDefine.EEditFlag.Registered;
                    break;
                case V41EnumDefine.EEditFlag.NotRegistered:
                    return V79EnumDefine.EEditFlag.NotRegistered;
                    break;
                case V41EnumDefine.EEditFlag.OnError:
                    return V79EnumDefine.EEditFlag.OnError;
                    break;
                case V41EnumDefine.EEditFlag.OnErrorDuplicate:
                    return V79EnumDefine.EEditFlag.OnErrorDuplicate;
                break;
            }
            // Any other value, such as an undefined number cast to the enum, falls through to
            // default(EEditFlag) instead of throwing. That default is the V79 value whose
            // underlying number is zero.
            return default(V79EnumDefine.EEditFlag);
        }

    }

}
