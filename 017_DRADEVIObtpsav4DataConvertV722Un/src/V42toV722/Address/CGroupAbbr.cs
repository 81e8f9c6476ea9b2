/*
 * Converts group address entries from the V42 model to V722 one to one, with no filtering. Each
 * entry gets a new object loaded with defaults, then its fields are copied explicitly and its edit
 * flag is mapped through Common.CCommon.GetEditFlag.
 */
using System;
using V42Address = DRADEVIO.bt.psa.v4.DataObjectV42.Device.Address;
using V722Address = DRADEVIO.bt.psa.v4.DataObjectV722.Device.Address;

namespace DRADEVIO.bt.psa.v4.DataConvertV722.UnityToUnity.V42toV722.Address
{
    /// <summary>
    /// Device:Address:GroupAbbrの変換を行うクラスです
    /// </summary>
    public class CGroupAbbr
    {
        /// <summary>
        /// データコレクションのコンバートを行います
        /// </summary>
        /// <param name="sourceList"></param>
        /// <returns></returns>
        public static V722Address.CGroupAbbrCollection Convert(V42Address.CGroupAbbrCollection sourceList)
        {
            V722Address.CGroupAbbrCollection colRet = new V722Address.CGroupAbbrCollection();
            // The result keeps the count and order of sourceList; a null sourceList throws when
            // enumerated.
            foreach (V42Address.CGroupAbbr source in sourceList)
            {
                colRet.Add(Convert(source));
            }
            return colRet;
        }
        
        /// <summary>
        /// データのコンバートを行います
        /// </summary>
        /// <param name="source">コンバート前データ</param>
        /// <returns>コンバート後データ</returns>
        public static V722Address.CGroupAbbr Convert(V42Address.CGroupAbbr source)
        {
            V722Address.CGroupAbbr retData = new V722Address.CGroupAbbr();

            retData.SetDefault(true);

            retData.GroupAbbrNo = source.GroupAbbrNo;
            retData.Name = source.Name;
            retData.SendGroup = source.SendGroup;
            // A new number list is built and filled entry by entry in source order, so the result
            // does not share the source list; a null source.AbbrNoList throws.
            retData.AbbrNoList = new V722Address.Parameter.CAbbrNoList();
            {
                foreach (string abbrNo in source.AbbrNoList)
                {
                    retData.AbbrNoList.Add(abbrNo);
                }
            }
            retData.Model = source.Model;
            // All three reference-licence values come from the source, unlike CAbbr.ConvertItem,
            // which fixes the usage and group. retData.ReferLicence must exist after SetDefault.
            retData.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo;

            retData.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel;
            retData.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence;

            retData.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag);

            return retData;
        }
    }

}
