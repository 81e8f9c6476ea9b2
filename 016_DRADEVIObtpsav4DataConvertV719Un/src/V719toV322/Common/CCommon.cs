// Written from the V79toV322 copy of this class in DataConvertV79 (020), read as V7.19.
namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V719toV322.Common
{
    /// <summary>
    /// Maps edit flags from the V719 data objects to the V322 ones. It holds no state, so its one
    /// static method can be called in any order.
    /// </summary>
    public class CCommon
    {

        /// <summary>
        /// 編集フラグをV74用からV322用の編集フラグに変換します。
        /// </summary>
        /// <param name="objEditFlag">編集フラグ</param>
        /// <returns>編集フラグ</returns>
        /// <remarks>V74からV322の編集フラグ変換で、日付関連のValueは使用しないため</remarks>
        public static DRADEVIO.bt.psa.v4.DataObjectV322.Device.Common.CEnumDefine.EEditFlag GetEditFlag(DRADEVIO.bt.psa.v4.DataObjectV719.Device.Common.CEnumDefine.EEditFlag objEditFlag)
        {
            // This result is never assigned, so it keeps the default value, 0 of the V322 enum.
            DRADEVIO.bt.psa.v4.DataObjectV322.Device.Common.CEnumDefine.EEditFlag outEditFlag = default(DRADEVIO.bt.psa.v4.DataObjectV322.Device.Common.CEnumDefine.EEditFlag);
            // Each of the seven listed flags returns the V322 member with the same name. Any other
            // V719 value falls through the switch and gets the default 0 value instead of a
            // matching member.
            switch (objEditFlag)
            {
                case DataObjectV719.Device.Common.CEnumDefine.EEditFlag.Modified:
                    return DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Modified;
                    break;
                case DataObjectV719.Device.Common.CEnumDefine.EEditFlag.Appended:
                    return DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Appended;
                    break;
                case DataObjectV719.Device.Common.CEnumDefine.EEditFlag.Deleted:
                    return DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Deleted;
                    break;
                case DataObjectV719.Device.Common.CEnumDefine.EEditFlag.Registered:
                    return DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Registered;
                    break;
                case DataObjectV719.Device.Common.CEnumDefine.EEditFlag.NotRegistered:
                    return DataObjectV322.Device.Common.CEnumDefine.EEditFlag.NotRegistered;
                    break;
                case DataObjectV719.Device.Common.CEnumDefine.EEditFlag.OnError:
                    return DataObjectV322.Device.Common.CEnumDefine.EEditFlag.OnError;
                    break;
                case DataObjectV719.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate:
                    return DataObjectV322.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate;
                break;
            }

            return outEditFlag;
        }

    }
}
