/*
 * Converts program-key records from V711 to V61 objects, one at a time or as a whole collection
 * kept in source order. Each record is defaulted, filled by a reflection-based transfer, then
 * given its mapped edit flag.
 */
namespace DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V711toV61.Address
{

public class CProgramKey
{

    /// <summary>
    /// CProgramKeyコレクション変換処理
    /// </summary>
    /// <param name="sourceList">変換元</param>
    /// <returns></returns>
    public static DataObjectV61.Device.Address.CProgramKeyCollection Convert(DataObjectV711.Device.Address.CProgramKeyCollection sourceList)
    {
        DataObjectV61.Device.Address.CProgramKeyCollection dest = new DataObjectV61.Device.Address.CProgramKeyCollection();

        foreach (DataObjectV711.Device.Address.CProgramKey item in sourceList)
        {
            dest.Add(Convert(item));
        }

        return dest;
    }

    /// <summary>
    /// CProgramKey変換処理
    /// </summary>
    /// <param name="source">変換元</param>
    /// <returns></returns>
    public static DataObjectV61.Device.Address.CProgramKey Convert(DataObjectV711.Device.Address.CProgramKey source)
    {
        // Transfer takes its target as a ref object, so the new V61 instance is handed over
        // through object variables while the method keeps working on src.
        object dest = default(object);
        DataObjectV61.Device.Address.CProgramKey src = new DataObjectV61.Device.Address.CProgramKey();
        src.SetDefault(true);

        //リフレクションデータ移送
        dest = src;
        { object refObj = dest; CTransferByReflection.Transfer(source, ref refObj, CTransferByReflection.CopyMethod.PropToProp); }

        //編集区分変換
        src.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag);

        // EditFlag is assigned after the transfer, so the value mapped by GetEditFlag is the one
        // returned.
        return src;
    }

}

}
