using DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common;
using DRADEVIO.bt.psa.v4.DataObjectV79.Device.Common;

namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V79toV30.Common
{
    /// <summary>
    /// Shared helpers for the conversion from the newer format to the older one.
    /// </summary>
    public class CCommon
    {
        #region Methods

        /// <summary>
        /// Maps edit flags one to one by name. Any value not listed maps to UNDECIDED, so a new
        /// flag in the newer format degrades instead of throwing.
        /// </summary>
        public static DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag GetEditFlag( DRADEVIO.bt.psa.v4.DataObjectV79.Device.Common.CEnumDefine.EEditFlag objEditFlag)
        {
            switch( objEditFlag )
            {
                case  DRADEVIO.bt.psa.v4.DataObjectV79.Device.Common.CEnumDefine.EEditFlag.INSERT:
                    return DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.INSERT;
                case  DRADEVIO.bt.psa.v4.DataObjectV79.Device.Common.CEnumDefine.EEditFlag.NO_CHANGE:
                    return DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.NO_CHANGE;
                case DRADEVIO.bt.psa.v4.DataObjectV79.Device.Common.CEnumDefine.EEditFlag.MODIFY:
                    return DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.MODIFY;
                case  DRADEVIO.bt.psa.v4.DataObjectV79.Device.Common.CEnumDefine.EEditFlag.UNDECIDED:
                    return DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.UNDECIDED;
                case  DRADEVIO.bt.psa.v4.DataObjectV79.Device.Common.CEnumDefine.EEditFlag.COPY:
                    return DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.COPY;
                case  DRADEVIO.bt.psa.v4.DataObjectV79.Device.Common.CEnumDefine.EEditFlag.DELETE:
                    return DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.DELETE;
                case  DRADEVIO.bt.psa.v4.DataObjectV79.Device.Common.CEnumDefine.EEditFlag.ABSENCE:
                    return DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.ABSENCE; 
                default:
                    return DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.UNDECIDED;
            }

        }
        #endregion//method
    }
}
