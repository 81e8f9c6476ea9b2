
namespace DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V711toV42.Address
{
    using DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V711toV42.Common;
    using DRADEVIO.bt.psa.v4.DataObjectV711.Device.Address.Parameter;
    using DRADEVIO.bt.psa.v4.DataObjectV42.Device.Address.Parameter;

/// <summary>
/// Converts V711 destination groups to V42, one output per source in the same order, with no
/// filtering.
/// </summary>
public class CGroupAbbr
{
    /// <summary>
    /// リストの変換
    /// </summary>
    /// <param name="sourceList">変換元リスト</param>
    /// <returns>変換先リスト</returns>
    /// <remarks></remarks>
    public static DataObjectV42.Device.Address.CGroupAbbrCollection Convert(DataObjectV711.Device.Address.CGroupAbbrCollection sourceList)
    {
        DataObjectV42.Device.Address.CGroupAbbrCollection temp = new DataObjectV42.Device.Address.CGroupAbbrCollection();

        foreach (DataObjectV711.Device.Address.CGroupAbbr source in sourceList)
        {
            temp.Add(Convert(source));
        }

        return temp;
    }

    /// <summary>
    /// 単一項目の変換
    /// </summary>
    /// <param name="source">変換元オブジェクト</param>
    /// <returns>変換先オブジェクト</returns>
    /// <remarks></remarks>
    public static DataObjectV42.Device.Address.CGroupAbbr Convert(DataObjectV711.Device.Address.CGroupAbbr source)
    {
        DataObjectV42.Device.Address.CGroupAbbr temp = new DataObjectV42.Device.Address.CGroupAbbr();
        temp.SetDefault(true);

        temp.GroupAbbrNo = source.GroupAbbrNo;
        temp.Name = source.Name;

        temp.SendGroup = source.SendGroup;

        // A new V42 list is built and filled in source order, so the result does not reuse the V711
        // list object.
        temp.AbbrNoList = new DataObjectV42.Device.Address.Parameter.CAbbrNoList();
        foreach (string value in source.AbbrNoList)
        {
            temp.AbbrNoList.Add(value);
        }
        temp.Model = source.Model;
        // Unlike CAbbr.ConvertItem, all three reference-licence values are taken from the source
        // unchanged.
        temp.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo;
        temp.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel;
        temp.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence;

        temp.EditFlag = CCommon.GetEditFlag(source.EditFlag);

        return temp;
    }
}
}
