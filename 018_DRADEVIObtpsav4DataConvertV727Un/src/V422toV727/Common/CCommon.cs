// Written from the V422toV722 copy of this class in DataConvertV722 (017), read as V7.27.
using System;

namespace DRADEVIO.bt.psa.v4.DataConvertV727.UnityToUnity.V422toV727.Common
{
    /// <summary>
    /// 共通のStatic関数群
    /// </summary>
    public class CCommon
    {
        /// <summary>
        /// 更新フラグを変換
        /// </summary>
        /// <param name="objEditFlag">変換元</param>
        /// <returns>変換先</returns>
        public static DRADEVIO.bt.psa.v4.DataObjectV727.Device.Common.CEnumDefine.EEditFlag GetEditFlag(DRADEVIO.bt.psa.v4.DataObjectV422.Device.Common.CEnumDefine.EEditFlag objEditFlag)
        {
            // Each V4.22 edit flag maps to the V7.27 flag of the same name; a value not listed returns
            // the enum's default value.
            switch (objEditFlag)
            {
                // The V7.27 Modified and Appended values returned by these first two cases are the
                // flags CUser.MoveCollection looks for when it picks destination entries to
                // overwrite, so changing either mapping changes which entries that method fills.
                case DRADEVIO.bt.psa.v4.DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Modified:
                    return DRADEVIO.bt.psa.v4.DataObjectV727.Device.Common.CEnumDefine.EEditFlag.Modified;
                case DRADEVIO.bt.psa.v4.DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Appended:
                    return DRADEVIO.bt.psa.v4.DataObjectV727.Device.Common.CEnumDefine.EEditFlag.Appended;
                // Deleted stays Deleted; in CUser.MoveCollection a source with this flag is
                // skipped and fills no slot.
                case DRADEVIO.bt.psa.v4.DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Deleted:
                    return DRADEVIO.bt.psa.v4.DataObjectV727.Device.Common.CEnumDefine.EEditFlag.Deleted;
                case DRADEVIO.bt.psa.v4.DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Registered:
                    return DRADEVIO.bt.psa.v4.DataObjectV727.Device.Common.CEnumDefine.EEditFlag.Registered;
                case DRADEVIO.bt.psa.v4.DataObjectV422.Device.Common.CEnumDefine.EEditFlag.NotRegistered:
                    return DRADEVIO.bt.psa.v4.DataObjectV727.Device.Common.CEnumDefine.EEditFlag.NotRegistered;
                // Error states pass through unchanged rather than being reset, so a record that
                // failed earlier still carries its error flag after conversion.
                case DRADEVIO.bt.psa.v4.DataObjectV422.Device.Common.CEnumDefine.EEditFlag.OnError:
                    return DRADEVIO.bt.psa.v4.DataObjectV727.Device.Common.CEnumDefine.EEditFlag.OnError;
                case DRADEVIO.bt.psa.v4.DataObjectV422.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate:
                    return DRADEVIO.bt.psa.v4.DataObjectV727.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate;
                // default gives the enum's zero value, so any V4.22 flag without a case here,
                // including one added later, comes out as whichever V7.27 member has value zero,
                // or as an unnamed value if none does.
                default:
                    return default(DRADEVIO.bt.psa.v4.DataObjectV727.Device.Common.CEnumDefine.EEditFlag);
            }
        }
    }
}
