

/*
 * Translates an edit flag from the V511s data objects into the V711 enum during the V511s-to-V711
 * conversion, matching members by name.
 */
namespace DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V511stoV711.Common
{
    using DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V511stoV711.Common;
    using V711 = DRADEVIO.bt.psa.v4.DataObjectV711;
    using V511s = DRADEVIO.bt.psa.v4.DataObjectV511s;

    /// <summary>
    /// Has no fields, and GetEditFlag is static and depends only on its argument, so calls need no
    /// instance and can come in any order.
    /// </summary>
    public class CCommon
    {

        /// <summary>
        /// 編集フラグの指定
        /// </summary>
        /// <param name="objEditFlag">編集フラグ</param>
        /// <returns></returns>
        public static V711.Device.Common.CEnumDefine.EEditFlag GetEditFlag(V511s.Device.Common.CEnumDefine.EEditFlag objEditFlag)
        {
            // A value matching no Case leaves edit at the enum's default, the member whose value
            // is 0.
            V711.Device.Common.CEnumDefine.EEditFlag edit = default(V711.Device.Common.CEnumDefine.EEditFlag);
            // Each of the seven listed members returns the V711 member with the same name, so the
            // mapping holds even if the two enums give those names different numbers; for example,
            // V511s Deleted always becomes V711 Deleted.
            switch (objEditFlag)
            {
                case V511s.Device.Common.CEnumDefine.EEditFlag.Modified:
                    return V711.Device.Common.CEnumDefine.EEditFlag.Modified;
                    break;
                case V511s.Device.Common.CEnumDefine.EEditFlag.Appended:
                    return V711.Device.Common.CEnumDefine.EEditFlag.Appended;
                    break;
                case V511s.Device.Common.CEnumDefine.EEditFlag.Deleted:
                    return V711.Device.Common.CEnumDefine.EEditFlag.Deleted;
                    break;
                case V511s.Device.Common.CEnumDefine.EEditFlag.Registered:
                    return V711.Device.Common.CEnumDefine.EEditFlag.Registered;
                    break;
                case V511s.Device.Common.CEnumDefine.EEditFlag.NotRegistered:
                    return V711.Device.Common.CEnumDefine.EEditFlag.NotRegistered;
                    break;
                case V511s.Device.Common.CEnumDefine.EEditFlag.OnError:
                    return V711.Device.Common.CEnumDefine.EEditFlag.OnError;
                    break;
                // OnErrorDuplicate has its own case apart from OnError, so the two error states
                // stay distinct after conversion.
                case V511s.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate:
                    return V711.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate;
                break;
            }
            return edit;
        }
    }
}
