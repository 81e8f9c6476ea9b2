
/*
 * Converts V50 program key entries to V711, singly or as a whole collection in source order.
 * Unlike the field-by-field converters, the single-item overload runs SetDefault(true) and then
 * fills the destination by matching properties through CTransferByReflection.
 */
namespace DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V50toV711.Address
{
public class CProgramKey
{
#region  データオブジェクト変換処理 

    /// <summary>
    /// データの変換 (データオブジェクト->データオブジェクト)
    /// </summary>
    /// <param name="sourceList">変換元オブジェクトのコレクション</param>
    /// <returns>変換先オブジェクトのコレクション</returns>
    public static DataObjectV711.Device.Address.CProgramKeyCollection Convert(DataObjectV50.Device.Address.CProgramKeyCollection sourceList)
    {

        DataObjectV711.Device.Address.CProgramKeyCollection destList = new DataObjectV711.Device.Address.CProgramKeyCollection();
        foreach (DataObjectV50.Device.Address.CProgramKey ProgramKey in sourceList)
        {
            destList.Add(Convert(ProgramKey));
        }
        return destList;

    }

    /// <summary>
    /// データの変換 (データオブジェクト->データオブジェクト)
    /// </summary>
    /// <param name="source">変換元オブジェクト</param>
    /// <returns>変換先オブジェクト</returns>
    public static DataObjectV711.Device.Address.CProgramKey Convert(DataObjectV50.Device.Address.CProgramKey source)
    {

        DataObjectV711.Device.Address.CProgramKey dest = new DataObjectV711.Device.Address.CProgramKey(); //データオブジェクト変換用クラス
        object reflaction = default(object); //リフレクション

        //属性情報クラスの変換
        dest.SetDefault(true);
        // Transfer takes its destination as a ref object, so dest is handed over through an object
        // variable.
        reflaction = ((object)(dest));
        // This runs before the EditFlag assignment below, so whatever the property copy writes
        // into EditFlag is then overwritten by the GetEditFlag mapping.
        CTransferByReflection.Transfer(source, ref reflaction, CTransferByReflection.CopyMethod.PropToProp);
        //データオブジェクト・クラス状態フラグの変換
        dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag);
        return dest;
    }


#endregion
}
}
