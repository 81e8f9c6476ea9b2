/*
 * Converts V66 address-book group entries into V719 group entries one by one, in order, with no
 * filtering. Each entry starts from SetDefault(true), and its members are then copied explicitly.
 * The member-number list is rebuilt in a new list, and the edit flag is mapped last.
 */
using System.Xml.Serialization;
using DRADEVIO.bt.psa.v4.DataObjectV66.Device.Address;
using DRADEVIO.bt.psa.v4.DataObjectV66.Device.Address.Parameter;
using DevAdress = DRADEVIO.bt.psa.v4.DataObjectV66.Device.Address;

using US = DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address;
using US_P = DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.Parameter;

namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V66toV719.Address
{
    using _Equals = DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V66toV719.Common.CCommon;

    /// <summary>
    /// アドレス帳 グループ情報
    /// </summary>
    public class CGroupAbbr
    {
        #region Public Methods (2)

        /// <summary>
        /// V66データ → V719データ
        /// </summary>
        /// <param name="sourceList"> 変換元 グループ情報リスト </param>
        /// <returns> 変換先 グループ情報リスト </returns>
        public static US.CGroupAbbrCollection Convert(CGroupAbbrCollection sourceList)
        {
            US.CGroupAbbrCollection toList = new US.CGroupAbbrCollection();
            foreach (DevAdress.CGroupAbbr item in sourceList)
            {
                // Output count and order match the input, and an empty source gives an empty
                // collection.
                toList.Add(Convert(item));
            }
            return toList;
        }

        /// <summary>
        /// V66データ → V719データ
        /// </summary>
        /// <param name="source"> 変換元 グループ情報 </param>
        /// <returns> 変換先 グループ情報 </returns>
        public static US.CGroupAbbr Convert(DevAdress.CGroupAbbr source)
        {
            US.CGroupAbbr dest = new US.CGroupAbbr();
            dest.SetDefault(true);

            dest.GroupAbbrNo = source.GroupAbbrNo;
            dest.Name = source.Name;
            dest.SendGroup = source.SendGroup;
            // A new list is created and filled string by string, so the result never holds the
            // source's list object. The order of the numbers is kept.
            dest.AbbrNoList = new US_P.CAbbrNoList();
            foreach (string no in source.AbbrNoList)
            {
                dest.AbbrNoList.Add(no);
            }
            dest.Model = source.Model;
            
            // All three licence values are copied from the source, unlike CAbbr.ConvertItem, which
            // fixes two of them. dest.ReferLicence must already exist after SetDefault, because it
            // is not created here.
            dest.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo;
            dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel;
            dest.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence;

            // The mapped flag is set after every other copy.
            dest.EditFlag = _Equals.GetEditFlag(source.EditFlag);

            return dest;
        }

        #endregion Public Methods
    }
}
