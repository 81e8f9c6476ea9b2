// Written from the V511stoV79 copy of this class in DataConvertV79 (020), read as V7.27.


namespace DRADEVIO.bt.psa.v4.DataConvertV727.UnityToUnity.V511stoV727.Common
{
    public class CCommon
    {

        /// <summary>
        /// Maps an edit flag from the source enum to the same-named member of the target enum. The
        /// seven mapped flags are Modified, Appended, Deleted, Registered, NotRegistered, OnError
        /// and OnErrorDuplicate. The track and user converters call it to set EditFlag on every
        /// converted item.
        /// </summary>
        public static DataObjectV727.Device.Common.CEnumDefine.EEditFlag GetEditFlag(DRADEVIO.bt.psa.v4.DataObjectV511s.Device.Common.CEnumDefine.EEditFlag objEditFlag)
        {

            // This is the fallback result: a source value outside the seven listed cases gives the
            // zero value of the target enum instead of throwing.
            DataObjectV727.Device.Common.CEnumDefine.EEditFlag EditFlag = default(DataObjectV727.Device.Common.CEnumDefine.EEditFlag);

            // Each listed case returns its mapped value directly, so only unlisted values get as
            // far as the final return.
            switch (objEditFlag)
            {
                case DRADEVIO.bt.psa.v4.DataObjectV511s.Device.Common.CEnumDefine.EEditFlag.Modified:
                    return v4.DataObjectV727.Device.Common.CEnumDefine.EEditFlag.Modified;
                    break;
                case DRADEVIO.bt.psa.v4.DataObjectV511s.Device.Common.CEnumDefine.EEditFlag.Appended:
                    return v4.DataObjectV727.Device.Common.CEnumDefine.EEditFlag.Appended;
                    break;
                case DRADEVIO.bt.psa.v4.DataObjectV511s.Device.Common.CEnumDefine.EEditFlag.Deleted:
                    return v4.DataObjectV727.Device.Common.CEnumDefine.EEditFlag.Deleted;
                    break;
                case DRADEVIO.bt.psa.v4.DataObjectV511s.Device.Common.CEnumDefine.EEditFlag.Registered:
                    return v4.DataObjectV727.Device.Common.CEnumDefine.EEditFlag.Registered;
                    break;
                case DRADEVIO.bt.psa.v4.DataObjectV511s.Device.Common.CEnumDefine.EEditFlag.NotRegistered:
                    return v4.DataObjectV727.Device.Common.CEnumDefine.EEditFlag.NotRegistered;
                    break;
                case DRADEVIO.bt.psa.v4.DataObjectV511s.Device.Common.CEnumDefine.EEditFlag.OnError:
                    return v4.DataObjectV727.Device.Common.CEnumDefine.EEditFlag.OnError;
                    break;
                case DRADEVIO.bt.psa.v4.DataObjectV511s.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate:
                    return v4.DataObjectV727.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate;
                break;
            }
            // This is reached only when the input matched none of the cases, for example a value
            // cast from an integer outside the source enum's members.
            return EditFlag;
        }

    }
}
