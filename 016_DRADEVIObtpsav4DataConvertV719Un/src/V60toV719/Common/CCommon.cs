// Written from the V60toV79 copy of this class in DataConvertV79 (020), read as V7.19.
namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V60toV719.Common
{
/// <summary>
/// Each case returns the V719 member with the same name as the V60 value, so the result never
/// depends on how either enum numbers its members. The group-abbreviation and program-key
/// converters call this after copying their other fields, and write the result over whatever
/// EditFlag the destination held.
/// </summary>
public class CCommon
{

    /// <summary>
    ///　データベース内EditFlagの値を返す
    /// </summary>
    /// <param name="objEditFlag">ObjectV60の編集フラグ</param>
    /// <returns>ObjectV74の編集フラグ</returns>
    public static DRADEVIO.bt.psa.v4.DataObjectV719.Device.Common.CEnumDefine.EEditFlag GetEditFlag(DRADEVIO.bt.psa.v4.DataObjectV60.Device.Common.CEnumDefine.EEditFlag objEditFlag)
    {

        // A value not matched below leaves the result at 0 cast to the V74 enum.
        // (returned by the default at the end)

        switch (objEditFlag)
        {
            // Seven V60 members are mapped: Modified, Appended, Deleted, Registered,
            // NotRegistered, OnError and OnErrorDuplicate. Each return leaves the method, so no
            // case runs into the next.
            case DRADEVIO.bt.psa.v4.DataObjectV60.Device.Common.CEnumDefine.EEditFlag.Modified:
                return DRADEVIO.bt.psa.v4.DataObjectV719.Device.Common.CEnumDefine.EEditFlag.Modified;
                break;
            case DRADEVIO.bt.psa.v4.DataObjectV60.Device.Common.CEnumDefine.EEditFlag.Appended:
                return DRADEVIO.bt.psa.v4.DataObjectV719.Device.Common.CEnumDefine.EEditFlag.Appended;
                break;
            case DRADEVIO.bt.psa.v4.DataObjectV60.Device.Common.CEnumDefine.EEditFlag.Deleted:
                return DRADEVIO.bt.psa.v4.DataObjectV719.Device.Common.CEnumDefine.EEditFlag.Deleted;
                break;
            case DRADEVIO.bt.psa.v4.DataObjectV60.Device.Common.CEnumDefine.EEditFlag.Registered:
                return DRADEVIO.bt.psa.v4.DataObjectV719.Device.Common.CEnumDefine.EEditFlag.Registered;
                break;
            case DRADEVIO.bt.psa.v4.DataObjectV60.Device.Common.CEnumDefine.EEditFlag.NotRegistered:
                return DRADEVIO.bt.psa.v4.DataObjectV719.Device.Common.CEnumDefine.EEditFlag.NotRegistered;
                break;
            case DRADEVIO.bt.psa.v4.DataObjectV60.Device.Common.CEnumDefine.EEditFlag.OnError:
                return DRADEVIO.bt.psa.v4.DataObjectV719.Device.Common.CEnumDefine.EEditFlag.OnError;
                break;
            case DRADEVIO.bt.psa.v4.DataObjectV60.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate:
                return DRADEVIO.bt.psa.v4.DataObjectV719.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate;
            break;
        }

        // Reached only by a V60 value outside the seven cases, such as an integer cast to the
        // enum, for example (EEditFlag)99. That yields the V719 zero value.
        return default(DRADEVIO.bt.psa.v4.DataObjectV719.Device.Common.CEnumDefine.EEditFlag);
    }

}
}
