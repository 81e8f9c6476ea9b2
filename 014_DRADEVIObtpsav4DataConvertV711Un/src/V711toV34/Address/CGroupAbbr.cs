/*
 * Converts V711 group abbreviation entries, one at a time or as a whole collection, into new V34
 * entries. The collection overload walks the source list and passes each element to the
 * single-item overload. That overload starts from a defaulted V34 object, copies the scalar
 * fields, rebuilds the number list and the referral licence fields, and maps the edit flag through
 * CCommon.GetEditFlag.
 */
namespace DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V711toV34.Address
{
    /// <summary>Convert class from Model. </summary>
    public class CGroupAbbr
    {

        public static DRADEVIO.bt.psa.v4.DataObjectV34.Device.Address.CGroupAbbrCollection Convert(DRADEVIO.bt.psa.v4.DataObjectV711.Device.Address.CGroupAbbrCollection sourceList)
        {

            DRADEVIO.bt.psa.v4.DataObjectV34.Device.Address.CGroupAbbrCollection destCollection = new DRADEVIO.bt.psa.v4.DataObjectV34.Device.Address.CGroupAbbrCollection();
            DRADEVIO.bt.psa.v4.DataObjectV711.Device.Address.CGroupAbbr item = default(DRADEVIO.bt.psa.v4.DataObjectV711.Device.Address.CGroupAbbr);

            foreach (var item_ in sourceList)
            {
                // Each element is cast to the V711 type, so an element of any other type throws
                // InvalidCastException. A null sourceList throws before any element is read.
                item = (DRADEVIO.bt.psa.v4.DataObjectV711.Device.Address.CGroupAbbr)item_;
                destCollection.Add(Convert(item));
            }

            return destCollection;
        }

        public static DRADEVIO.bt.psa.v4.DataObjectV34.Device.Address.CGroupAbbr Convert(DRADEVIO.bt.psa.v4.DataObjectV711.Device.Address.CGroupAbbr source)
        {

            DRADEVIO.bt.psa.v4.DataObjectV34.Device.Address.CGroupAbbr result = new DRADEVIO.bt.psa.v4.DataObjectV34.Device.Address.CGroupAbbr();

            // SetDefault runs before the copies so it cannot overwrite the copied values; fields
            // not copied below keep whatever it set.
            result.SetDefault(true);

            result.GroupAbbrNo = source.GroupAbbrNo;
            result.Name = source.Name;
            result.SendGroup = source.SendGroup;

            // A fresh list replaces the one on result, so the entries are exactly the source
            // numbers, in source order.
            result.AbbrNoList = new DRADEVIO.bt.psa.v4.DataObjectV34.Device.Address.Parameter.CAbbrNoList();
            string abbrItem = default(string);
            foreach (var abbrItem_ in source.AbbrNoList)
            {
                abbrItem = (string)abbrItem_;
                result.AbbrNoList.Add((string)abbrItem);
            }

            result.Model = source.Model;
            // ReferLicence is not created here, so it must already be non-null on both source and
            // result.
            result.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo;
            result.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel;
            result.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence;

            result.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag);

            return result;
        }
    }

}
