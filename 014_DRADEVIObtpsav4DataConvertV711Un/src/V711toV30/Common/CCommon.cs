using dataObjectV30 = DRADEVIO.bt.psa.v3.DataObjectV30;
using DRADEVIO.bt.psa.v4.DataObjectV711.Device.Common;

namespace DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V711toV30.Common
{
    public class CCommon
    {
        public static dataObjectV30.Device.Common.CEnumDefine.EEditFlag GetEditFlag(DRADEVIO.bt.psa.v4.DataObjectV711.Device.Common.CEnumDefine.EEditFlag objEditFlag)
        {
            // Maps each edit flag to the value of the same name. Any value not listed here falls
            // back to Original, so the entry is treated as unchanged.
            switch (objEditFlag)
            {
                case DRADEVIO.bt.psa.v4.DataObjectV711.Device.Common.CEnumDefine.EEditFlag.Change:
                    return DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Change;
                case DRADEVIO.bt.psa.v4.DataObjectV711.Device.Common.CEnumDefine.EEditFlag.Nothing:
                    return DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Nothing;
                    //AdminToolのみにアップデートは存在するが、HybridDataEditorには存在しない機能のためここから先は処理自体行われない
                    //ただし、IsExecuteClearCounterの部分でNewにしてくるので1ユーザーでも変更したり行を追加したらそのユーザーを通常のアップデートとして扱う
                case DRADEVIO.bt.psa.v4.DataObjectV711.Device.Common.CEnumDefine.EEditFlag.New:
                    return DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.New;
                case DRADEVIO.bt.psa.v4.DataObjectV711.Device.Common.CEnumDefine.EEditFlag.Original:
                    return DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Original;
                case DRADEVIO.bt.psa.v4.DataObjectV711.Device.Common.CEnumDefine.EEditFlag.Delete:
                    return DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Delete;
                case DRADEVIO.bt.psa.v4.DataObjectV711.Device.Common.CEnumDefine.EEditFlag.AdminNew:
                    return DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.AdminNew;
                case DRADEVIO.bt.psa.v4.DataObjectV711.Device.Common.CEnumDefine.EEditFlag.AdminUpdate:
                    return DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.AdminUpdate;

                default:
                    return DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Original;
            }
        }
    }
}
