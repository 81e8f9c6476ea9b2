/*
 * Converts V422 program key entries to V727 ones. Each entry is default-initialised, filled from
 * the source by CTransferByReflection using PropToField, and then given an edit flag mapped
 * through CCommon.GetEditFlag.
 */
using System;
using CCommon = DRADEVIO.bt.psa.v4.DataConvertV727.UnityToUnity.V422toV727.Common.CCommon;

namespace DRADEVIO.bt.psa.v4.DataConvertV727.UnityToUnity.V422toV727.Address
{
    public class CProgramKey
    {
        /// <summary>
        /// Every source entry is kept, in order; a null source throws at the foreach.
        /// </summary>
        public static DRADEVIO.bt.psa.v4.DataObjectV727.Device.Address.CProgramKeyCollection Convert(DRADEVIO.bt.psa.v4.DataObjectV422.Device.Address.CProgramKeyCollection sourceList)
        {
            DRADEVIO.bt.psa.v4.DataObjectV727.Device.Address.CProgramKeyCollection destList = new DRADEVIO.bt.psa.v4.DataObjectV727.Device.Address.CProgramKeyCollection();

            foreach (DRADEVIO.bt.psa.v4.DataObjectV422.Device.Address.CProgramKey source in sourceList)
            {
                destList.Add(Convert(source));
            }

            return destList;
        }

        public static DRADEVIO.bt.psa.v4.DataObjectV727.Device.Address.CProgramKey Convert(DRADEVIO.bt.psa.v4.DataObjectV422.Device.Address.CProgramKey source)
        {
            DRADEVIO.bt.psa.v4.DataObjectV727.Device.Address.CProgramKey dest = new DRADEVIO.bt.psa.v4.DataObjectV727.Device.Address.CProgramKey();
            dest.SetDefault(true); //未设置部分赋遗

            object oDest = (object)dest;
            // The transfer runs after SetDefault, so its values win over the defaults, and the
            // EditFlag assignment below overrides whatever flag it copied.
            CTransferByReflection.Transfer(source, ref oDest, CTransferByReflection.CopyMethod.PropToField);

            //移婴轮ぐ巍Flag（にリセットを婴{す〉はNon_Record_Edit_Addに逵üする
            dest.EditFlag = CCommon.GetEditFlag(source.EditFlag);
            return dest;
        }
    }
}
