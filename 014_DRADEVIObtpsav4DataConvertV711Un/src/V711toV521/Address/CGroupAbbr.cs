

/*
 * Converts V711 group-abbreviation entries into V521 ones, either one at a time or as a whole
 * collection. The collection overload runs the single-item overload on each entry in order. Each
 * converted entry starts from V521 defaults. It then takes its number, name, send group,
 * abbreviation list, model, reference-licence values and mapped edit flag from the source.
 */
namespace DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V711toV521.Address
{
    using System;
    using DRADEVIO.bt.psa.v4.DataObjectV711.Device.Address;
    using DRADEVIO.bt.psa.v4.DataObjectV521.Device.Address.Parameter;

public class CGroupAbbr
{

#region @オーバーロードファンクション Convert()

    /// <summary>
    ///変数コピー
    /// </summary>
    /// <param name="sourceList">コピー元リスト</param>
    public static DRADEVIO.bt.psa.v4.DataObjectV521.Device.Address.CGroupAbbrCollection Convert(DRADEVIO.bt.psa.v4.DataObjectV711.Device.Address.CGroupAbbrCollection sourceList)
    {
        DRADEVIO.bt.psa.v4.DataObjectV521.Device.Address.CGroupAbbrCollection destCollection = new DRADEVIO.bt.psa.v4.DataObjectV521.Device.Address.CGroupAbbrCollection();

        foreach (DRADEVIO.bt.psa.v4.DataObjectV711.Device.Address.CGroupAbbr ab in sourceList)
        {
            // Entries are appended in source order, so the n-th source entry becomes the n-th
            // result; an empty source gives an empty collection.
            destCollection.Add(Convert(ab));
        }

        return destCollection;
    }

    /// <summary>
    ///変数コピー
    /// </summary>
    /// <param name="source">コピー元</param>
    public static DRADEVIO.bt.psa.v4.DataObjectV521.Device.Address.CGroupAbbr Convert(DRADEVIO.bt.psa.v4.DataObjectV711.Device.Address.CGroupAbbr source)
    {
        DRADEVIO.bt.psa.v4.DataObjectV521.Device.Address.CGroupAbbr Ret = new DRADEVIO.bt.psa.v4.DataObjectV521.Device.Address.CGroupAbbr();
        Ret.SetDefault(true);
        Ret.GroupAbbrNo = source.GroupAbbrNo;
        Ret.Name = source.Name;
        Ret.SendGroup = source.SendGroup;
        // A new list is built here and filled string by string, so the result never shares its
        // list object with the source.
        Ret.AbbrNoList = new CAbbrNoList();
        foreach (string Abbr in source.AbbrNoList)
        {
            Ret.AbbrNoList.Add(Abbr);
        }
        Ret.Model = source.Model;
        // The reference-licence object is not created here; these writes rely on Ret already
        // holding one after construction or SetDefault.
        Ret.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo;
        Ret.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel;
        Ret.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence;
        Ret.EditFlag = DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V711toV521.Common.CCommon.GetEditFlag(source.EditFlag);

        return Ret;
    }
#endregion

}

}
