// Written from the V54toV79 copy of this class in DataConvertV79 (020), read as V7.27.


namespace DRADEVIO.bt.psa.v4.DataConvertV727.UnityToUnity.V54toV727.Common
{
    using v4DObjectV54 = DRADEVIO.bt.psa.v4.DataObjectV54.Device.Common;

/// <summary>
/// Holds the edit-flag mapping that the V54-to-V7.27 converters in this namespace call for every
/// converted record.
/// </summary>
public class CCommon
{

#region Define of shared method
    /// <summary>
    /// Convert CEditFlag
    /// </summary>
    /// <param name="objEditFlag">CEditFlag Object</param>
    /// <returns></returns>
    /// <remarks></remarks>
    public static DataObjectV727.Device.Common.CEnumDefine.EEditFlag GetEditFlag(v4DObjectV54.CEnumDefine.EEditFlag objEditFlag)
    {
        // Starting value for any V54 flag outside the seven cases; as the default of an enum it is
        // the V7.27 member whose numeric value is zero.
        DataObjectV727.Device.Common.CEnumDefine.EEditFlag objRet = default(DataObjectV727.Device.Common.CEnumDefine.EEditFlag);
        // Each case returns the same-named V7.27 member, so the mapping follows names and holds
        // even if the two enums number their members differently.
        switch (objEditFlag)
        {
            case v4DObjectV54.CEnumDefine.EEditFlag.Modified:
                return DataObjectV727.Device.Common.CEnumDefine.EEditFlag.Modified;
                break;
            case v4DObjectV54.CEnumDefine.EEditFlag.Appended:
                return DataObjectV727.Device.Common.CEnumDefine.EEditFlag.Appended;
                break;
            case v4DObjectV54.CEnumDefine.EEditFlag.Deleted:
                return DataObjectV727.Device.Common.CEnumDefine.EEditFlag.Deleted;
                break;
            case v4DObjectV54.CEnumDefine.EEditFlag.Registered:
                return DataObjectV727.Device.Common.CEnumDefine.EEditFlag.Registered;
                break;
            case v4DObjectV54.CEnumDefine.EEditFlag.NotRegistered:
                return DataObjectV727.Device.Common.CEnumDefine.EEditFlag.NotRegistered;
                break;
            case v4DObjectV54.CEnumDefine.EEditFlag.OnError:
                return DataObjectV727.Device.Common.CEnumDefine.EEditFlag.OnError;
                break;
            case v4DObjectV54.CEnumDefine.EEditFlag.OnErrorDuplicate:
                return DataObjectV727.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate;
            break;
        }
        // Reached only when no case matched, such as another V54 member or an undefined number
        // cast to the enum, which then becomes the zero value.
        return objRet;
    }

#endregion

}
}
