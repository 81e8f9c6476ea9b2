

/*
 * Translates an edit flag from the V612 enum into the V711 enum, so a converter can set a
 * destination EditFlag from a source of a different enum type. The one static method holds no
 * state and can be called in any order.
 */
namespace DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V612toV711.Common
{
    using DRADEVIO.bt.psa.v4.DataObjectV711.Device.Common;

public class CCommon
{

#region EditFlagの取得

    /// <summary>
    /// Maps each V612 edit flag to the V711 flag of the same name. A value not listed leaves edtFlag
    /// unassigned, so the enum's zero value is returned.
    /// </summary>
    public static CEnumDefine.EEditFlag GetEditFlag(DataObjectV612.Device.Common.CEnumDefine.EEditFlag objEditFlag)
    {
        CEnumDefine.EEditFlag edtFlag = default(CEnumDefine.EEditFlag);
        // Each case returns at once, so no case falls through to the next and the order of the
        // cases has no effect.
        switch (objEditFlag)
        {
            // The pairing goes by member name, not by numeric value, so it stays correct even if
            // the two enums number their members differently.
            case DataObjectV612.Device.Common.CEnumDefine.EEditFlag.Modified:
                return CEnumDefine.EEditFlag.Modified;
                break;
            case DataObjectV612.Device.Common.CEnumDefine.EEditFlag.Appended:
                return CEnumDefine.EEditFlag.Appended;
                break;
            case DataObjectV612.Device.Common.CEnumDefine.EEditFlag.Deleted:
                return CEnumDefine.EEditFlag.Deleted;
                break;
            case DataObjectV612.Device.Common.CEnumDefine.EEditFlag.Registered:
                return CEnumDefine.EEditFlag.Registered;
                break;
            case DataObjectV612.Device.Common.CEnumDefine.EEditFlag.NotRegistered:
                return CEnumDefine.EEditFlag.NotRegistered;
                break;
            case DataObjectV612.Device.Common.CEnumDefine.EEditFlag.OnError:
                return CEnumDefine.EEditFlag.OnError;
                break;
            // A duplicate error stays distinct from a plain OnError in the result.
            case DataObjectV612.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate:
                return CEnumDefine.EEditFlag.OnErrorDuplicate;
            break;
        }
        return edtFlag;
    }

#endregion

}
}
