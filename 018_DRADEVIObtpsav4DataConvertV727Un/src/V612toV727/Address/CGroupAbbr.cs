// Written from the V612toV79 copy of this class in DataConvertV79 (020), read as V7.27.
using DRADEVIO.bt.psa.v4.DataObjectV612.Device.Address;
using DRADEVIO.bt.psa.v4.DataConvertV727.UnityToUnity.V612toV727.Common;

namespace DRADEVIO.bt.psa.v4.DataConvertV727.UnityToUnity.V612toV727.Address
{
    using SourceCGroupAbbr = DataObjectV612.Device.Address.CGroupAbbr;
    using DestCGroupAbbr = DataObjectV727.Device.Address.CGroupAbbr;
    using SourceCGroupAbbrCollection = DataObjectV612.Device.Address.CGroupAbbrCollection;
    using DestCGroupAbbrCollection = DataObjectV727.Device.Address.CGroupAbbrCollection;


    /// <summary>
    /// Converts V612 group-abbreviation entries into new V727 entries, either one at a time or as a
    /// whole collection, without changing the source objects.
    /// </summary>
    public class CGroupAbbr
    {
        /// <summary>
        /// GroupAbbrを変換
        /// </summary>
        /// <param name="sourceList">変換元GroupAbbrリスト</param>
        /// <returns>変換後GroupAbbrリスト</returns>
        public static DestCGroupAbbrCollection Convert(SourceCGroupAbbrCollection sourceList)
        {
            //new送信先リスト作成
            var destList = new DestCGroupAbbrCollection();
            // Entries are converted in enumeration order, so position n in the result holds the
            // conversion of position n in the source; an empty source gives an empty collection.
            foreach (SourceCGroupAbbr convertSource in sourceList)
            {
                // 個々のGroupAbbr情報の変換
                destList.Add(Convert(convertSource));
            }
            return destList;
        }

        /// <summary>
        /// GroupAbbr情報変換
        /// </summary>
        /// <param name="source">変換元GroupAbbr情報</param>
        /// <returns>変換後GroupAbbr情報</returns>
        public static DestCGroupAbbr Convert(SourceCGroupAbbr source)
        {
            var dest = new DestCGroupAbbr();
            // SetDefault(true) runs before any copy, so every V727 member that is not set below
            // keeps a default value, and the copies that follow overwrite the members both
            // versions share.
            dest.SetDefault(true);
            dest.GroupAbbrNo = source.GroupAbbrNo;
            dest.Name = source.Name;
            dest.SendGroup = source.SendGroup;

            // AbbrNoList
            dest.AbbrNoList = new DataObjectV727.Device.Address.Parameter.CAbbrNoList();
            // The V727 list is rebuilt rather than assigned, so the result does not share the V612
            // list; each number string is added in source order, duplicates included.
            foreach (string value in source.AbbrNoList)
            {
                dest.AbbrNoList.Add(value);
            }

            //Model
            dest.Model = source.Model;

            // ReferLicence
            dest.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo;
            // These values are written into dest's existing ReferLicence object instead of
            // replacing it, so any other members that object holds keep the values SetDefault gave
            // them.
            dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel;
            dest.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence;

            // EditFlag
            dest.EditFlag = CCommon.GetEditFlag(source.EditFlag);
            // Each call returns a newly made object, so a caller can keep or change it without
            // affecting the V612 entry.
            return dest;
        }
    }
}
