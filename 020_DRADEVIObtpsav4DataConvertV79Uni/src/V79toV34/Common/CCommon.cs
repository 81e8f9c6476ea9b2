
/*
 * Translates an edit flag from the V79 enum to the V34 enum by numeric value, so both enums must
 * share the numbering 0 to 6. The class holds no state, and CTrack.ConvertItem calls GetEditFlag
 * to carry each converted item's edit state across.
 */
namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V79toV34.Common
{
    using V34 = DRADEVIO.bt.psa.v4.DataObjectV34;
    using V79 = DRADEVIO.bt.psa.v4.DataObjectV79;

    public class CCommon
    {

        /// <summary>
        /// Maps the values 0 to 6 one-to-one by number. Any other value matches no case and returns
        /// the default value 0.
        /// </summary>
        public static V34.Device.Common.CEnumDefine.EEditFlag GetEditFlag(V79.Device.Common.CEnumDefine.EEditFlag objEditFlag)
        {
            // Starting from the default is needed because the switch has no default branch.
            // Without it the variable would be unassigned on the fall-through path, and the return
            // would not compile.
            V34.Device.Common.CEnumDefine.EEditFlag targetEditFlag = default(V34.Device.Common.CEnumDefine.EEditFlag);
            switch (objEditFlag)
            {
                // A bare literal 0 needs no cast because C# converts the constant 0 implicitly to
                // any enum type. Every other case and assignment must cast its number explicitly,
                // as the lines below do.
                case 0:
                targetEditFlag = 0;
                    break;
                case (DRADEVIO.bt.psa.v4.DataObjectV79.Device.Common.CEnumDefine.EEditFlag)1:
                targetEditFlag = (DRADEVIO.bt.psa.v4.DataObjectV34.Device.Common.CEnumDefine.EEditFlag)1;
                    break;
                case (DRADEVIO.bt.psa.v4.DataObjectV79.Device.Common.CEnumDefine.EEditFlag)2:
                targetEditFlag = (DRADEVIO.bt.psa.v4.DataObjectV34.Device.Common.CEnumDefine.EEditFlag)2;
                    break;
                case (DRADEVIO.bt.psa.v4.DataObjectV79.Device.Common.CEnumDefine.EEditFlag)3:
                targetEditFlag = (DRADEVIO.bt.psa.v4.DataObjectV34.Device.Common.CEnumDefine.EEditFlag)3;
                    break;
                case (DRADEVIO.bt.psa.v4.DataObjectV79.Device.Common.CEnumDefine.EEditFlag)4:
                targetEditFlag = (DRADEVIO.bt.psa.v4.DataObjectV34.Device.Common.CEnumDefine.EEditFlag)4;
                    break;
                case (DRADEVIO.bt.psa.v4.DataObjectV79.Device.Common.CEnumDefine.EEditFlag)5:
                targetEditFlag = (DRADEVIO.bt.psa.v4.DataObjectV34.Device.Common.CEnumDefine.EEditFlag)5;
                    break;
                case (DRADEVIO.bt.psa.v4.DataObjectV79.Device.Common.CEnumDefine.EEditFlag)6:
                targetEditFlag = (DRADEVIO.bt.psa.v4.DataObjectV34.Device.Common.CEnumDefine.EEditFlag)6;
                break;
            }
            return targetEditFlag;
        }

    }

}
