/*
 * Converts group address-book entries from the Raster (V34) object model to the Libjocket (V40)
 * one. The collection Convert maps every entry in source order without filtering. The item Convert
 * starts from SetDefault(true), then explicitly copies the number, name, send group, model,
 * abbreviation-number list and all three reference-limit values. It finishes by mapping the edit
 * flag through Common.CCommon.GetEditFlag.
 */
using Raster = DRADEVIO.bt.psa.v4.DataObjectV34;
using Libjocket = DRADEVIO.bt.psa.v4.DataObjectV40;

namespace DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V34toV40.Address
{
	/// <summary>
	/// アドレス帳(グループ)の変換を行うクラスです。
	/// </summary>
	public class CGroupAbbr
	{
		/// <summary>
		/// アドレス帳（グループ）コレクションを作成し返します。<br></br>
		/// この情報はファイルとして扱われる(読み込み専用)想定で、すべて初期値で作成しています。
		/// </summary>
		/// <param name="sourceList">ラスタのアドレス帳(グループ)情報コレクション</param>
		public static Libjocket.Device.Address.CGroupAbbrCollection Convert(
			Raster.Device.Address.CGroupAbbrCollection sourceList )
		{
			Libjocket.Device.Address.CGroupAbbrCollection list = new Libjocket.Device.Address.CGroupAbbrCollection();
			foreach ( Raster.Device.Address.CGroupAbbr source in sourceList )
			{
				list.Add( Convert( source ) );
			}
			return list;
		}

		/// <summary>
		/// アドレス帳情報を変換し返します。<br></br>
		/// 変換に伴って対象情報を作成している場合があります。
		/// この情報はファイルとして扱われる(読み込み専用)想定で、すべて初期値で作成しています。
		/// </summary>
		/// <param name="source">変換元のアドレス帳情報</param>
		public static Libjocket.Device.Address.CGroupAbbr Convert( Raster.Device.Address.CGroupAbbr source )
		{
			Libjocket.Device.Address.CGroupAbbr dest = new Libjocket.Device.Address.CGroupAbbr();
			// Defaults go in first, and the assignments below overwrite only the fields they name.
			dest.SetDefault( true );

			dest.GroupAbbrNo = source.GroupAbbrNo;
			dest.Name = source.Name;
			dest.SendGroup = source.SendGroup;

			// 短縮No.リスト
			dest.AbbrNoList = new Libjocket.Device.Address.Parameter.CAbbrNoList();
			// The number list is rebuilt as a new object, keeping order and duplicates. A null
			// source list throws when enumerated.
			foreach ( string strAbbrNo in source.AbbrNoList )
			{
				dest.AbbrNoList.Add( strAbbrNo );
			}
			// 対象機種名
			dest.Model = source.Model;

			// 参照制限確認
			dest.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo;
			// Unlike CAbbr.ConvertItem, all three reference-limit values are taken from the source
			// here, with none fixed.
			dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel;
			dest.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence;

			dest.EditFlag = Common.CCommon.GetEditFlag( source.EditFlag );

			return dest;
		}
	}
}
