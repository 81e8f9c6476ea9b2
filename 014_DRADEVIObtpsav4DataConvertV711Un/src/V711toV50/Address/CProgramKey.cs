/*
 * Converts V711 program key entries to V50, list by list in source order with no filtering. Each
 * entry is built from SetDefault values and then filled by a reflection transfer.
 */
namespace DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V711toV50.Address
{
    using DRADEVIO.bt.psa.v4.DataObjectV50.Device.Address;

    ///ProgramKeyクラスデータベース登録用
    public class CProgramKey
    {
        #region == Convert ==
        /// V50のアドレス帳プログラムキー情報Listに変換する
        /// V711のアドレス帳プログラムキー情報List
        /// 変換後のV50のアドレス帳プログラムキー情報List
        public static CProgramKeyCollection Convert(DRADEVIO.bt.psa.v4.DataObjectV711.Device.Address.CProgramKeyCollection sourceList)
        {
            // An empty source gives an empty list; a null one throws at the foreach.
            CProgramKeyCollection retList = new CProgramKeyCollection();
            foreach (DRADEVIO.bt.psa.v4.DataObjectV711.Device.Address.CProgramKey source in sourceList)
            {
                retList.Add(Convert(source));
            }
            return retList;
        }
        #endregion

        #region == Convert ==
        /// V50のアドレス帳プログラムキー情報インスタンスに変換する
        /// ソースのV711のアドレス帳プログラムキー情報インスタンス
        /// 変換後のV50のアドレス帳プログラムキー情報インスタンス
        public static DRADEVIO.bt.psa.v4.DataObjectV50.Device.Address.CProgramKey Convert(DRADEVIO.bt.psa.v4.DataObjectV711.Device.Address.CProgramKey source)
        {
            // プログラムキー実体の作成
            DRADEVIO.bt.psa.v4.DataObjectV50.Device.Address.CProgramKey dest = new DRADEVIO.bt.psa.v4.DataObjectV50.Device.Address.CProgramKey();

            // 現在のデフォルト値で初期化
            dest.SetDefault(true);

            // 現時点では6716に6630のデータが解釈されない件は無視
            object detObj = dest;
            // The transfer writes over the defaults, so destination members it does not set keep
            // them. EditFlag is assigned afterwards, so the GetEditFlag mapping replaces whatever
            // the transfer put there.
            CTransferByReflection.Transfer(source, ref detObj, CTransferByReflection.CopyMethod.FieldToProp);
            // EditFlagの変換
            dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag);

            return dest;
        }
        #endregion

    }
}
