// CAbbr.cs

using System.Windows.Forms;
using DRADEVIO.bt.psa.v2.DataObjectV23.Device;
using DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address;
using DA711toV30 = DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V711toV30.Address;
using TR30toV23 = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.Address;
using CAbbr_v22 = DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.CAbbr;


namespace DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V711toV23.Address
{
    using v4 = DRADEVIO.bt.psa.v4.DataObjectV711.Device.Address;
    using v3 = DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address;
    /// <summary>
    /// CConvertAbbr
    /// アブリビエイテッド情報をV23型に変換する
    /// </summary>
    public class CAbbr
    {
        #region (処理)アブリビエイテッド
        
        public static CAbbrCollection CreateCollection(v4.CAbbrCollection sourceList)
        {
            // Two-stage conversion: V7.11 to V3.0 first, then that intermediate list to V2.3. The
            // V3.0 list exists only for this call.
            return (TR30toV23.CAbbr.CreateCollection(DA711toV30.CAbbr.CreateCollection(sourceList)));
        }
        
        /// <summary>
        /// The source is first converted into a new V3.0 list, and the V3.0 to V2.3 converter then
        /// places its items into destList from intStartIndex. The int it returns is passed back
        /// unchanged.
        /// </summary>
        public static int MoveCollection(v4.CAbbrCollection sourceList, ref CAbbrCollection destList, int intStartIndex)
        {
            return (TR30toV23.CAbbr.MoveCollection(DA711toV30.CAbbr.CreateCollection(sourceList), ref destList, intStartIndex));
        }

        public static CAbbr_v22 ConvertItem(v4.CAbbr source, ref CAbbr_v22 dest)
        {
            // Null here lets the V7.11 to V3.0 step supply its own intermediate object, which is
            // dropped once the V2.3 result is built.
            v3.CAbbr oTmpAbbr = null;
            return (TR30toV23.CAbbr.ConvertItem(DA711toV30.CAbbr.ConvertItem(source, ref oTmpAbbr), ref dest));
        }

        #endregion
    }
}
