namespace DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V711toV64.Common
{
/// <summary>
/// Shared mapping helpers. In the print limit mapping only an exact, case-sensitive "Off" is kept.
/// Every other value, including Nothing, becomes "All" when BulkFunctionConvertTrueIsColor is set
/// and "BlackOnly" otherwise, whatever V711 held.
/// </summary>
public class CCommon
{

    /// <summary>
    /// 編集状態の正しい値を返します。
    /// </summary>
    /// <param name="objEditFlag"></param>
    /// <returns></returns>
    /// <remarks></remarks>
    public static v4.DataObjectV64.Device.Common.CEnumDefine.EEditFlag GetEditFlag(v4.DataObjectV711.Device.Common.CEnumDefine.EEditFlag objEditFlag)
    {
        // Each V711 edit flag maps to the V64 flag of the same name. A value not listed matches no
        // Case, so the function returns the default value of the V64 enum.
        switch (objEditFlag)
        {
            case v4.DataObjectV711.Device.Common.CEnumDefine.EEditFlag.Modified:
                return v4.DataObjectV64.Device.Common.CEnumDefine.EEditFlag.Modified;
                break;
            case v4.DataObjectV711.Device.Common.CEnumDefine.EEditFlag.Appended:
                return v4.DataObjectV64.Device.Common.CEnumDefine.EEditFlag.Appended;
                break;
            case v4.DataObjectV711.Device.Common.CEnumDefine.EEditFlag.Deleted:
                return v4.DataObjectV64.Device.Common.CEnumDefine.EEditFlag.Deleted;
                break;
            case v4.DataObjectV711.Device.Common.CEnumDefine.EEditFlag.Registered:
                return v4.DataObjectV64.Device.Common.CEnumDefine.EEditFlag.Registered;
                break;
            case v4.DataObjectV711.Device.Common.CEnumDefine.EEditFlag.NotRegistered:
                return v4.DataObjectV64.Device.Common.CEnumDefine.EEditFlag.NotRegistered;
                break;
            case v4.DataObjectV711.Device.Common.CEnumDefine.EEditFlag.OnError:
                return v4.DataObjectV64.Device.Common.CEnumDefine.EEditFlag.OnError;
                break;
            case v4.DataObjectV711.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate:
                return v4.DataObjectV64.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate;
            break;
        }
        return default(v4.DataObjectV64.Device.Common.CEnumDefine.EEditFlag);
    }

    /// <summary>
    /// トラックモード管理ソフトV71で設定された文字列をV64へ変換する
    ///　V711にてNoneが追加されたため、判定に該当しないものは「全部黒」に設定する。
    /// </summary>
    /// <param name="source">変換元</param>
    /// <param name="oAppOption"></param>
    /// <returns></returns>
    /// <remarks></remarks>
    public static string ConvertFunctionLimitV711toV64forPrint(string source, v2.Plugin.InterfaceDefine.AppOption.CAppOption oAppOption)
    {
        //V711変換元「Off」なら判定せずに戻し
        if ("Off".Equals(source)) { return "Off"; }

        //機能一括管理ソフトでトラック機能「全部カラー」有効にするのチェックONの場合、「全部黒」は「全部カラー」に変換する
        if (oAppOption.BulkFunctionConvertTrueIsColor == true) { return "All"; }

        //チェックOFFの場合はV71で設定されている文字列に関わらず「全部黒」にする
        return "BlackOnly";

    }

}
}
