
/*
 * Copies V613 group-abbreviation address entries into new V711 objects. The collection overload
 * walks the source list in order and calls the item overload once per entry, so the result has the
 * same count and order. Each item gets the V711 defaults first and then the source values.
 */
namespace DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V613toV711.Address
{
    /// <summary>
    /// アドレス帳(グループ短縮)の設定値をコピー
    /// </summary>
    /// <remarks></remarks>
    public class CGroupAbbr
    {

        /// <summary>
        /// アドレス帳(グループ短縮)のリストをコピー
        /// </summary>
        /// <remarks></remarks>
        public static DRADEVIO.bt.psa.v4.DataObjectV711.Device.Address.CGroupAbbrCollection Convert(DRADEVIO.bt.psa.v4.DataObjectV613.Device.Address.CGroupAbbrCollection sourceList)
        {
            DRADEVIO.bt.psa.v4.DataObjectV711.Device.Address.CGroupAbbrCollection destList = new DRADEVIO.bt.psa.v4.DataObjectV711.Device.Address.CGroupAbbrCollection();
            foreach (DataObjectV613.Device.Address.CGroupAbbr item in sourceList)
            {
                destList.Add(Convert(item));
            }
            return destList;
        }

        /// <summary>
        /// アドレス帳(グループ短縮)項目をコピー
        /// </summary>
        /// <remarks></remarks>
        public static DRADEVIO.bt.psa.v4.DataObjectV711.Device.Address.CGroupAbbr Convert(DRADEVIO.bt.psa.v4.DataObjectV613.Device.Address.CGroupAbbr source)
        {
            DRADEVIO.bt.psa.v4.DataObjectV711.Device.Address.CGroupAbbr dest = new DRADEVIO.bt.psa.v4.DataObjectV711.Device.Address.CGroupAbbr();
            // SetDefault runs before the copies, so any value it sets on a property assigned below
            // is overwritten by the source value.
            dest.SetDefault(true);
            dest.GroupAbbrNo = source.GroupAbbrNo;
            dest.Name = source.Name;
            dest.SendGroup = source.SendGroup;
            // A new list is filled string by string, so the V711 entry does not share the V613
            // list object; an empty source list gives an empty list.
            dest.AbbrNoList = new DRADEVIO.bt.psa.v4.DataObjectV711.Device.Address.Parameter.CAbbrNoList();
            foreach (string no in source.AbbrNoList)
            {
                dest.AbbrNoList.Add(no);
            }
            dest.Model = source.Model;

            // Only these three licence fields are copied, into the ReferLicence object dest
            // already holds, so that object must be non-null here.
            dest.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo;
            dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel;
            dest.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence;

            dest.EditFlag = DataConvertV711.UnityToUnity.V613toV711.Common.CCommon.GetEditFlag(source.EditFlag);


            return dest;

        }
    }
}
