//---------------------------------------------------------------------
//
//  CGroupAbbr.cs
//
//      グループ略称データ（個人情報）の変換処理を行う
//
//---------------------------------------------------------------------

using System;
using ABBRv71 = DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address;
using ABBRv61 = DRADEVIO.bt.psa.v4.DataObjectV611.Device.Address;

namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V719toV611.Address
{
	/// <summary>
	/// グループ略称データ（個人情報）の変換クラス
	/// </summary>
	public class CGroupAbbr
	{
        /// <summary>
        /// グループ略称データ（個人情報）のコレクションをコンバートする処理。
        /// バージョン7.19→バージョン6.11のデータ変換を行う
        /// </summary>
        /// <param name="sourceList"> コンバート元コレクション</param>
        /// <returns> コンバート先コレクション</returns>
        public static ABBRv61.CGroupAbbrCollection Convert(ABBRv71.CGroupAbbrCollection sourceList)
        {
            // 返却用インスタンス
            ABBRv61.CGroupAbbrCollection destList = new ABBRv61.CGroupAbbrCollection();

            // Each source entry yields exactly one result in the same order, with no filtering. A
            // null sourceList throws when enumerated.
            foreach (ABBRv71.CGroupAbbr groupAbbr in sourceList)
            {
                destList.Add(Convert(groupAbbr));
            }

            return destList;
        }

        /// <summary>
        /// グループ略称データ（個人情報）のコンバート処理
        /// バージョン7.19→バージョン6.11のデータ変換を行う
        /// </summary>
        /// <param name="source"> コンバート元グループ略称データ（個人情報）</param>
        /// <returns> コンバート先グループ略称データ（個人情報）</returns>
        public static ABBRv61.CGroupAbbr Convert(ABBRv71.CGroupAbbr source)
        {
            // 返却用インスタンス
            ABBRv61.CGroupAbbr dest = new ABBRv61.CGroupAbbr();

            // インスタンスを作成し、デフォルト値を取得
            dest.SetDefault(true); // ソースにないプロパティはデフォルト値を入れる


            // These explicit assignments run after SetDefault. Any destination member not assigned
            // in this method keeps its default value.
            dest.GroupAbbrNo = source.GroupAbbrNo;
            dest.Name = source.Name;
            dest.SendGroup = source.SendGroup;

            // 略称番号リスト(CAbbrNoList)
            dest.AbbrNoList = new ABBRv61.Parameter.CAbbrNoList();
            // A new AbbrNoList replaces the default one and is filled with the same strings in
            // source order. An empty source list gives an empty destination list.
            foreach (String str in source.AbbrNoList)
            {
                dest.AbbrNoList.Add(str);
            }

            // Model is copied directly as a single value.
            dest.Model = source.Model;

            // 機器認証(CReferLicence)
            dest.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo;
            // Unlike the abbreviation converter, all three licence fields are taken from the
            // source here. dest.ReferLicence is not created in this method, so it must already be
            // non-null after construction and SetDefault.
            dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel;
            dest.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence;

            // 操作用フラグ(EditFlag)
            dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag);
            // EditFlag is mapped through GetEditFlag rather than copied, as in the other address
            // converters.
            return dest;
        }
     }
}
