// Written from the V65toV77 copy of this class in DataConvertV77 (019), read as V7.19.
namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V65toV719.Common
{
/// <summary>
/// Holds the helper that maps a V65 edit flag onto the V719 enum member with the same name.
/// </summary>
public class CCommon
{

    /// <summary>
    /// 比較設定を展開するフラグの取得処理
    /// </summary>
    /// <param name="objEditFlag">読込設定</param>
    /// <returns>比較設定を展開するフラグ</returns>
    /// <remarks></remarks>
    public static DataObjectV719.Device.Common.CEnumDefine.EEditFlag GetEditFlag(DataObjectV65.Device.Common.CEnumDefine.EEditFlag objEditFlag)
    {

        //V65からV72への変換
        DataObjectV719.Device.Common.CEnumDefine.EEditFlag returnFlag = default(DataObjectV719.Device.Common.CEnumDefine.EEditFlag);

        // Each of the seven handled V65 flags returns the matching V719 member at once, so the
        // break after each return is never reached.
        switch (objEditFlag)
        {
            // Values are matched by case label, not by number, so the two enums may number their
            // members differently; for example, V65 Deleted returns V719 Deleted whatever its
            // underlying value.
            case DataObjectV65.Device.Common.CEnumDefine.EEditFlag.Modified:
                return DataObjectV719.Device.Common.CEnumDefine.EEditFlag.Modified;
                break;
            case DataObjectV65.Device.Common.CEnumDefine.EEditFlag.Appended:
                return DataObjectV719.Device.Common.CEnumDefine.EEditFlag.Appended;
                break;
            case DataObjectV65.Device.Common.CEnumDefine.EEditFlag.Deleted:
                return DataObjectV719.Device.Common.CEnumDefine.EEditFlag.Deleted;
                break;
            case DataObjectV65.Device.Common.CEnumDefine.EEditFlag.Registered:
                return DataObjectV719.Device.Common.CEnumDefine.EEditFlag.Registered;
                break;
            case DataObjectV65.Device.Common.CEnumDefine.EEditFlag.NotRegistered:
                return DataObjectV719.Device.Common.CEnumDefine.EEditFlag.NotRegistered;
                break;
            case DataObjectV65.Device.Common.CEnumDefine.EEditFlag.OnError:
                return DataObjectV719.Device.Common.CEnumDefine.EEditFlag.OnError;
                break;
            case DataObjectV65.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate:
                return DataObjectV719.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate;
            break;
        }

        // Reached only for a V65 value with no case above, such as an undefined numeric value. It
        // returns default, which is the V719 enum value zero.
        return returnFlag;

    }

}
}
