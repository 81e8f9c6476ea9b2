

namespace DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V711toV34.Common
{
    using DRADEVIO.bt.psa.v4.DataObjectV711.Device.Common;
    using DRADEVIO.bt.psa.v4.DataObjectV34.Device.Common;

    /// <summary>
    /// Shared helpers used by the V711-to-V34 converters.
    /// </summary>
    public class CCommon
    {

        /// <summary>
        /// Maps each V711 edit flag to the V34 flag of the same name.
        /// </summary>
        public static DRADEVIO.bt.psa.v4.DataObjectV34.Device.Common.CEnumDefine.EEditFlag GetEditFlag(DRADEVIO.bt.psa.v4.DataObjectV711.Device.Common.CEnumDefine.EEditFlag objEditFlag)
        {
            // New on an enum gives its zero value. Any V711 flag not listed below returns that zero
            // value.
            DRADEVIO.bt.psa.v4.DataObjectV34.Device.Common.CEnumDefine.EEditFlag objReturnFlag = new DRADEVIO.bt.psa.v4.DataObjectV34.Device.Common.CEnumDefine.EEditFlag();
            switch (objEditFlag)
            {
                case DRADEVIO.bt.psa.v4.DataObjectV711.Device.Common.CEnumDefine.EEditFlag.Registered:
                    objReturnFlag = DRADEVIO.bt.psa.v4.DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Registered;
                    break;
                case DRADEVIO.bt.psa.v4.DataObjectV711.Device.Common.CEnumDefine.EEditFlag.Deleted:
                    objReturnFlag = DRADEVIO.bt.psa.v4.DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Deleted;
                    break;
                case DRADEVIO.bt.psa.v4.DataObjectV711.Device.Common.CEnumDefine.EEditFlag.Modified:
                    objReturnFlag = DRADEVIO.bt.psa.v4.DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Modified;
                    break;
            }
            return objReturnFlag;
        }

    }
}
