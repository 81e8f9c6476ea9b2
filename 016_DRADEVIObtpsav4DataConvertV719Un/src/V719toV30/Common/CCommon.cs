// Written from the V722toV30 copy of this class in DataConvertV722 (017), read as V7.19.
using dataObjectV30 = DRADEVIO.bt.psa.v3.DataObjectV30;
using DRADEVIO.bt.psa.v4.DataObjectV719.Device.Common;

namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V719toV30.Common
{
    public class CCommon
    {
        public static dataObjectV30.Device.Common.CEnumDefine.EEditFlag GetEditFlag(DRADEVIO.bt.psa.v4.DataObjectV719.Device.Common.CEnumDefine.EEditFlag objEditFlag)
        {
            // Maps each edit flag to the value of the same name. Any value not listed here falls
            // back to Registered, so the entry is treated as unchanged.
            switch (objEditFlag)
            {
                case DRADEVIO.bt.psa.v4.DataObjectV719.Device.Common.CEnumDefine.EEditFlag.Modified:
                    return DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Modified;
                case DRADEVIO.bt.psa.v4.DataObjectV719.Device.Common.CEnumDefine.EEditFlag.Registered:
                    return DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Registered;
                    //AdminToolのみにアップデートは存在するが、HybridDataEditorには存在しない機能のためここから先は処理自体行われない
                    //ただし、IsExecuteClearCounterの部分でNewにしてくるので1ユーザーでも変更したり行を追加したらそのユーザーを通常のアップデートとして扱う
                case DRADEVIO.bt.psa.v4.DataObjectV719.Device.Common.CEnumDefine.EEditFlag.Appended:
                    return DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Appended;
                case DRADEVIO.bt.psa.v4.DataObjectV719.Device.Common.CEnumDefine.EEditFlag.Deleted:
                    return DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Deleted;

                default:
                    return DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Registered;
            }
        }
    }
}
