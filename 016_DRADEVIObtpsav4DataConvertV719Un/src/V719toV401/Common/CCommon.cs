// Written from the V79toV401 copy of this class in DataConvertV79 (020), read as V7.19.

namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V719toV401.Common
{
    using DRADEVIO.bt.psa.v4.DataObjectV401.Device.Common;


    /// <summary>
    /// Maps edit flags for the V7.19 to V4.0.1 address converters; CAbbr and CGroupAbbr call it as
    /// the last step when they build each entry.
    /// </summary>
    public class CCommon
    {

        /// <summary>
        /// Input and output are separate enum types, so no cast is attempted; each value is matched
        /// by member name.
        /// </summary>
        public static DRADEVIO.bt.psa.v4.DataObjectV401.Device.Common.CEnumDefine.EEditFlag GetEditFlag(DRADEVIO.bt.psa.v4.DataObjectV719.Device.Common.CEnumDefine.EEditFlag objEditFlag)
        {
            // The seven handled values map one to one to the V4.0.1 member of the same name; for
            // example, Appended returns Appended.
            switch (objEditFlag)
            {
                case DRADEVIO.bt.psa.v4.DataObjectV719.Device.Common.CEnumDefine.EEditFlag.Modified:
                    return CEnumDefine.EEditFlag.Modified;
                    break;
                case DRADEVIO.bt.psa.v4.DataObjectV719.Device.Common.CEnumDefine.EEditFlag.Appended:
                    return CEnumDefine.EEditFlag.Appended;
                    break;
                case DRADEVIO.bt.psa.v4.DataObjectV719.Device.Common.CEnumDefine.EEditFlag.Deleted:
                    return CEnumDefine.EEditFlag.Deleted;
                    break;
                case DRADEVIO.bt.psa.v4.DataObjectV719.Device.Common.CEnumDefine.EEditFlag.Registered:
                    return CEnumDefine.EEditFlag.Registered;
                    break;
                case DRADEVIO.bt.psa.v4.DataObjectV719.Device.Common.CEnumDefine.EEditFlag.NotRegistered:
                    return CEnumDefine.EEditFlag.NotRegistered;
                    break;
                case DRADEVIO.bt.psa.v4.DataObjectV719.Device.Common.CEnumDefine.EEditFlag.OnError:
                    return CEnumDefine.EEditFlag.OnError;
                    break;
                case DRADEVIO.bt.psa.v4.DataObjectV719.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate:
                    return CEnumDefine.EEditFlag.OnErrorDuplicate;
                break;
            }
            // Any other input returns the V4.0.1 enum's zero value instead of throwing.
            return default(DRADEVIO.bt.psa.v4.DataObjectV401.Device.Common.CEnumDefine.EEditFlag);
        }
    }

}
