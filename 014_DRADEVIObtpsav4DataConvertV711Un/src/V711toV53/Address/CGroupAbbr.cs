
/*
 * Converts V711 group abbreviation entries to the V53 model, either a whole collection or one
 * entry at a time. The collection overload creates a new V53 collection and adds one converted
 * entry per source entry, in order. The single-entry overload starts from defaults, copies the
 * shared fields and maps the edit flag with CCommon.GetEditFlag.
 */
namespace DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V711toV53.Address
{
    using DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V711toV53.Common;


    public class CGroupAbbr
    {

        /// <summary>
        /// 情報(小)設定をUnity用に変換する
        /// </summary>
        /// <param name="sourceList">取り込み元</param>
        /// <returns></returns>
        public static DataObjectV53.Device.Address.CGroupAbbrCollection Convert(DataObjectV711.Device.Address.CGroupAbbrCollection sourceList)
        {

            DataObjectV53.Device.Address.CGroupAbbrCollection dest = new DataObjectV53.Device.Address.CGroupAbbrCollection();

            foreach (DataObjectV711.Device.Address.CGroupAbbr it in sourceList)
            {
                dest.Add(Convert(it));
            }

            return dest;

        }

        /// <summary>
        /// 個別変換
        /// </summary>
        /// <param name="source"></param>
        /// <returns></returns>
        public static DataObjectV53.Device.Address.CGroupAbbr Convert(DataObjectV711.Device.Address.CGroupAbbr source)
        {

            // SetDefault(true) runs before copying, so fields with no V711 counterpart keep their
            // default values.
            DataObjectV53.Device.Address.CGroupAbbr dest = new DataObjectV53.Device.Address.CGroupAbbr();
            //defaultをセットする
            dest.SetDefault(true);

            // 共通項目をコピーする
            dest.GroupAbbrNo = source.GroupAbbrNo;
            dest.Name = source.Name;
            dest.SendGroup = source.SendGroup;

            // AbbrNoList is rebuilt as a new list holding the same strings in the same order, so
            // dest does not share the source's list object.
            dest.AbbrNoList = new DataObjectV53.Device.Address.Parameter.CAbbrNoList();
            foreach (string it in source.AbbrNoList)
            {
                dest.AbbrNoList.Add(it);
            }

            dest.Model = source.Model;
            dest.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo;
            dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel;
            // The edit flag is mapped by value: V711 values 0 to 2 become Deleted and 3 to 6
            // become Appended.
            dest.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence;
            //変更フラグをコピー
            dest.EditFlag = CCommon.GetEditFlag(source.EditFlag);

            return dest;

        }

    }

}
