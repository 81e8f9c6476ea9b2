
namespace DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V711toV401.Common
{
    using V711 = DRADEVIO.bt.psa.v4.DataObjectV711.Device.Common.CEnumDefine;
    using V401 = DRADEVIO.bt.psa.v4.DataObjectV401.Device.Common.CEnumDefine;

    /// <summary>
    /// Shared helpers for V711 to V401 conversion.
    /// </summary>
    public class CCommon
    {
        /// <summary>translate Editflag value to V401 value</summary>
        /// <param name="objEditFlag">Editflag object</param>
        /// <returns>Editflag value of V401</returns>
        public static V401.EEditFlag GetEditFlag(V711.EEditFlag objEditFlag)
        {
            V401.EEditFlag objEditFlagV2 = default(V401.EEditFlag);
            // Values are mapped by member name, not by number. A V711 value not listed here returns
            // the zero value of V401.EEditFlag, whichever member that is.
            switch (objEditFlag)
            {
                case V711.EEditFlag.Appended:
                    objEditFlagV2 = V401.EEditFlag.Appended;
                    break;
                case V711.EEditFlag.Deleted:
                    objEditFlagV2 = V401.EEditFlag.Deleted;
                    break;
                case V711.EEditFlag.Modified:
                    objEditFlagV2 = V401.EEditFlag.Modified;
                    break;
                case V711.EEditFlag.Registered:
                    objEditFlagV2 = V401.EEditFlag.Registered;
                    break;
            }
            return objEditFlagV2;
        }
    }
}
