
/*
 * Copies V613 program-key address entries into new V711 objects, one per source entry in source
 * order. Each item gets the V711 defaults, then a reflection-based property-to-property transfer
 * from the source, then an edit flag mapped from the source flag.
 */
namespace DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V613toV711.Address
{
    /// <summary>
    /// アドレス帳(プログラムキー)の設定値をコピー
    /// </summary>
    /// <remarks></remarks>
    public class CProgramKey
    {


        /// <summary>
        /// アドレス帳(プログラムキー)のリストをコピー
        /// </summary>
        /// <remarks></remarks>
        public static DRADEVIO.bt.psa.v4.DataObjectV711.Device.Address.CProgramKeyCollection Convert(DRADEVIO.bt.psa.v4.DataObjectV613.Device.Address.CProgramKeyCollection sourceList)
        {
            DRADEVIO.bt.psa.v4.DataObjectV711.Device.Address.CProgramKeyCollection destList = new DRADEVIO.bt.psa.v4.DataObjectV711.Device.Address.CProgramKeyCollection();
            foreach (DataObjectV613.Device.Address.CProgramKey item in sourceList)
            {
                destList.Add(Convert(item));
            }
            return destList;
        }

        /// <summary>
        /// アドレス帳(プログラムキー)項目をコピー
        /// </summary>
        /// <remarks></remarks>
        public static DRADEVIO.bt.psa.v4.DataObjectV711.Device.Address.CProgramKey Convert(DRADEVIO.bt.psa.v4.DataObjectV613.Device.Address.CProgramKey source)
        {
            DRADEVIO.bt.psa.v4.DataObjectV711.Device.Address.CProgramKey dest = new DRADEVIO.bt.psa.v4.DataObjectV711.Device.Address.CProgramKey();
            dest.SetDefault(true);
            { object refObj = dest; CTransferByReflection.Transfer(source, ref refObj, CTransferByReflection.CopyMethod.PropToProp); }
            // The edit flag is set after the transfer, so the mapped value replaces any value the
            // transfer copied into it.
            dest.EditFlag = DataConvertV711.UnityToUnity.V613toV711.Common.CCommon.GetEditFlag(source.EditFlag);

            return dest;
        }

    }
}
