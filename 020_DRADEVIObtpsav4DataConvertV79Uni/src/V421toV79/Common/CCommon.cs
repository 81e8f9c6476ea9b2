/*
 * Maps V421 edit flags onto the V79 enum, so converted track records keep their edit state.
 */
namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V421toV79.Common
{
    using V421 = DRADEVIO.bt.psa.v4.DataObjectV421;
    using V79Define = DRADEVIO.bt.psa.v4.DataObjectV79.Device.Common.CEnumDefine;

    /// <summary>
    /// Has only this static method and keeps no state.
    /// </summary>
    public class CCommon
    {
        /// <summary>
        /// This method convert the edit-flag from V421 to V74
        /// </summary>
        public static V79Define.EEditFlag GetEditFlag(V421.Device.Common.CEnumDefine.EEditFlag objEditFlag)
        {
            // The four listed flags map to the V79 values of the same name. Any other input leaves
            // this default, the V79 enum's zero value, so an unlisted flag is not rejected.
            V79Define.EEditFlag returnValue = default(V79Define.EEditFlag);
            switch (objEditFlag)
            {
                case (V421.Device.Common.CEnumDefine.EEditFlag.Appended):
                returnValue = V79Define.EEditFlag.Appended;
                    break;
                case (V421.Device.Common.CEnumDefine.EEditFlag.Deleted):
                returnValue = V79Define.EEditFlag.Deleted;
                    break;
                case (V421.Device.Common.CEnumDefine.EEditFlag.Registered):
                returnValue = V79Define.EEditFlag.Registered;
                    break;
                case (V421.Device.Common.CEnumDefine.EEditFlag.Modified):
                returnValue = V79Define.EEditFlag.Modified;
                    break;
            }
            return returnValue;
        }
    }
}
