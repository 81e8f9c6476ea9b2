// Written from the V79toV70 copy of this class in DataConvertV79 (020), read as V7.19.
using System;
using KOBA = DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address;
using VOBA = DRADEVIO.bt.psa.v4.DataObjectV70.Device.Address;


namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V719toV70.Address
{
    /// <summary>
    /// アドレス帳データの変換クラス
    /// </summary>
    public class CGroupAbbr
    {
        /// <summary>
        /// V719→V70　無条件変換の場合
        /// </summary>
        /// <param name="sourceList">この形が与えられます。V719</param>
        /// <returns>この形を返却してください。V70</returns>
        public static VOBA.CGroupAbbrCollection
            Convert(KOBA.CGroupAbbrCollection sourceList)
        {
            VOBA.CGroupAbbrCollection destList =
                new VOBA.CGroupAbbrCollection();

            foreach (KOBA.CGroupAbbr source in sourceList)
            {
                destList.Add(Convert(source));
            }

            return destList;
        }


        /// <summary>
        /// 無条件変換のメソッドを切り出す
        /// </summary>
        /// <param name="source"></param>
        /// <returns></returns>
        public static VOBA.CGroupAbbr
            Convert(KOBA.CGroupAbbr source)
        {
            VOBA.CGroupAbbr dest =
                new VOBA.CGroupAbbr();
            dest.SetDefault(true);


            // Fields are copied by hand here; this class does not use the reflection copy.
            dest.GroupAbbrNo = source.GroupAbbrNo;
            dest.Name = source.Name;
            dest.SendGroup = source.SendGroup;

            // 参照が異なるのでリストは詰め替える
            dest.AbbrNoList = new DRADEVIO.bt.psa.v4.DataObjectV70.Device.Address.Parameter.CAbbrNoList();
            // Each number string is added to a new V70 list, so the result never shares the V719
            // list instance.
            foreach (string strItem in source.AbbrNoList)
            {
                dest.AbbrNoList.Add(strItem);
            }
            dest.Model = source.Model;
            // Unlike CAbbr.ConvertItem, the reference group and use setting are carried over as
            // they stand.
            dest.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo;
            dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel;
            dest.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence;

            // EditFlagは別個マッピングしてあげないと
            // 表記の違いでそのままだと使えない
            dest.EditFlag =
                UnityToUnity.V719toV70.Common.CCommon
                    .GetEditFlag(source.EditFlag);

            return dest;
        }
    }
}
