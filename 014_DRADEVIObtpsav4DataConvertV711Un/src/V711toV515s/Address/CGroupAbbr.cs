

/*
 * Turns V711 group abbreviation entries into V515s ones. The list Convert makes a new collection
 * and passes each entry through the item Convert. The item Convert starts from a defaulted V515s
 * object, copies the fields one at a time, rebuilds the number list and maps the edit flag through
 * CCommon.GetEditFlag.
 */
namespace DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V711toV515s.Address
{
    using DO512 = DRADEVIO.bt.psa.v4.DataObjectV515s;
    using DO69 = DRADEVIO.bt.psa.v4.DataObjectV711;

    /// <summary>
    /// Converts group destinations from V711 to V515s. Each member is set explicitly.
    /// </summary>
    public class CGroupAbbr
    {

        /// <summary>リストを変換する</summary>
        /// <param name="sourceList">変換元リスト</param>
        /// <returns>変換後リスト</returns>
        /// <remarks></remarks>
        public static DO512.Device.Address.CGroupAbbrCollection Convert(DO69.Device.Address.CGroupAbbrCollection sourceList)
        {

            // Entries keep their source order; an empty source gives an empty collection, and a
            // null one makes the foreach throw.
            DO512.Device.Address.CGroupAbbrCollection destList = new DO512.Device.Address.CGroupAbbrCollection();

            foreach (DO69.Device.Address.CGroupAbbr source in sourceList)
            {

                destList.Add(Convert(source));

            }

            return destList;

        }

        /// <summary>項目を変換する</summary>
        /// <param name="source">変換元項目</param>
        /// <returns>変換後項目</returns>
        /// <remarks></remarks>
        public static DO512.Device.Address.CGroupAbbr Convert(DO69.Device.Address.CGroupAbbr source)
        {

            DO512.Device.Address.CGroupAbbr dest = default(DO512.Device.Address.CGroupAbbr);
            dest = new DO512.Device.Address.CGroupAbbr();
            // Defaults are set first so any member not copied below keeps its V515s default value.
            dest.SetDefault(true);
            dest.GroupAbbrNo = source.GroupAbbrNo;

            dest.Name = source.Name;
            dest.SendGroup = source.SendGroup;
            // A new list is filled string by string, so the result holds its own list object
            // rather than the source's.
            dest.AbbrNoList = new DO512.Device.Address.Parameter.CAbbrNoList();
            foreach (string strAbbrNo in source.AbbrNoList)
            {
                dest.AbbrNoList.Add(strAbbrNo);
            }
            dest.Model = source.Model;
            dest.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo;
            dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel;
            dest.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence;
            dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag);
            return dest;

        } //Convert

    } //CGroupAbbr
}
