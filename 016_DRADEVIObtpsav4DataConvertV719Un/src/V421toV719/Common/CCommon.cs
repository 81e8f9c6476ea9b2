// Written from the V421toV77 copy of this class in DataConvertV77 (019), read as V7.19.
namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V421toV719.Common
{
    using V421 = DRADEVIO.bt.psa.v4.DataObjectV421;
    using V719Define = DRADEVIO.bt.psa.v4.DataObjectV719.Device.Common.CEnumDefine;

    /// <summary>
    /// Shared helpers used by several V421 to V719 converters.
    /// </summary>
    public class CCommon
    {
        /// <summary>
        /// This method convert the edit-flag from V421 to V719
        /// </summary>
        public static V719Define.EEditFlag GetEditFlag(V421.Device.Common.CEnumDefine.EEditFlag objEditFlag)
        {
            // A source value not listed below leaves returnValue at the enum default of 0. Each
            // case maps by member name, not by number, so the result holds even if the two enums
            // number their members differently.
            V719Define.EEditFlag returnValue = default(V719Define.EEditFlag);
            switch (objEditFlag)
            {
                case (V421.Device.Common.CEnumDefine.EEditFlag.Appended):
                returnValue = V719Define.EEditFlag.Appended;
                    break;
                case (V421.Device.Common.CEnumDefine.EEditFlag.Deleted):
                returnValue = V719Define.EEditFlag.Deleted;
                    break;
                case (V421.Device.Common.CEnumDefine.EEditFlag.Registered):
                returnValue = V719Define.EEditFlag.Registered;
                    break;
                case (V421.Device.Common.CEnumDefine.EEditFlag.Modified):
                returnValue = V719Define.EEditFlag.Modified;
                    break;
            }
            return returnValue;
        }
    }
}
