
/*
 * Converts V50 group abbreviation entries into new V711 objects, either one at a time or as a
 * whole collection. The collection overload walks the source in order and calls the single-item
 * overload for each entry, so the output keeps source order and an empty source gives an empty
 * collection. Each item starts from SetDefault(true), then takes the source's values field by
 * field, with the edit flag mapped through CCommon.GetEditFlag.
 */
namespace DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V50toV711.Address
{
public class CGroupAbbr
{
#region  データオブジェクト変換処理 

    /// <summary>
    /// データの変換 (データオブジェクト->データオブジェクト)
    /// </summary>
    /// <param name="sourceList">変換元オブジェクトのコレクション</param>
    /// <returns>変換先オブジェクトのコレクション</returns>
    public static DataObjectV711.Device.Address.CGroupAbbrCollection Convert(DataObjectV50.Device.Address.CGroupAbbrCollection sourceList)
    {

        DataObjectV711.Device.Address.CGroupAbbrCollection destList = new DataObjectV711.Device.Address.CGroupAbbrCollection();
        foreach (DataObjectV50.Device.Address.CGroupAbbr abbr in sourceList)
        {
            destList.Add(Convert(abbr));
        }
        return destList;

    }

    /// <summary>
    /// データの変換 (データオブジェクト->データオブジェクト)
    /// </summary>
    /// <param name="source">変換元オブジェクト</param>
    /// <returns>変換先オブジェクト</returns>
    public static DataObjectV711.Device.Address.CGroupAbbr Convert(DataObjectV50.Device.Address.CGroupAbbr source)
    {
        DataObjectV711.Device.Address.CGroupAbbr dest = default(DataObjectV711.Device.Address.CGroupAbbr);


        //データオブジェクトの生成
        dest = new DataObjectV711.Device.Address.CGroupAbbr();
        //属性情報クラスの変換
        dest.SetDefault(true);
        //ｸﾞﾙｰﾌﾟ番号
        dest.GroupAbbrNo = source.GroupAbbrNo;
        //ｸﾞﾙｰﾌﾟ名称
        dest.Name = source.Name;
        //宛先設定-送信先の種類
        dest.SendGroup = source.SendGroup;
        //宛先設定-アドレス番号リスト
        dest.AbbrNoList = new DataObjectV711.Device.Address.Parameter.CAbbrNoList();
        // The list created just above replaces whatever SetDefault put there, so the V711 list
        // holds exactly the source entries, in source order.
        foreach (string strItem in source.AbbrNoList)
        {
            dest.AbbrNoList.Add(strItem);
        }
        //機種
        dest.Model = source.Model;
        //参照ライセンス
        dest.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo;
        dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel;
        dest.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence;
        dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag);
        return dest;
    }


#endregion
}
}
