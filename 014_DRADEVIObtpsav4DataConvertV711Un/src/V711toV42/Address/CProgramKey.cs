
namespace DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V711toV42.Address
{
    using DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V711toV42.Common;
    using DRADEVIO.bt.psa.v4.DataObjectV711.Device.Address.Parameter;
    using DRADEVIO.bt.psa.v4.DataObjectV42.Device.Address.Parameter;

/// <summary>
/// Converts V711 program keys to V42. No item is filtered, so output count and order match the
/// source.
/// </summary>
public class CProgramKey
{
    /// <summary>
    /// リストの変換
    /// </summary>
    /// <param name="sourceList">変換元リスト</param>
    /// <returns>変換先リスト</returns>
    /// <remarks></remarks>
    public static DataObjectV42.Device.Address.CProgramKeyCollection Convert(DataObjectV711.Device.Address.CProgramKeyCollection sourceList)
    {
        DataObjectV42.Device.Address.CProgramKeyCollection temp = new DataObjectV42.Device.Address.CProgramKeyCollection();

        foreach (DataObjectV711.Device.Address.CProgramKey source in sourceList)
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
    public static DataObjectV42.Device.Address.CProgramKey Convert(DataObjectV711.Device.Address.CProgramKey source)
    {
        DataObjectV42.Device.Address.CProgramKey temp = new DataObjectV42.Device.Address.CProgramKey();
        // Defaults are set before the reflective transfer so that transferred values win. The edit
        // flag is then overwritten with its V42 translation.
        temp.SetDefault(true);

        { object refObj = temp; CTransferByReflection.Transfer(source, ref refObj, CTransferByReflection.CopyMethod.PropToProp); }
        temp.EditFlag = CCommon.GetEditFlag(source.EditFlag);

        return temp;
    }
}
}
