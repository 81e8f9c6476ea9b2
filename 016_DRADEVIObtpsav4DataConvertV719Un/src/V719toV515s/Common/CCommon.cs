// Written from the V79toV515s copy of this class in DataConvertV79 (020), read as V7.19.
namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V719toV515s.Common
{
/// <summary>
/// Holds GetEditFlag, a static helper with no state. It maps an edit flag from the V719 device enum
/// to the V515s device enum by member name, not by numeric value.
/// </summary>
public class CCommon
{

    /// <summary>
    /// 編集フラグの変換
    /// </summary>
    /// <param name="objEditFlag">設定対象の編集フラグ</param>
    /// <returns>編集フラグ</returns>
    /// <remarks>コンバートツール用に機器情報のEditFlagを返す</remarks>
    public static DataObjectV515s.Device.Common.CEnumDefine.EEditFlag GetEditFlag(DataObjectV719.Device.Common.CEnumDefine.EEditFlag objEditFlag)
    {
        // Fallback result. default(...) is the V515s enum's zero value. It is returned only when
        // objEditFlag matches none of the seven cases below, for example an integer cast to the
        // enum outside its members.
        DataObjectV515s.Device.Common.CEnumDefine.EEditFlag Flag = default(DataObjectV515s.Device.Common.CEnumDefine.EEditFlag);
        // Each case returns the V515s member with the same name. Because matching is by name, the
        // two enums' underlying numbers may differ without changing the result.
        switch (objEditFlag)
        {
            case DataObjectV719.Device.Common.CEnumDefine.EEditFlag.Modified:
                return DataObjectV515s.Device.Common.CEnumDefine.EEditFlag.Modified;
                break;
            case DataObjectV719.Device.Common.CEnumDefine.EEditFlag.Appended:
                return DataObjectV515s.Device.Common.CEnumDefine.EEditFlag.Appended;
                break;
            case DataObjectV719.Device.Common.CEnumDefine.EEditFlag.Deleted:
                return DataObjectV515s.Device.Common.CEnumDefine.EEditFlag.Deleted;
                break;
            case DataObjectV719.Device.Common.CEnumDefine.EEditFlag.Registered:
                return DataObjectV515s.Device.Common.CEnumDefine.EEditFlag.Registered;
                break;
            case DataObjectV719.Device.Common.CEnumDefine.EEditFlag.NotRegistered:
                return DataObjectV515s.Device.Common.CEnumDefine.EEditFlag.NotRegistered;
                break;
            case DataObjectV719.Device.Common.CEnumDefine.EEditFlag.OnError:
                return DataObjectV515s.Device.Common.CEnumDefine.EEditFlag.OnError;
                break;
            case DataObjectV719.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate:
                return DataObjectV515s.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate;
            break;
        }

        // Reached only for unmatched input, so the caller gets the zero value rather than an
        // exception.
        return Flag;

    }

}
}
