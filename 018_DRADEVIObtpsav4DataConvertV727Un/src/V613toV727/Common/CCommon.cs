// Written from the V613toV79 copy of this class in DataConvertV79 (020), read as V7.27.
namespace DRADEVIO.bt.psa.v4.DataConvertV727.UnityToUnity.V613toV727.Common
{
    /// <summary>共通項目変換クラス</summary>
    public class CCommon
    {
        /// <summary>編集フラグをコンバートする</summary>
        /// <param name="objEditFlag">編集フラグ</param>
        public static DataObjectV727.Device.Common.CEnumDefine.EEditFlag GetEditFlag(DataObjectV613.Device.Common.CEnumDefine.EEditFlag objEditFlag)
        {

            // Holds the enum's default value, which is returned for any input that matches none of
            // the seven cases, such as a number cast to the V613 enum that has no named member.
            DataObjectV727.Device.Common.CEnumDefine.EEditFlag result = default(DataObjectV727.Device.Common.CEnumDefine.EEditFlag);

            // Each V613 flag maps to the V727 member of the same name, so the result does not
            // depend on the two enums having equal underlying numbers.
            switch (objEditFlag)
            {
                case DataObjectV613.Device.Common.CEnumDefine.EEditFlag.Modified:
                    return DataObjectV727.Device.Common.CEnumDefine.EEditFlag.Modified;
                    break;
                case DataObjectV613.Device.Common.CEnumDefine.EEditFlag.Appended:
                    return DataObjectV727.Device.Common.CEnumDefine.EEditFlag.Appended;
                    break;
                case DataObjectV613.Device.Common.CEnumDefine.EEditFlag.Deleted:
                    return DataObjectV727.Device.Common.CEnumDefine.EEditFlag.Deleted;
                    break;
                case DataObjectV613.Device.Common.CEnumDefine.EEditFlag.Registered:
                    return DataObjectV727.Device.Common.CEnumDefine.EEditFlag.Registered;
                    break;
                case DataObjectV613.Device.Common.CEnumDefine.EEditFlag.NotRegistered:
                    return DataObjectV727.Device.Common.CEnumDefine.EEditFlag.NotRegistered;
                    break;
                case DataObjectV613.Device.Common.CEnumDefine.EEditFlag.OnError:
                    return DataObjectV727.Device.Common.CEnumDefine.EEditFlag.OnError;
                    break;
                case DataObjectV613.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate:
                    return DataObjectV727.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate;
                break;
            }
            // Reached only when no case matched, since every case returns directly.
            return result;

        }

    }
}
