// Written from the V66stoV79 copy of this class in DataConvertV79 (020), read as V7.19.

namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V66stoV719.Common
{
    using CV719 = DRADEVIO.bt.psa.v4.DataObjectV719;
    using CV66s = DRADEVIO.bt.psa.v4.DataObjectV66s;

/// <summary>
/// Maps edit flags from the V66s model to the V719 model; the Convert and ConvertItem methods in
/// this document call it last, after their field copies.
/// </summary>
public class CCommon
{

    /// <summary>
    /// V66s -> V74 変換メソッド
    /// </summary>
    /// <param name="objEditFlag">変換元の編集フラグ</param>
    /// <returns>変換した値</returns>
    public static CV719.Device.Common.CEnumDefine.EEditFlag GetEditFlag(CV66s.Device.Common.CEnumDefine.EEditFlag objEditFlag)
    {

        // default of an enum is the member whose underlying number is zero, and it is returned
        // only when no case below matches.
        CV719.Device.Common.CEnumDefine.EEditFlag objResult = default(CV719.Device.Common.CEnumDefine.EEditFlag);

        // Each of the seven V66s members maps to the V719 member of the same name, so the result
        // does not depend on the numbers behind either enum. For example, Appended maps to
        // Appended even if the two enums number it differently.
        switch (objEditFlag)
        {
            case CV66s.Device.Common.CEnumDefine.EEditFlag.Modified:
                return CV719.Device.Common.CEnumDefine.EEditFlag.Modified;
                break;
            case CV66s.Device.Common.CEnumDefine.EEditFlag.Appended:
                return CV719.Device.Common.CEnumDefine.EEditFlag.Appended;
                break;
            case CV66s.Device.Common.CEnumDefine.EEditFlag.Deleted:
                return CV719.Device.Common.CEnumDefine.EEditFlag.Deleted;
                break;
            case CV66s.Device.Common.CEnumDefine.EEditFlag.Registered:
                return CV719.Device.Common.CEnumDefine.EEditFlag.Registered;
                break;
            case CV66s.Device.Common.CEnumDefine.EEditFlag.NotRegistered:
                return CV719.Device.Common.CEnumDefine.EEditFlag.NotRegistered;
                break;
            case CV66s.Device.Common.CEnumDefine.EEditFlag.OnError:
                return CV719.Device.Common.CEnumDefine.EEditFlag.OnError;
                break;
            case CV66s.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate:
                return CV719.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate;
            break;
        }

        // Reached only for a source value outside the seven cases, such as a number cast to the
        // enum with no named member; that value maps to default.
        return objResult;

    }

}
}
