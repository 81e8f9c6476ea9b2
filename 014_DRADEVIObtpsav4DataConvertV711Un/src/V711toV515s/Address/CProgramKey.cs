
/*
 * Turns V711 program key entries into V515s ones. The list Convert builds a new collection, in
 * source order, from the item Convert. The item Convert defaults a new V515s object, fills it by a
 * property-to-property reflection transfer and then sets the edit flag through
 * CCommon.GetEditFlag.
 */
namespace DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V711toV515s.Address
{
    using DO512 = DRADEVIO.bt.psa.v4.DataObjectV515s;
    using DO69 = DRADEVIO.bt.psa.v4.DataObjectV711;

    /// <summary>
    /// Converts program keys from V711 to V515s. Copying is by reflection.
    /// </summary>
    public class CProgramKey
    {

        /// <summary>リストを変換する</summary>
        /// <param name="sourceList">変換元リスト</param>
        /// <returns>変換後リスト</returns>
        /// <remarks></remarks>
        public static DO512.Device.Address.CProgramKeyCollection Convert(DO69.Device.Address.CProgramKeyCollection sourceList)
        {

            DO512.Device.Address.CProgramKeyCollection destList = new DO512.Device.Address.CProgramKeyCollection();

            foreach (DO69.Device.Address.CProgramKey source in sourceList)
            {
                destList.Add(Convert(source));
            }

            return destList;

        }

        /// <summary>項目を変換する</summary>
        /// <param name="source">変換元項目</param>
        /// <returns>変換後項目</returns>
        /// <remarks></remarks>
        public static DO512.Device.Address.CProgramKey Convert(DO69.Device.Address.CProgramKey source)
        {

            DO512.Device.Address.CProgramKey dest = default(DO512.Device.Address.CProgramKey);
            dest = new DO512.Device.Address.CProgramKey();
            dest.SetDefault(true);
            { object refObj = dest; CTransferByReflection.Transfer(source, ref refObj, CTransferByReflection.CopyMethod.PropToProp); }

            // This is set after the reflection transfer so the mapped flag is the value that
            // stays. The transfer works on refObj, while dest still points at the object made
            // above, so only changes to that object reach the result.
            dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag);

            return dest;

        }

    }
}
