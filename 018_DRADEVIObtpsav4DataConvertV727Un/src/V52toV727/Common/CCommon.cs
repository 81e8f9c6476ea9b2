// Written from the V52toV79 copy of this class in DataConvertV79 (020), read as V7.27.

namespace DRADEVIO.bt.psa.v4.DataConvertV727.UnityToUnity.V52toV727.Common
{
    using SourceConfigure = DRADEVIO.bt.psa.v4.DataObjectV52;
    using DestinationConfigure = DRADEVIO.bt.psa.v4.DataObjectV727;

    /// <summary>
    /// Holds the edit-flag mapping shared by the CTrack and CUser converters, which call
    /// GetEditFlag when they copy a source item's EditFlag into the converted item.
    /// </summary>
    public class CCommon
    {

        /// <summary>
        /// Convert EEditFlag
        /// </summary>
        /// <returns>DestinationConfigure.Device.Common.CEnumDefine.EEditFlag</returns>
        public static DestinationConfigure.Device.Common.CEnumDefine.EEditFlag GetEditFlag(SourceConfigure.Device.Common.CEnumDefine.EEditFlag objEditFlag)
        {
            // This is the result when no case matches: the destination enum's default value. A
            // source flag outside the seven listed ones comes back as that default rather than
            // throwing.
            DestinationConfigure.Device.Common.CEnumDefine.EEditFlag retEditFlag = default(DestinationConfigure.Device.Common.CEnumDefine.EEditFlag);
            // Each case maps a source member to the destination member of the same name. The match
            // is by member, not by numeric value, so the two enums may number their members
            // differently.
            switch (objEditFlag)
            {
                case SourceConfigure.Device.Common.CEnumDefine.EEditFlag.Modified:
                    return DestinationConfigure.Device.Common.CEnumDefine.EEditFlag.Modified;
                    break;
                case SourceConfigure.Device.Common.CEnumDefine.EEditFlag.Appended:
                    return DestinationConfigure.Device.Common.CEnumDefine.EEditFlag.Appended;
                    break;
                case SourceConfigure.Device.Common.CEnumDefine.EEditFlag.Deleted:
                    return DestinationConfigure.Device.Common.CEnumDefine.EEditFlag.Deleted;
                    break;
                case SourceConfigure.Device.Common.CEnumDefine.EEditFlag.Registered:
                    return DestinationConfigure.Device.Common.CEnumDefine.EEditFlag.Registered;
                    break;
                case SourceConfigure.Device.Common.CEnumDefine.EEditFlag.NotRegistered:
                    return DestinationConfigure.Device.Common.CEnumDefine.EEditFlag.NotRegistered;
                    break;
                case SourceConfigure.Device.Common.CEnumDefine.EEditFlag.OnError:
                    return DestinationConfigure.Device.Common.CEnumDefine.EEditFlag.OnError;
                    break;
                case SourceConfigure.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate:
                    return DestinationConfigure.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate;
                break;
            }
            // Reached only for unmatched input. For example, a source flag cast from an integer
            // that names no listed member returns the default here.
            return retEditFlag;
        }
    }
}
