/*
 * Converts V53 group abbreviation entries into V727 entries. The collection overload converts
 * every source entry in order, with no filtering. The item overload starts from a defaulted object
 * and copies the number, name, send group, member abbreviation numbers, model, all three
 * refer-licence fields and the mapped edit flag by hand.
 */
namespace DRADEVIO.bt.psa.v4.DataConvertV727.UnityToUnity.V53toV727.Address
{
    #region CGroupAbbr
    /// <summary>
    /// CGroupAbbrのコンバートクラス
    /// </summary>
	public class CGroupAbbr
	{
        public static DataObjectV727.Device.Address.CGroupAbbrCollection Convert(
            DataObjectV53.Device.Address.CGroupAbbrCollection sourceList)
        {            
            DataObjectV727.Device.Address.CGroupAbbrCollection destList =
                new DataObjectV727.Device.Address.CGroupAbbrCollection();

            foreach (DataObjectV53.Device.Address.CGroupAbbr source in sourceList)
            {
                destList.Add(Convert(source));
            }
            return destList;
        }

        public static DataObjectV727.Device.Address.CGroupAbbr Convert(
            DataObjectV53.Device.Address.CGroupAbbr source)
        {
            DataObjectV727.Device.Address.CGroupAbbr dest = new DataObjectV727.Device.Address.CGroupAbbr();

            // Defaults come first, so any field not copied below keeps its default value.
            dest.SetDefault(true);
            #region Copy

            dest.GroupAbbrNo = source.GroupAbbrNo;
            dest.Name = source.Name;
            dest.SendGroup = source.SendGroup;

            // A new list is built and filled item by item in source order, so the result does not
            // share the source list. source.AbbrNoList must be non-null.
            dest.AbbrNoList = new DataObjectV727.Device.Address.Parameter.CAbbrNoList();
            foreach (string item in source.AbbrNoList)
            {
                dest.AbbrNoList.Add(item);
            }

            dest.Model = source.Model;
            // All three licence fields come from the source here, and the existing ReferLicence on
            // the defaulted object is filled rather than replaced.
            dest.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo;
            dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel;
            dest.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence;
            dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag);
            #endregion Copy
            return dest;
        }
	}
    #endregion
}
