// Written from the V79toV32 copy of this class in DataConvertV79 (020), read as V7.19.

namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V719toV32.Common
{
    using DRADEVIO.bt.psa.v3;
    using DataObjectV32 = DRADEVIO.bt.psa.v3.DataObjectV32;

public class CCommon
{

    /// <summary>
    /// Maps a V719 edit flag, case by case, to the V32 flag of the same name for Modified,
    /// Appended, Deleted, Registered, NotRegistered, OnError and OnErrorDuplicate. Any other value,
    /// such as an undefined integer cast to the enum, matches no case and falls through to
    /// objReturn.
    /// </summary>
    public static DataObjectV32.Device.Common.CEnumDefine.EEditFlag GetEditFlag(DataObjectV719.Device.Common.CEnumDefine.EEditFlag objEditFlag)
    {

        // objReturn is left at default, which is the V32 enum value whose underlying number is 0,
        // and it is returned only when no case matches.
        DataObjectV32.Device.Common.CEnumDefine.EEditFlag objReturn = default(DataObjectV32.Device.Common.CEnumDefine.EEditFlag);

        switch (objEditFlag)
        {
            case DataObjectV719.Device.Common.CEnumDefine.EEditFlag.Modified:
                return DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Modified;
                break;
            case DataObjectV719.Device.Common.CEnumDefine.EEditFlag.Appended:
                return DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Appended;
                break;
            case DataObjectV719.Device.Common.CEnumDefine.EEditFlag.Deleted:
                return DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Deleted;
                break;
            case DataObjectV719.Device.Common.CEnumDefine.EEditFlag.Registered:
                return DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Registered;
                break;
            case DataObjectV719.Device.Common.CEnumDefine.EEditFlag.NotRegistered:
                return DataObjectV32.Device.Common.CEnumDefine.EEditFlag.NotRegistered;
                break;
            case DataObjectV719.Device.Common.CEnumDefine.EEditFlag.OnError:
                return DataObjectV32.Device.Common.CEnumDefine.EEditFlag.OnError;
                break;
            case DataObjectV719.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate:
                return DataObjectV32.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate;
            break;
        }

        // This is reached only for unmatched input, because each listed case returns directly.
        return objReturn;

    }

}
}
