// Written from the V61toV77 copy of this class in DataConvertV77 (019), read as V7.19.

namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V61toV719.Common
{
    public class CCommon
    {
        /// <summary>
        /// V6.1の編集情報からV7.4の編集情報に変換する
        /// </summary>
        /// <param name="objEditFlag"></param>
        /// <returns></returns>
        /// <remarks></remarks>
        public static DataObjectV719.Device.Common.CEnumDefine.EEditFlag GetEditFlag(DataObjectV61.Device.Common.CEnumDefine.EEditFlag objEditFlag)
        {
            // Each V61 edit flag maps to the V719 member of the same name. A value not listed here
            // falls out of the Select, and the function then returns the V719 enum's zero value. So
            // any further V61 member needs its own Case here.
            switch (objEditFlag)
            {
                case DataObjectV61.Device.Common.CEnumDefine.EEditFlag.Modified:
                    return DataObjectV719.Device.Common.CEnumDefine.EEditFlag.Modified;
                    break;
                case DataObjectV61.Device.Common.CEnumDefine.EEditFlag.Appended:
                    return DataObjectV719.Device.Common.CEnumDefine.EEditFlag.Appended;
                    break;
                case DataObjectV61.Device.Common.CEnumDefine.EEditFlag.Deleted:
                    return DataObjectV719.Device.Common.CEnumDefine.EEditFlag.Deleted;
                    break;
                case DataObjectV61.Device.Common.CEnumDefine.EEditFlag.Registered:
                    return DataObjectV719.Device.Common.CEnumDefine.EEditFlag.Registered;
                    break;
                case DataObjectV61.Device.Common.CEnumDefine.EEditFlag.NotRegistered:
                    return DataObjectV719.Device.Common.CEnumDefine.EEditFlag.NotRegistered;
                    break;
                case DataObjectV61.Device.Common.CEnumDefine.EEditFlag.OnError:
                    return DataObjectV719.Device.Common.CEnumDefine.EEditFlag.OnError;
                    break;
                case DataObjectV61.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate:
                    return DataObjectV719.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate;
                break;
            }
            return default(DataObjectV719.Device.Common.CEnumDefine.EEditFlag);
        }
    }
}
