
/*
 * Converts V54 group-abbreviation records into V711 ones, either one at a time or as a whole
 * collection. The collection overload calls the single-item overload for each element in source
 * order, so the output keeps the input order. Each item gets its fields copied one by one, and its
 * edit flag is translated through CCommon.GetEditFlag.
 */
namespace DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V54toV711.Address
{
    public class CGroupAbbr
    {

        /// <summary>
        /// 投入されたコレクションの全アイテムを変換する。
        /// </summary>
        /// <param name="sourceList"></param>
        /// <returns></returns>
        /// <remarks></remarks>
        public static DataObjectV711.Device.Address.CGroupAbbrCollection Convert(DataObjectV54.Device.Address.CGroupAbbrCollection sourceList)
        {
            DataObjectV711.Device.Address.CGroupAbbrCollection result = new DataObjectV711.Device.Address.CGroupAbbrCollection();
            foreach (DataObjectV54.Device.Address.CGroupAbbr oldItem in sourceList)
            {
                // Adds exactly one converted item per source item, so an empty source gives an
                // empty collection.
                result.Add(Convert(oldItem));
            }

            return result;
        }

        /// <summary>
        /// 単一のアイテムを変換する。
        /// </summary>
        /// <param name="source"></param>
        /// <returns></returns>
        /// <remarks></remarks>
        public static DataObjectV711.Device.Address.CGroupAbbr Convert(DataObjectV54.Device.Address.CGroupAbbr source)
        {
            DataObjectV711.Device.Address.CGroupAbbr result = new DataObjectV711.Device.Address.CGroupAbbr();
            // Defaults are applied before the copy. Any field not assigned below keeps its V711
            // default.
            result.SetDefault(true);


                //単語番号
                result.GroupAbbrNo = source.GroupAbbrNo;
                //単語名
                result.Name = source.Name;

                result.SendGroup = source.SendGroup;

                // Builds a new V711 list and adds each abbreviation-number string in order, so the
                // result does not share the source's list object.
                result.AbbrNoList = new DataObjectV711.Device.Address.Parameter.CAbbrNoList();
                foreach (string item in source.AbbrNoList)
                {
                    result.AbbrNoList.Add(item);
                }

                result.Model = source.Model;

                //ReferLicence
                result.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo;
                result.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel;
                result.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence;


            //編集フラグの変換 2012/02/14
            result.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag);

            return result;
        }

    }
}
