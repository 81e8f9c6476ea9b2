/*
 * Converts version 77 group abbreviated-address entries into version 719 entries by copying fields
 * explicitly. The collection overload converts every source entry in order with no filtering, so
 * the result has the same count. The entry overload starts from a default target and copies the
 * number, name, send group and model. It also copies all three access-right values, rebuilds the
 * address-number list and maps the edit flag through CCommon.GetEditFlag.
 */
using DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V77toV719.Common;
using KCV = DRADEVIO.bt.psa.v4.DataObjectV77.Device.Common.CEnumDefine;
using KV = DRADEVIO.bt.psa.v4.DataObjectV719.Device.Common.CEnumDefine;
using DRADEVIO.bt.psa.v4.DataObjectV77.Device.Address;
using DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address;
using DRADEVIO.bt.psa.v4.DataObjectV77;
using DRADEVIO.bt.psa.v4.DataObjectV719;


namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V77toV719.Address
{
    public class CGroupAbbr
    {
        /// <summary>
        /// 変更コレクションの作成
        /// </summary>
        /// <param name="sourceList">変更前コレクション</param>
        /// <returns>設定コレクション</returns>
        public static DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CGroupAbbrCollection Convert(
            DRADEVIO.bt.psa.v4.DataObjectV77.Device.Address.CGroupAbbrCollection sourceList)
        {
            DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CGroupAbbrCollection list = new DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CGroupAbbrCollection();

            foreach (DRADEVIO.bt.psa.v4.DataObjectV77.Device.Address.CGroupAbbr item in sourceList)
            {
                list.Add(Convert(item));
            }

            return list;

        }

        /// <summary>
        /// 変更対象の設定の作成
        /// </summary>
        /// <param name="source">変更元設定</param>
        /// <returns>変更対象の設定の作成</returns>
        public static DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CGroupAbbr Convert(DRADEVIO.bt.psa.v4.DataObjectV77.Device.Address.CGroupAbbr source)
        {
            //転送先の作成
            DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CGroupAbbr dest;
            dest = new DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CGroupAbbr();
            // Defaults are set first, so any field not copied below keeps its default value.
            dest.SetDefault(true);

            //独自項目の転送
            dest.GroupAbbrNo = source.GroupAbbrNo;
            dest.Name = source.Name;
            dest.SendGroup = source.SendGroup;
            // A new list is built and filled one string at a time, so the target never shares the
            // source's list object. A null source list makes the foreach throw.
            dest.AbbrNoList = new DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.Parameter.CAbbrNoList();
            foreach (string str in source.AbbrNoList)
            {
                dest.AbbrNoList.Add(str);
            }

            dest.Model = source.Model;

            //アクセス権
            dest.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo;
            // All access-right values are taken from the source here, unlike CAbbr.ConvertItem,
            // which fixes them. dest.ReferLicence is written into but not created, so it must
            // already exist after SetDefault.
            dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel;
            dest.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence;

            //EditFlag変換
            dest.EditFlag = CCommon.GetEditFlag(source.EditFlag);

            return dest;
        }



    }
}
