
/*
 * Maps the V60 edit-flag enum to the V711 one, pairing members that share a name, so the
 * conversion classes can carry each item's edit state across versions. It has no state, and every
 * item converter in this document that carries EditFlag calls it.
 */
namespace DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V60toV711.Common
{
    using DRADEVIO.bt.psa.v4.DataObjectV60.Device.Common;
    using DRADEVIO.bt.psa.v4.DataObjectV711;
    using Device = DRADEVIO.bt.psa.v4.DataObjectV711.Device;


    /// <summary>
    /// CCommonデータのデータ変換を行うクラス
    /// </summary>
    /// <remarks></remarks>
    public class CCommon
    {

        /// <summary>
        /// enum EEditFlagの変換
        /// </summary>
        /// <param name="objEditFlag"></param>
        /// <returns></returns>
        /// <remarks></remarks>
        public static Device.Common.CEnumDefine.EEditFlag GetEditFlag(CEnumDefine.EEditFlag objEditFlag)
        {
            // This is returned for any source value outside the seven listed cases; new on an enum
            // yields its zero value.
            Device.Common.CEnumDefine.EEditFlag retValue = new Device.Common.CEnumDefine.EEditFlag();
            // Matching is by name, not by numeric value, so the mapping holds even if the two
            // enums number their members differently.
            switch (objEditFlag)
            {
                case CEnumDefine.EEditFlag.Modified:
                    return DataObjectV711.Device.Common.CEnumDefine.EEditFlag.Modified;
                    break;
                case CEnumDefine.EEditFlag.Appended:
                    return DataObjectV711.Device.Common.CEnumDefine.EEditFlag.Appended;
                    break;
                case CEnumDefine.EEditFlag.Deleted:
                    return DataObjectV711.Device.Common.CEnumDefine.EEditFlag.Deleted;
                    break;
                case CEnumDefine.EEditFlag.Registered:
                    return DataObjectV711.Device.Common.CEnumDefine.EEditFlag.Registered;
                    break;
                case CEnumDefine.EEditFlag.NotRegistered:
                    return DataObjectV711.Device.Common.CEnumDefine.EEditFlag.NotRegistered;
                    break;
                case CEnumDefine.EEditFlag.OnError:
                    return DataObjectV711.Device.Common.CEnumDefine.EEditFlag.OnError;
                    break;
                case CEnumDefine.EEditFlag.OnErrorDuplicate:
                    return DataObjectV711.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate;
                break;
            }
            return retValue;
        }

    }

}
