/*
 * Converts V401 group-abbreviation data into the V79 model. The collection overload builds a new
 * V79 collection and passes each source item, in source order, to the single-item overload. That
 * overload starts from SetDefault(true), then copies the number, name, send group, model and
 * reference-licence fields. It rebuilds the abbreviation-number list one string at a time and maps
 * the edit flag through Common.CCommon.GetEditFlag. The source objects are only read.
 */
namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V401toV79.Address
{

    /// <summary>
    /// グルーブ情報変換クラス
    /// </summary>
    /// <remarks></remarks>
    public class CGroupAbbr
    {

        /// <summary>
        /// 代入関数
        /// </summary>
        /// <param name="sourceList">変換元グルーブリスト</param>
        /// <returns>変換後グルーブリスト</returns>
        /// <remarks></remarks>
        public static DataObjectV79.Device.Address.CGroupAbbrCollection Convert(DataObjectV401.Device.Address.CGroupAbbrCollection sourceList)
        {
            DataObjectV79.Device.Address.CGroupAbbrCollection destGroupAbbr = default(DataObjectV79.Device.Address.CGroupAbbrCollection);

            destGroupAbbr = new DataObjectV79.Device.Address.CGroupAbbrCollection();

            // An empty source list gives an empty collection, and a null list throws when the
            // foreach enumerates it.
            foreach (DataObjectV401.Device.Address.CGroupAbbr sourceSubItem in sourceList)
            {
                destGroupAbbr.Add(Convert(sourceSubItem));
            }

            return destGroupAbbr;
        }

        /// <summary>
        /// 代入関数
        /// </summary>
        /// <param name="source">変換元グルーブ情報</param>
        /// <returns>変換後グルーブ情報</returns>
        /// <remarks></remarks>
        public static DataObjectV79.Device.Address.CGroupAbbr Convert(DataObjectV401.Device.Address.CGroupAbbr source)
        {
            DataObjectV79.Device.Address.CGroupAbbr destGroupAbbr = default(DataObjectV79.Device.Address.CGroupAbbr);

            destGroupAbbr = new DataObjectV79.Device.Address.CGroupAbbr();

            // This runs before the copies below, so every field assigned afterwards ends with the
            // source value, whatever SetDefault put there.
            destGroupAbbr.SetDefault(true);
            destGroupAbbr.GroupAbbrNo = source.GroupAbbrNo;
            destGroupAbbr.Name = source.Name;
            destGroupAbbr.SendGroup = source.SendGroup;

            // A new list is assigned, so the source strings are appended to an empty list rather
            // than to anything SetDefault may have placed there.
            destGroupAbbr.AbbrNoList = new DataObjectV79.Device.Address.Parameter.CAbbrNoList();

            foreach (string tmpItem in source.AbbrNoList)
            {
                destGroupAbbr.AbbrNoList.Add(tmpItem);
            }

            destGroupAbbr.Model = source.Model;

            //2012/01/13 Add Start
            //モデルＣの更新に伴うバージョン変換時の対応
            destGroupAbbr.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo;
            //2012/01/13 Add End
            destGroupAbbr.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel;
            destGroupAbbr.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence;

            destGroupAbbr.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag);
            return destGroupAbbr;
        }

    }
}
