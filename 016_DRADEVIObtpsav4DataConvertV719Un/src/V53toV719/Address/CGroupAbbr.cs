// Written from the V53toV79 copy of this class in DataConvertV79 (020), read as V7.19.
using DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address;
using DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.Parameter;
using V53 = DRADEVIO.bt.psa.v4.DataObjectV53.Device;
using V719 = DRADEVIO.bt.psa.v4.DataObjectV719.Device;

namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V53toV719.Address
{
    /// <summary>
    /// Converts V53 group address entries into V719 entries by copying each field explicitly.
    /// </summary>
    public class CGroupAbbr
    {
        /// <summary>
        /// 単属性列の変換
        /// </summary>
        /// <param name="sourceList"></param>
        /// <returns></returns>
        public static CGroupAbbrCollection Convert(V53.Address.CGroupAbbrCollection sourceList)
        {
            CGroupAbbrCollection destList = new CGroupAbbrCollection();

            foreach (V53.Address.CGroupAbbr source in sourceList)
            {
                destList.Add(Convert(source));
            }

            return destList;
        }
        /// <summary>
        /// 単属性の変換
        /// </summary>
        /// <param name="source"></param>
        /// <returns></returns>
        public static V719.Address.CGroupAbbr Convert(V53.Address.CGroupAbbr source)
        {
            V719.Address.CGroupAbbr dest = new V719.Address.CGroupAbbr();
            dest.SetDefault(true);

            dest.GroupAbbrNo = source.GroupAbbrNo;
            dest.Name = source.Name;
            dest.SendGroup = source.SendGroup;

            // A new list replaces the default one, so only the member numbers from the source
            // remain; their order and any duplicates are kept.
            dest.AbbrNoList = new CAbbrNoList();
            foreach (string AbbrNo in source.AbbrNoList)
            {
                dest.AbbrNoList.Add(AbbrNo);
            }

            dest.Model = source.Model;

            // Unlike single entries, group entries copy the reference licence settings from the
            // source as they are.
            dest.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo;
            dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel;
            dest.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence;

            dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag);

            return dest;
        }

    }
}
