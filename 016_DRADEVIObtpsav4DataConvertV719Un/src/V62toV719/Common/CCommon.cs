// Written from the V62toV77 copy of this class in DataConvertV77 (019), read as V7.19.

namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V62toV719.Common
{
    using V62 = DRADEVIO.bt.psa.v4.DataObjectV62.Device;
    using V719 = DRADEVIO.bt.psa.v4.DataObjectV719.Device;

    /// <summary>
    /// Holds a conversion helper shared by the V62-to-V719 converters. GetEditFlag is called by the
    /// CTrack and CUser item converters to carry each record's edit flag across to the V719 object.
    /// </summary>
    public class CCommon
    {

        //----------------------------------------------------------------------------
        //GetEditFlagV42（EEditFlag）
        //----------------------------------------------------------------------------
        public static V719.Common.CEnumDefine.EEditFlag GetEditFlag(V62.Common.CEnumDefine.EEditFlag objEditFlag)
        {
            // This is the fallback result. It holds the zero value of the V719 enum and is
            // returned only when objEditFlag matches none of the seven cases below.
            V719.Common.CEnumDefine.EEditFlag objEditFlagV42 = default(V719.Common.CEnumDefine.EEditFlag);
            // Each case maps by member name, so a V62 Deleted becomes a V719 Deleted. The result
            // stays right even if the two enums number their members differently.
            switch (objEditFlag)
            {
                case V62.Common.CEnumDefine.EEditFlag.Modified:
                    return V719.Common.CEnumDefine.EEditFlag.Modified;
                    break;
                case V62.Common.CEnumDefine.EEditFlag.Appended:
                    return V719.Common.CEnumDefine.EEditFlag.Appended;
                    break;
                case V62.Common.CEnumDefine.EEditFlag.Deleted:
                    return V719.Common.CEnumDefine.EEditFlag.Deleted;
                    break;
                case V62.Common.CEnumDefine.EEditFlag.Registered:
                    return V719.Common.CEnumDefine.EEditFlag.Registered;
                    break;
                case V62.Common.CEnumDefine.EEditFlag.NotRegistered:
                    return V719.Common.CEnumDefine.EEditFlag.NotRegistered;
                    break;
                case V62.Common.CEnumDefine.EEditFlag.OnError:
                    return V719.Common.CEnumDefine.EEditFlag.OnError;
                    break;
                case V62.Common.CEnumDefine.EEditFlag.OnErrorDuplicate:
                    return V719.Common.CEnumDefine.EEditFlag.OnErrorDuplicate;
                break;
            }

            return objEditFlagV42;
        }
    }
}
