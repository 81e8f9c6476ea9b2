// Written from the V61toV79 copy of this class in DataConvertV79 (020), read as V7.27.

namespace DRADEVIO.bt.psa.v4.DataConvertV727.UnityToUnity.V61toV727.Common
{
    /// <summary>
    /// Maps V61 edit flags to the V727 flag of the same name.
    /// </summary>
    public class CCommon
    {
        /// <summary>
        /// V6.1の編集情報からV7.4の編集情報に変換する
        /// </summary>
        /// <param name="objEditFlag"></param>
        /// <returns></returns>
        /// <remarks></remarks>
        public static DataObjectV727.Device.Common.CEnumDefine.EEditFlag GetEditFlag(DataObjectV61.Device.Common.CEnumDefine.EEditFlag objEditFlag)
        {
            // Each of the seven named flags maps one to one to its V727 namesake; for example,
            // Deleted maps to Deleted.
            switch (objEditFlag)
            {
                case DataObjectV61.Device.Common.CEnumDefine.EEditFlag.Modified:
                    return DataObjectV727.Device.Common.CEnumDefine.EEditFlag.Modified;
                    break;
                case DataObjectV61.Device.Common.CEnumDefine.EEditFlag.Appended:
                    return DataObjectV727.Device.Common.CEnumDefine.EEditFlag.Appended;
                    break;
                case DataObjectV61.Device.Common.CEnumDefine.EEditFlag.Deleted:
                    return DataObjectV727.Device.Common.CEnumDefine.EEditFlag.Deleted;
                    break;
                case DataObjectV61.Device.Common.CEnumDefine.EEditFlag.Registered:
                    return DataObjectV727.Device.Common.CEnumDefine.EEditFlag.Registered;
                    break;
                case DataObjectV61.Device.Common.CEnumDefine.EEditFlag.NotRegistered:
                    return DataObjectV727.Device.Common.CEnumDefine.EEditFlag.NotRegistered;
                    break;
                case DataObjectV61.Device.Common.CEnumDefine.EEditFlag.OnError:
                    return DataObjectV727.Device.Common.CEnumDefine.EEditFlag.OnError;
                    break;
                case DataObjectV61.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate:
                    return DataObjectV727.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate;
                break;
            }
            // Any value outside the seven cases falls through to default(EEditFlag), the zero
            // value of the V727 enum. An unmapped V61 flag therefore raises no error and returns
            // whichever member has value zero.
            return default(DataObjectV727.Device.Common.CEnumDefine.EEditFlag);
        }
    }
}
