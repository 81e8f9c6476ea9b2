// Written from the V515stoV79 copy of this class in DataConvertV79 (020), read as V7.19.

namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V515stoV719.Common
{
    using DRADEVIO.bt.psa.v4.DataObjectV719.Device.AdminSetting.Permanent.Parameter;
    using DRADEVIO.bt.psa.v4.DataObjectV719.Device.Common;

    /// <summary>
    /// 共通クラス
    /// </summary>
    public class CCommon
    {
        /// <summary>
        /// EditFlagの変換
        /// </summary>
        /// <param name="objEditFlag">変換前EditFlag</param>
        /// <returns>変換後EditFlag</returns>
        public static CEnumDefine.EEditFlag GetEditFlag(DataObjectV515s.Device.Common.CEnumDefine.EEditFlag objEditFlag)
        {
            // Value returned for any source flag that no case below lists; it is the zero value of
            // the V7.19 EEditFlag enum.
            CEnumDefine.EEditFlag objV7EditFlag = default(CEnumDefine.EEditFlag);
            // Each listed V5.15s flag maps to the V7.19 member with the same name. The mapping
            // goes by member name, so the numeric values of the two enums play no part.
            switch (objEditFlag)
            {
                case DataObjectV515s.Device.Common.CEnumDefine.EEditFlag.Modified:
                    return CEnumDefine.EEditFlag.Modified;
                    break;
                case DataObjectV515s.Device.Common.CEnumDefine.EEditFlag.Appended:
                    return CEnumDefine.EEditFlag.Appended;
                    break;
                case DataObjectV515s.Device.Common.CEnumDefine.EEditFlag.Deleted:
                    return CEnumDefine.EEditFlag.Deleted;
                    break;
                case DataObjectV515s.Device.Common.CEnumDefine.EEditFlag.Registered:
                    return CEnumDefine.EEditFlag.Registered;
                    break;
                case DataObjectV515s.Device.Common.CEnumDefine.EEditFlag.NotRegistered:
                    return CEnumDefine.EEditFlag.NotRegistered;
                    break;
                case DataObjectV515s.Device.Common.CEnumDefine.EEditFlag.OnError:
                    return CEnumDefine.EEditFlag.OnError;
                    break;
                case DataObjectV515s.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate:
                    return CEnumDefine.EEditFlag.OnErrorDuplicate;
                break;
            }
            // Reached only when objEditFlag matches none of the seven cases, for example an
            // integer cast to the V5.15s enum. The caller then gets the default flag instead of an
            // exception.
            return objV7EditFlag;
        }
    }
}
