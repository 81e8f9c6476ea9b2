

/*
 * Converts V711 program-key entries into V521 ones, singly or as a collection whose entries go
 * through the single-item overload in source order. Each result is set to defaults, then filled by
 * the reflection transfer from the source, then given the mapped edit flag.
 */
namespace DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V711toV521.Address
{
    using System;
    using DRADEVIO.bt.psa.v4.DataObjectV711.Device.Address;

public class CProgramKey
{

#region @オーバーロードファンクション Convert()

    /// <summary>
    ///変数コピー
    /// </summary>
    /// <param name="sourceList">コピー元リスト</param>
    public static DRADEVIO.bt.psa.v4.DataObjectV521.Device.Address.CProgramKeyCollection Convert(DRADEVIO.bt.psa.v4.DataObjectV711.Device.Address.CProgramKeyCollection sourceList)
    {
        DRADEVIO.bt.psa.v4.DataObjectV521.Device.Address.CProgramKeyCollection destCollection = new DRADEVIO.bt.psa.v4.DataObjectV521.Device.Address.CProgramKeyCollection();

        foreach (DRADEVIO.bt.psa.v4.DataObjectV711.Device.Address.CProgramKey list in sourceList)
        {
            destCollection.Add(Convert(list));
        }

        return destCollection;
    }

    /// <summary>
    ///変数コピー
    /// </summary>
    /// <param name="source">コピー元</param>
    public static DRADEVIO.bt.psa.v4.DataObjectV521.Device.Address.CProgramKey Convert(DRADEVIO.bt.psa.v4.DataObjectV711.Device.Address.CProgramKey source)
    {
        DRADEVIO.bt.psa.v4.DataObjectV521.Device.Address.CProgramKey Ret = new DRADEVIO.bt.psa.v4.DataObjectV521.Device.Address.CProgramKey();
        Ret.SetDefault(true);
        { object refObj = Ret; CTransferByReflection.Transfer(source, ref refObj, CTransferByReflection.CopyMethod.PropToProp); }
        // Set after the transfer, so the mapped flag overrides whatever the transfer wrote into
        // EditFlag.
        Ret.EditFlag = DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V711toV521.Common.CCommon.GetEditFlag(source.EditFlag);

        return Ret;
    }

#endregion

}
}
