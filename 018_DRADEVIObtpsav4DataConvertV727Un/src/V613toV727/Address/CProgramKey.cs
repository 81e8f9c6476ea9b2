/*
 * Converts V613 program-key entries to V727 ones, either as a whole collection in source order or
 * one at a time. Each entry starts from SetDefault(true), is filled through CTransferByReflection
 * in PropToField mode, and then gets its edit flag remapped.
 */
using V613 = DRADEVIO.bt.psa.v4.DataObjectV613.Device;
using V727 = DRADEVIO.bt.psa.v4.DataObjectV727.Device;
using DRADEVIO.bt.psa.v4.DataObjectV727.Device.Address;

namespace DRADEVIO.bt.psa.v4.DataConvertV727.UnityToUnity.V613toV727.Address
{
    public class CProgramKey
    {
        #region アドレス帳転記機能用

        /// <summary>V613  =>  V727への型強制変換リストの生成(アドレス帳のみ、アーカイブ中真を除く)</summary>
        /// <param name="sourceList">元のリスト</param>
        /// <returns>生成したリスト</returns>
        public static CProgramKeyCollection Convert(V613.Address.CProgramKeyCollection sourceList)
        {
            CProgramKeyCollection destList = new CProgramKeyCollection();

            foreach (V613.Address.CProgramKey dataSource in sourceList)
            {
                destList.Add(Convert(dataSource));
            }

            return destList;
        }

        /// <summary>V613  =>  V727への型強制変換リストの生成(アドレス帳のみ、アーカイブ中真を除く)</summary>
        /// <param name="sourceList">元のリスト</param>
        /// <returns>生成したリスト</returns>
        public static V727.Address.CProgramKey Convert(V613.Address.CProgramKey source)
        {
            V727.Address.CProgramKey dest = new V727.Address.CProgramKey();
            dest.SetDefault(true);

            // dest is returned rather than analyzeData, so the result relies on Transfer filling
            // the object it is handed. EditFlag is set afterwards, so it overrides any transferred
            // value.
            object analyzeData = dest;
            CTransferByReflection.Transfer(source, ref analyzeData, CTransferByReflection.CopyMethod.PropToField);

            dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag);

            return dest;
        }

        #endregion
    }
}
