
/*
 * Converts V66 group address entries into new V711 objects. The list overload walks the source
 * collection in order and calls the single-entry overload for each entry, so the result has the
 * same count and order. Each entry starts from V711 defaults. It then takes the copied fields, a
 * rebuilt number list, the refer licence values and a mapped edit flag.
 */
namespace DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V66toV711.Address
{
    using V66 = DRADEVIO.bt.psa.v4.DataObjectV66.Device;
    using V711 = DRADEVIO.bt.psa.v4.DataObjectV711.Device;

/// <summary>
/// Converts group entries from V66 to V711. Every entry is kept, and no send mode is checked.
/// </summary>
public class CGroupAbbr
{

    //-------------------------------------------------------------------------
    //機能　：Convert関数（List）
    //引数　：sourceList: 変換前List(CurrentVersion)
    //戻り値：変換後List(NewVersion)
    //機能説明：List(v1_0)の内容をList(v2_0)の内容にコピーする
    //備考　：
    //-------------------------------------------------------------------------
    public static V711.Address.CGroupAbbrCollection Convert(V66.Address.CGroupAbbrCollection sourceList)
    {
        V711.Address.CGroupAbbrCollection destList = new V711.Address.CGroupAbbrCollection();
        // An empty source list yields an empty V711 collection; a null source list throws as soon
        // as foreach starts to enumerate it.
        foreach (V66.Address.CGroupAbbr source in sourceList)
        {
            destList.Add(CGroupAbbr.Convert(source));
        }
        return destList;
    }

    //-------------------------------------------------------------------------
    //機能　：Convert関数（Parameter）
    //引数　：source: 変換前Parameter(CurrentVersion)
    //戻り値：変換後Parameter(NewVersion)
    //機能説明：Parameter(v1_0)の内容をParameter(v2_0)の内容にコピーする
    //備考　：
    //-------------------------------------------------------------------------
    public static V711.Address.CGroupAbbr Convert(V66.Address.CGroupAbbr source)
    {
        V711.Address.CGroupAbbr dest = new V711.Address.CGroupAbbr();
        // Defaults are applied before any copy, so every member not assigned below keeps its V711
        // default value.
        dest.SetDefault(true);
            dest.GroupAbbrNo = source.GroupAbbrNo;
            dest.Name = source.Name;
            dest.SendGroup = source.SendGroup;
            // A new V711 list is built instead of taking the source's list, and the numbers are
            // added to it in source order.
            dest.AbbrNoList = new V711.Address.Parameter.CAbbrNoList();

            string objAbbrNo = default(string);
            foreach (var objAbbrNo_ in source.AbbrNoList)
            {
                objAbbrNo = (string)objAbbrNo_;
                dest.AbbrNoList.Add((string)objAbbrNo);
            }

            dest.Model = source.Model;
            // ReferLicence is written to and not created here, so the new V711 object must already
            // hold one or this line throws.
            dest.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo;
            dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel;
            dest.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence;

            // from 6.5 start
            dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag);
            // from 6.5 end

        return dest;
    }

}
}
