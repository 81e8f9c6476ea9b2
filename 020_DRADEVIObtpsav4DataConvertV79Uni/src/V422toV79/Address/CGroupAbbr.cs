/*
 * Converts V422 group address entries into V79 form, either one at a time or as a whole
 * collection. Collections keep source order and no entry is filtered out. Each entry starts from
 * SetDefault(true), then has its number, name, send group, model and three reference-licence
 * fields copied explicitly, and its member number list rebuilt. EditFlag is mapped last through
 * Common.CCommon.GetEditFlag.
 */
using System;
using System.Text;

namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V422toV79.Address
{
    /// <summary>
    /// CGroupAbbr
    /// </summary>
    public class CGroupAbbr
    {
        /// <summary>
        /// Convert
        /// </summary>
        /// <param name="sourceList"></param>
        /// <returns></returns>
        public static DataObjectV79.Device.Address.CGroupAbbrCollection Convert(DataObjectV422.Device.Address.CGroupAbbrCollection sourceList)
        {
            DataObjectV79.Device.Address.CGroupAbbrCollection oDest = new DataObjectV79.Device.Address.CGroupAbbrCollection();
            foreach (DataObjectV422.Device.Address.CGroupAbbr oSrc in sourceList)
            {
                oDest.Add(CGroupAbbr.Convert(oSrc));
            }

            return oDest;
        }

        /// <summary>
        /// Convert
        /// </summary>
        /// <param name="source"></param>
        /// <returns></returns>
        public static DataObjectV79.Device.Address.CGroupAbbr Convert(DataObjectV422.Device.Address.CGroupAbbr source)
        {
            DataObjectV79.Device.Address.CGroupAbbr dest = new DataObjectV79.Device.Address.CGroupAbbr();

            dest.SetDefault(true);

            dest.GroupAbbrNo = source.GroupAbbrNo;
            dest.Name = source.Name;
            dest.SendGroup = source.SendGroup;
            // The member list is replaced by a new list and filled string by string in source
            // order. No values from the default list remain, duplicates are kept, and an empty
            // source list gives an empty list.
            dest.AbbrNoList = new DataObjectV79.Device.Address.Parameter.CAbbrNoList();
            
            foreach( string awAbbrNo in source.AbbrNoList )
            {
                dest.AbbrNoList.Add(awAbbrNo);
            }

            dest.Model = source.Model;
            // ReferLicence on dest must already exist after SetDefault. Unlike the abbr
            // conversion, all three licence fields are taken from the source.
            dest.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo;
            dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel;
            dest.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence;


            // EditFlag is assigned last, after the defaults and copied fields.
            dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag);

            return dest;
        }
    }
}
