/*
 * Converts program key entries from the v7.19 data objects to v4.0 ones, each source entry giving
 * one destination entry in the same order. Each entry starts from a defaulted v4.0 object and is
 * filled by CTransferByReflection.Transfer. It then gets its edit flag from CCommon.GetEditFlag.
 */
using System;

namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V719toV40.Address
{
    public class CProgramKey
    {
        public CProgramKey()
        {
            // no code
        }

        #region 機器情報 -> ソフト情報 設定データ登録

        public static DRADEVIO.bt.psa.v4.DataObjectV40.Device.Address.CProgramKeyCollection Convert(
            DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CProgramKeyCollection sourceList)
        {
            DRADEVIO.bt.psa.v4.DataObjectV40.Device.Address.CProgramKeyCollection destList = new v4.DataObjectV40.Device.Address.CProgramKeyCollection();

            foreach (v4.DataObjectV719.Device.Address.CProgramKey source in sourceList)
            {
                destList.Add(Convert(source));
            }
            return destList;
        }

        public static DRADEVIO.bt.psa.v4.DataObjectV40.Device.Address.CProgramKey Convert(DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CProgramKey source)
        {
            DRADEVIO.bt.psa.v4.DataObjectV40.Device.Address.CProgramKey dest = new DRADEVIO.bt.psa.v4.DataObjectV40.Device.Address.CProgramKey();

            dest.SetDefault(true);

            // Transfer needs a ref object, so dest is passed through an object variable. The edit
            // flag is assigned afterwards, so GetEditFlag's value replaces whatever the copy put
            // there.
            object objDest = dest;
            CTransferByReflection.Transfer(source, ref objDest, CTransferByReflection.CopyMethod.FieldToProp);

            // 編集フラグを設定
            dest.EditFlag = V719toV40.Common.CCommon.GetEditFlag(source.EditFlag);

            return dest;
        }
        #endregion
	}
}
