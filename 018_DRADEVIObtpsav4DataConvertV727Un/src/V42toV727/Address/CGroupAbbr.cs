/*
 * Converts V42 group abbreviated-address entries into V727 ones, with one result per source entry,
 * in source order and with no filtering. The item overload starts from a defaulted V727 group,
 * copies its fields explicitly, rebuilds the list of member numbers and maps the edit flag through
 * CCommon.
 */
using System;
using DRADEVIO.bt.psa.v4.DataObjectV727;
using DRADEVIO.bt.psa.v4.DataObjectV42;
using DRADEVIO.bt.psa.v4.DataConvertV727.UnityToUnity.V42toV727.Common;

namespace DRADEVIO.bt.psa.v4.DataConvertV727.UnityToUnity.V42toV727.Address
{
    /// <summary>
    /// 短縮グループクラス
    /// </summary>
    public class CGroupAbbr 
    {

            #region public（static）メソッド

            /// <summary>
            /// コレクション変換処理
            /// </summary>
            /// <param name="sourceList"></param>
            /// <returns></returns>
            public static DataObjectV727.Device.Address.CGroupAbbrCollection Convert(DataObjectV42.Device.Address.CGroupAbbrCollection sourceList)
            {
                DataObjectV727.Device.Address.CGroupAbbrCollection ret = new DataObjectV727.Device.Address.CGroupAbbrCollection();

                foreach (DataObjectV42.Device.Address.CGroupAbbr source in sourceList)
                {
                    ret.Add(Convert(source));
                }

                return ret;
            }

            /// <summary>
            /// 短縮グループアドレス変換
            /// </summary>
            /// <param name="source"></param>
            /// <returns></returns>
            public static DataObjectV727.Device.Address.CGroupAbbr Convert(DataObjectV42.Device.Address.CGroupAbbr source)
            {
                DataObjectV727.Device.Address.CGroupAbbr dest = new DataObjectV727.Device.Address.CGroupAbbr();
                // Defaults are set first, and the assignments below then replace the fields they
                // cover.
                dest.SetDefault(true);

                dest.GroupAbbrNo = source.GroupAbbrNo;
                dest.Name = source.Name;
                dest.SendGroup = source.SendGroup;
                // A new list is built and filled with each source number in order, duplicates
                // included, so the result does not share the source's list object. A null source
                // list throws in the foreach.
                dest.AbbrNoList = new DataObjectV727.Device.Address.Parameter.CAbbrNoList();
                foreach (string strAbbrNo in source.AbbrNoList)
                {
                    dest.AbbrNoList.Add(strAbbrNo);
                }
                dest.Model = source.Model;

                // All three licence fields come from the source here, and the ReferLicence object
                // left by SetDefault must be non-null for these writes.
                dest.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo;
                dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel;
                dest.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence;

                dest.EditFlag = CCommon.GetEditFlag(source.EditFlag);

                return dest;
            }
            #endregion
    }


}
