/*
 * Converts V67 group address book entries into V79 ones, creating one new object per source entry
 * in source order. Each entry is first defaulted and then filled by explicit assignments, with the
 * edit flag mapped through CCommon.GetEditFlag last.
 */
using DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V67toV79.Common;
using DRADEVIO.bt.psa.v4.DataObjectV79.Device.Address;
using DRADEVIO.bt.psa.v4.DataObjectV79.Device.Address.Parameter;
using DRADEVIO.bt.psa.v4.DataObjectV79.Device.Common;

namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V67toV79.Address
{
    /// <summary>
    /// グループアドレス帳アベイラブルを変換する
    /// </summary>
    public class CGroupAbbr
    {
        /// <summary>
        /// 指定されたグループアドレス帳アベイラブルコレクションを変換する
        /// </summary>
        /// <param name="sourceList">変換元のグループアドレス帳アベイラブルコレクション</param>
        /// <returns>変換されたグループアドレス帳アベイラブルコレクション</returns>
        public static CGroupAbbrCollection Convert(DataObjectV67.Device.Address.CGroupAbbrCollection sourceList)
        {
            // A null sourceList throws when enumerated; no entry is filtered out.
            CGroupAbbrCollection destList = new CGroupAbbrCollection();

            foreach (DataObjectV67.Device.Address.CGroupAbbr source in sourceList)
            {
                destList.Add(Convert(source));
            }
            
            return destList;
        }

        /// <summary>
        /// 指定されたグループアドレス帳アベイラブルを変換する
        /// </summary>
        /// <param name="source">変換元のグループアドレス帳アベイラブル</param>
        /// <returns>変換されたグループアドレス帳アベイラブル</returns>
        public static DataObjectV79.Device.Address.CGroupAbbr Convert(DataObjectV67.Device.Address.CGroupAbbr source)
        {
            DataObjectV79.Device.Address.CGroupAbbr dest = new DataObjectV79.Device.Address.CGroupAbbr();
            // Runs before the copies so fields not assigned below keep their defaults; it must
            // also leave ReferLicence non-null, because that object's members are written without
            // creating it.
            dest.SetDefault(true);

            dest.GroupAbbrNo = source.GroupAbbrNo;
            dest.Name = source.Name;
            dest.SendGroup = source.SendGroup;

            // The member list is rebuilt as a new CAbbrNoList, so the result does not share the
            // source's list; entries are copied in order, duplicates included.
            dest.AbbrNoList = new CAbbrNoList();
            foreach (string s in source.AbbrNoList)
            { 
                dest.AbbrNoList.Add(s);
            }

            dest.Model = source.Model;

            // Unlike CAbbr.ConvertItem, all three reference licence values come from the source.
            dest.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo;
            dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel;
            dest.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence;

            //編集フラグをV7.9⇔V7.6を比較して、場合に応じて変更
            dest.EditFlag = CCommon.GetEditFlag((DataObjectV67.Device.Common.CEnumDefine.EEditFlag)source.EditFlag);

            return dest;
        }

    }
}
