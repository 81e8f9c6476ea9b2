
namespace DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V66toV711.Address
{
    using V66 = DRADEVIO.bt.psa.v4.DataObjectV66.Device;
    using V711 = DRADEVIO.bt.psa.v4.DataObjectV711.Device;

/// <summary>
/// Converts program keys from V66 to V711, one for one, in source order.
/// </summary>
public class CProgramKey
{
    //-------------------------------------------------------------------------
    //機能　：Convert関数（List）
    //引数　：sourceList: 変換前List(CurrentVersion)
    //戻り値：変換後List(NewVersion)
    //機能説明：List(v1_0)の内容をList(v2_0)の内容にコピーする
    //備考　：
    //-------------------------------------------------------------------------
    public static V711.Address.CProgramKeyCollection Convert(V66.Address.CProgramKeyCollection sourceList)
    {
        V711.Address.CProgramKeyCollection destList = new V711.Address.CProgramKeyCollection();
        foreach (V66.Address.CProgramKey source in sourceList)
        {
            destList.Add(CProgramKey.Convert(source));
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
    public static V711.Address.CProgramKey Convert(V66.Address.CProgramKey source)
    {
        V711.Address.CProgramKey dest = new V711.Address.CProgramKey();
        // Defaults are set first, then the reflection transfer fills the matching members. Members
        // it does not fill keep their V711 defaults. EditFlag is assigned after the transfer so the
        // mapped value is the one kept.
        dest.SetDefault(true);
        { object refObj = dest; CTransferByReflection.Transfer(source, ref refObj, CTransferByReflection.CopyMethod.PropToProp); }
        // from 6.5 start
        dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag);
        // from 6.5 end

        return dest;
    }

}
}
