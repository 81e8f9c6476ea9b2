// Written from the V421toV79 copy of this class in DataConvertV79 (020), read as V7.27.
namespace DRADEVIO.bt.psa.v4.DataConvertV727.UnityToUnity.V421toV727.Common
{
    using V421 = DRADEVIO.bt.psa.v4.DataObjectV421;
    using V727Define = DRADEVIO.bt.psa.v4.DataObjectV727.Device.Common.CEnumDefine;

    /// <summary>
    /// Maps a V421 edit flag to the V727 edit flag of the same name. Both CTrack.ConvertItem and
    /// CUser.ConvertItem use it to set EditFlag on each converted item.
    /// </summary>
    public class CCommon
    {
        /// <summary>
        /// This method convert the edit-flag from V421 to V74
        /// </summary>
        public static V727Define.EEditFlag GetEditFlag(V421.Device.Common.CEnumDefine.EEditFlag objEditFlag)
        {
            // Any V421 value other than the four cases below matches no case and leaves this value
            // unchanged. The result is then the V727 enum's zero value.
            V727Define.EEditFlag returnValue = default(V727Define.EEditFlag);
            // Each case maps by name only: Appended, Deleted, Registered and Modified each become
            // their V727 counterpart.
            switch (objEditFlag)
            {
                case (V421.Device.Common.CEnumDefine.EEditFlag.Appended):
                returnValue = V727Define.EEditFlag.Appended;
                    break;
                case (V421.Device.Common.CEnumDefine.EEditFlag.Deleted):
                returnValue = V727Define.EEditFlag.Deleted;
                    break;
                case (V421.Device.Common.CEnumDefine.EEditFlag.Registered):
                returnValue = V727Define.EEditFlag.Registered;
                    break;
                case (V421.Device.Common.CEnumDefine.EEditFlag.Modified):
                returnValue = V727Define.EEditFlag.Modified;
                    break;
            }
            return returnValue;
        }
    }
}
